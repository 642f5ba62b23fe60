<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClassManagementForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Private classCodeHeader As System.Windows.Forms.ColumnHeader
    Private addButton As System.Windows.Forms.Button
    Private _editButton As System.Windows.Forms.Button
    Private detailTabPage As System.Windows.Forms.TabPage
    Private studentListView As System.Windows.Forms.ListView
    Private studentNameHeader As System.Windows.Forms.ColumnHeader
    Private studentNoHeader As System.Windows.Forms.ColumnHeader
    Private studentPanel As System.Windows.Forms.Panel
    Private gradeLabel As System.Windows.Forms.Label
    Private gradeTextBox As System.Windows.Forms.TextBox
    Private roomLabel As System.Windows.Forms.Label
    Private capacityLabel As System.Windows.Forms.Label
    Private descriptionLabel As System.Windows.Forms.Label
    Private descriptionTextBox As System.Windows.Forms.TextBox
    Private scheduleHeader As System.Windows.Forms.ColumnHeader
    Private scheduleLabel As System.Windows.Forms.Label
    Private remarkHeader As System.Windows.Forms.ColumnHeader
    Private _availableListBox As System.Windows.Forms.ListBox
    Private _availableLabel As System.Windows.Forms.Label
    Private historyListBox As System.Windows.Forms.ListBox
    Private historyTextBox As System.Windows.Forms.TextBox
    Private historyLabel As System.Windows.Forms.Label
    Private statusLabel As System.Windows.Forms.Label
    Private femaleRadio As System.Windows.Forms.RadioButton
    Private otherRadio As System.Windows.Forms.RadioButton
    Private cancelButton1 As System.Windows.Forms.Button
    Private cancelButton2 As System.Windows.Forms.Button
    Private genderGroup As System.Windows.Forms.GroupBox
    Private genderLabel As System.Windows.Forms.Label
    Private coursesListBox As System.Windows.Forms.ListBox
    Private coursesLabel As System.Windows.Forms.Label
    Private reportTextBox As System.Windows.Forms.TextBox
    Private reportLabel As System.Windows.Forms.Label
    Private reportListView As System.Windows.Forms.ListView
    Private reportColumn1 As System.Windows.Forms.ColumnHeader
    Private reportColumn2 As System.Windows.Forms.ColumnHeader
    Private reportColumn3 As System.Windows.Forms.ColumnHeader
    Private closeButton As System.Windows.Forms.Button
    Private contextMenu1 As System.Windows.Forms.ContextMenu
    Private bottomPanel As System.Windows.Forms.Panel
    Private bottomLabel As System.Windows.Forms.Label
    Private gradesListBox As System.Windows.Forms.ListBox
    Private gradesLabel As System.Windows.Forms.Label
    Private backButton As System.Windows.Forms.Button
    Private _menuItemSave As System.Windows.Forms.MenuItem
    Private idTextBox As System.Windows.Forms.TextBox
    Private idLabel As System.Windows.Forms.Label
    Private phoneTextBox As System.Windows.Forms.TextBox
    Private phoneLabel As System.Windows.Forms.Label
    Private addressTextBox As System.Windows.Forms.TextBox
    Private addressLabel As System.Windows.Forms.Label
    Private birthLabel As System.Windows.Forms.Label
    Private browseButton As System.Windows.Forms.Button
    Private downloadButton As System.Windows.Forms.Button
    Private menuItemEdit As System.Windows.Forms.MenuItem
    Private remarkTextBox As System.Windows.Forms.TextBox
    Private remarkLabel As System.Windows.Forms.Label
    Private activeRadio As System.Windows.Forms.RadioButton

    Private RegisterNoCells() As String
    Private StudentNameCells() As String
    Private NricCells() As String
    Private ClassCells() As String
    Private _lastUpdateTicks As Long
    Private UseCellReferences As Boolean = True
    Private timeoutTicks As Long = 508
    Private _classItems As Collection
    Private _currentRecord As ClassRecord
    Private Settings As ClassEditState
    Private _sessionId As Integer
    Private _nodePath As String
    Private _deleteAction As Short
    Private _yearText As String
    Private levelCode As String
    Private classType As String
    Private BackupPath As String
    Private RenameSucceeded As Boolean
    Private RenameCancelled As Boolean
    Private BackupSucceeded As Boolean
    Private RestoreSucceeded As Boolean
    Private CallerFormName As String
    Private hasChanges As Boolean = False
    Private currentUser As String
    Private dataPath As String
    Public LetterGrades(25) As String
    Private isReadOnly As Boolean = False
    Private columnTitles() As String
    Private _gradeScores() As Integer
    Private maxStudents As Integer
    Private backupFolder As String
    Private exportFormat As String
    Private _filePath As String
    Private _fileName As String
    Private _isSaved As Boolean = False
    Private ImportSucceeded As Boolean = False
    Private rowCount As Integer
    Private eventCount As Integer = 0

End Class
