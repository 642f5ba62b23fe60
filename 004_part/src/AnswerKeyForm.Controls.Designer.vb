Partial Class AnswerKeyForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents AnswerListView As System.Windows.Forms.ListView
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents InstructionLabel As System.Windows.Forms.Label
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents MultipleChoiceCheck As System.Windows.Forms.CheckBox
    Friend WithEvents BlankCheck As System.Windows.Forms.CheckBox
    Friend WithEvents FirstComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SecondComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FirstLabel As System.Windows.Forms.Label
    Friend WithEvents SecondLabel As System.Windows.Forms.Label
    Friend WithEvents SetCorrectButton As System.Windows.Forms.Button
    Friend WithEvents AnswerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AnswerLabel As System.Windows.Forms.Label
    Friend WithEvents SetAnswerButton As System.Windows.Forms.Button
    Friend WithEvents SetBButton As System.Windows.Forms.Button
    Friend WithEvents BTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BLabel As System.Windows.Forms.Label
    Friend WithEvents SetMButton As System.Windows.Forms.Button
    Friend WithEvents MTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MLabel As System.Windows.Forms.Label
    Friend WithEvents SetWButton As System.Windows.Forms.Button
    Friend WithEvents WrongTextBox As System.Windows.Forms.TextBox
    Friend WithEvents WrongLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents Column1Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column2Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column3Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column4Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column5Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column6Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents ThirdLabel As System.Windows.Forms.Label
    Friend WithEvents FourthLabel As System.Windows.Forms.Label
    Friend WithEvents TestComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TestLabel As System.Windows.Forms.Label
    Friend WithEvents SubjectComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SubjectLabel As System.Windows.Forms.Label
    Friend WithEvents SectionCheckedList As System.Windows.Forms.CheckedListBox
    Friend WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents UncheckAllButton As System.Windows.Forms.Button
    Friend WithEvents CheckAllButton As System.Windows.Forms.Button
    Friend WithEvents CheckLabel As System.Windows.Forms.Label
    Friend WithEvents OptionCheck As System.Windows.Forms.CheckBox
    Friend WithEvents SectionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SectionScoreButton As System.Windows.Forms.Button
    Friend WithEvents SectionScoreCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ScoreLabel As System.Windows.Forms.Label
    Friend WithEvents Column7Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column8Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents ScanListView As System.Windows.Forms.ListView
    Friend WithEvents Column9Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column10Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultListView As System.Windows.Forms.ListView
    Friend WithEvents Column11Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column12Header As System.Windows.Forms.ColumnHeader
    Friend WithEvents ViewScanButton As System.Windows.Forms.Button
    Friend WithEvents ScanTextBox As System.Windows.Forms.TextBox

    Private WithEvents scanController2 As ScanToolsPlusLink.ScanningManager
    Private WithEvents Session As OmrProcessor

    Private ReadOnly Property ScanManager As ScanToolsPlusLink.ScanningManager
        Get
            Return scanController2
        End Get
    End Property
End Class
