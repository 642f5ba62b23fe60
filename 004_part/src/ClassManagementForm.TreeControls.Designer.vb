Partial Class ClassManagementForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ClassComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SubjectTitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ClassLabel As System.Windows.Forms.Label
    Friend WithEvents IconImageList As System.Windows.Forms.ImageList
    Friend WithEvents NodeTreeView As System.Windows.Forms.TreeView
    Friend WithEvents CollapseButton As System.Windows.Forms.Button
    Friend WithEvents ExpandButton As System.Windows.Forms.Button
    Friend WithEvents TreeContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents OptionsPanel As System.Windows.Forms.Panel
    Friend WithEvents OptionsLabel As System.Windows.Forms.Label
    Friend WithEvents ExitOptionButton As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents ItemListBox As System.Windows.Forms.ListBox
    Friend WithEvents ListLabel As System.Windows.Forms.Label
    Friend WithEvents ImportCpkButton As System.Windows.Forms.Button
    Friend WithEvents ImportOtherButton As Button
    Friend WithEvents RenameMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents RenamePanel As System.Windows.Forms.Panel
    Friend WithEvents RenameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RenameLabel As System.Windows.Forms.Label
    Friend WithEvents DetailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DetailLabel As System.Windows.Forms.Label
    Friend WithEvents ValueTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents CodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CodeLabel As System.Windows.Forms.Label
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents RenameExitButton As System.Windows.Forms.Button
    Friend WithEvents RenameOkButton As System.Windows.Forms.Button
    Friend WithEvents EnhancedImportButton As System.Windows.Forms.Button
    Friend WithEvents ReshuffleMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ManageClassMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ManageClassButton As System.Windows.Forms.Button
    Friend WithEvents SearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SearchLabel As System.Windows.Forms.Label
    Friend WithEvents ImportDirectlyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ImportStandardClassRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NoteTextBox As TextBox
End Class
