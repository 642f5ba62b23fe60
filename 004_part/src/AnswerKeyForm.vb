' Holds a Windows Forms dialog's controls and working state as fields of a designer-generated
' partial class. The constructor builds the controls through InitializeComponent, and Dispose
' releases the component container before base disposal.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class AnswerKeyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for non-control components; Dispose releases it along with the form.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    Private inputTextBox As System.Windows.Forms.TextBox
    Private inputLabel As System.Windows.Forms.Label
    Private firstCheckBox As System.Windows.Forms.CheckBox
    Private firstComboLabel As System.Windows.Forms.Label
    Private firstButton As System.Windows.Forms.Button
    Private secondButton As System.Windows.Forms.Button
    Private fourthButton As System.Windows.Forms.Button
    Private fourthTextBox As System.Windows.Forms.TextBox
    Private fourthTextLabel As System.Windows.Forms.Label
    Private fifthButton As System.Windows.Forms.Button
    Private fifthTextBox As System.Windows.Forms.TextBox
    Private fifthTextLabel As System.Windows.Forms.Label
    Private eighthButton As System.Windows.Forms.Button
    Private _listCaptionLabel As System.Windows.Forms.Label
    Private modeComboBox As System.Windows.Forms.ComboBox
    Private sourceLabel As System.Windows.Forms.Label
    Private sourceComboBox As System.Windows.Forms.ComboBox
    Private checkListLabel As System.Windows.Forms.Label
    Private optionCheckList As System.Windows.Forms.CheckedListBox
    Private loadButton As System.Windows.Forms.Button
    Private autoScanCheckBox As System.Windows.Forms.CheckBox
    Private detailsGroup As System.Windows.Forms.GroupBox
    Private browseButton As System.Windows.Forms.Button
    Private detailsLabel As System.Windows.Forms.Label
    Private detailsList As System.Windows.Forms.ListView
    Private historyList As System.Windows.Forms.ListView
    Private clearHistoryButton As System.Windows.Forms.Button
    Private filterTextBox As System.Windows.Forms.TextBox

    Private currentSession As ListViewColumnSorter
    Private Const enabledFlag As Boolean = True
    Private Const disabledFlag As Boolean = False
    ''' <summary>
    ''' Starts False on every new form instance.
    ''' </summary>
    Private isBusy As Boolean = False
    ''' <summary>
    ''' Short limits these coordinates to -32768 through 32767.
    ''' </summary>
    Private baseLeft As Short
    Private baseTop As Short
    ''' <summary>
    ''' Field initializers run before the constructor body, so this and the next object exist before
    ''' InitializeComponent is called.
    ''' </summary>
    Private scanController As New ScannerConfigMapper
    Private answerKeyWriter As New OmrFormProcessor
    ''' <summary>
    ''' Declared without New, so it stays Nothing until code assigns it.
    ''' </summary>
    Private scanResults As OmrProcessor
    Private fontTier As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only for explicit disposal; the Nothing check skips the call
        ' when no container was created.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' Runs whether or not disposing is True, so the base Form always releases its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
