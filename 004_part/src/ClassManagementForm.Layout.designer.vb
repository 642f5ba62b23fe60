Partial Class ClassManagementForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ClassManagementForm))
        Me.ClassListView = New System.Windows.Forms.ListView()
        Me.ClassListFirstColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ClassListSecondColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ClassListThirdColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SpecialListColumnValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ClassManagementTabs = New System.Windows.Forms.TabControl()
        Me.ClassInfoTab = New System.Windows.Forms.TabPage()
        Me.ImportCpkButton = New System.Windows.Forms.Button()
        Me.ImportOtherButton = New System.Windows.Forms.Button()
        Me.ClassPanel = New System.Windows.Forms.Panel()
        Me.ListLabel = New System.Windows.Forms.Label()
        Me.DetailTextBox2 = New System.Windows.Forms.TextBox()
        Me.ClassNameTextBox = New System.Windows.Forms.TextBox()
        Me.ClassYearListLabel = New System.Windows.Forms.Label()
        Me.YearListLabel = New System.Windows.Forms.Label()
        Me.ClassNameLabel = New System.Windows.Forms.Label()
        Me.LevelHintLabel = New System.Windows.Forms.Label()
        Me.LevelTextBox = New System.Windows.Forms.TextBox()
        Me.LevelLabel = New System.Windows.Forms.Label()
        Me.ReferenceListLabel = New System.Windows.Forms.Label()
        Me.ClassYearListBox = New System.Windows.Forms.ListBox()
        Me.YearListBox = New System.Windows.Forms.ListBox()
        Me.VirtualListTab = New System.Windows.Forms.TabPage()
        Me.VirtualListPanel = New System.Windows.Forms.Panel()
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.SearchLabel = New System.Windows.Forms.Label()
        Me.SpecialNameTextBox = New System.Windows.Forms.TextBox()
        Me.ToYearTextBox = New System.Windows.Forms.TextBox()
        Me.YearRangeLabel = New System.Windows.Forms.Label()
        Me.SpecialNameLabel = New System.Windows.Forms.Label()
        Me.SpecialInfoLabel = New System.Windows.Forms.Label()
        Me.SpecialYearLabel = New System.Windows.Forms.Label()
        Me.SpecialLevelLabel = New System.Windows.Forms.Label()
        Me.SpecialDetailTextBox = New System.Windows.Forms.TextBox()
        Me.ConfigurationTab = New System.Windows.Forms.TabPage()
        Me.ConfigurationPanel = New System.Windows.Forms.Panel()
        Me.ImportDirectlyRadioButton = New System.Windows.Forms.RadioButton()
        Me.ImportStandardClassRadioButton = New System.Windows.Forms.RadioButton()
        Me.EnhancedImportButton = New System.Windows.Forms.Button()
        Me.ClassLabel = New System.Windows.Forms.Label()
        Me.SubjectTitleTextBox = New System.Windows.Forms.TextBox()
        Me.ClassComboBox = New System.Windows.Forms.ComboBox()
        Me.SpecialClassLabel = New System.Windows.Forms.Label()
        Me.StartYearTextBox = New System.Windows.Forms.TextBox()
        Me.StartYearLabel = New System.Windows.Forms.Label()
        Me.ConfigurationLabel = New System.Windows.Forms.Label()
        Me.SpecialClassListView = New System.Windows.Forms.ListView()
        Me.SpecialClassFirstColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SpecialClassThirdColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SpecialClassSecondColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.VirtualClassListView = New System.Windows.Forms.ListView()
        Me.SpecialListColumnName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.VirtualListFirstColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.VirtualListSecondColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.YearChoiceListBox = New System.Windows.Forms.ListBox()
        Me.ButtonPanel = New System.Windows.Forms.Panel()
        Me.NoteTextBox = New System.Windows.Forms.TextBox()
        Me.ContinueButton = New System.Windows.Forms.Button()
        Me.DuplicateCloseButton = New System.Windows.Forms.Button()
        Me.DuplicateLabel = New System.Windows.Forms.Label()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.SpecialListLabel = New System.Windows.Forms.Label()
        Me.OptionsPanel = New System.Windows.Forms.Panel()
        Me.OptionsLabel = New System.Windows.Forms.Label()
        Me.ExitOptionButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.ItemListBox = New System.Windows.Forms.ListBox()
        Me.FooterPanel = New System.Windows.Forms.Panel()
        Me.ManageClassButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.IconImageList = New System.Windows.Forms.ImageList(Me._components)
        Me.NodeTreeView = New System.Windows.Forms.TreeView()
        Me.TreeContextMenu = New System.Windows.Forms.ContextMenu()
        Me.DeleteMenuItem = New System.Windows.Forms.MenuItem()
        Me.RenameMenuItem = New System.Windows.Forms.MenuItem()
        Me.ReshuffleMenuItem = New System.Windows.Forms.MenuItem()
        Me.ManageClassMenuItem = New System.Windows.Forms.MenuItem()
        Me.ExpandButton = New System.Windows.Forms.Button()
        Me.CollapseButton = New System.Windows.Forms.Button()
        Me.OptionsGroupBox = New System.Windows.Forms.GroupBox()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.ProceedButton = New System.Windows.Forms.Button()
        Me.FirstOptionRadioButton = New System.Windows.Forms.RadioButton()
        Me.OptionsLabel2 = New System.Windows.Forms.Label()
        Me.ReferenceListBox = New System.Windows.Forms.ListBox()
        Me.ThirdOptionRadioButton = New System.Windows.Forms.RadioButton()
        Me.SecondOptionRadioButton = New System.Windows.Forms.RadioButton()
        Me.YearRangeHintLabel = New System.Windows.Forms.Label()
        Me.RenamePanel = New System.Windows.Forms.Panel()
        Me.RenameTextBox = New System.Windows.Forms.TextBox()
        Me.RenameLabel = New System.Windows.Forms.Label()
        Me.DetailTextBox = New System.Windows.Forms.TextBox()
        Me.ValueTextBox = New System.Windows.Forms.TextBox()
        Me.ValueLabel = New System.Windows.Forms.Label()
        Me.CodeTextBox = New System.Windows.Forms.TextBox()
        Me.CodeLabel = New System.Windows.Forms.Label()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.RenameExitButton = New System.Windows.Forms.Button()
        Me.RenameOkButton = New System.Windows.Forms.Button()
        Me.DetailLabel = New System.Windows.Forms.Label()
        Me.ClassManagementTabs.SuspendLayout()
        Me.ClassInfoTab.SuspendLayout()
        Me.ClassPanel.SuspendLayout()
        Me.VirtualListTab.SuspendLayout()
        Me.VirtualListPanel.SuspendLayout()
        Me.ConfigurationTab.SuspendLayout()
        Me.ConfigurationPanel.SuspendLayout()
        Me.ButtonPanel.SuspendLayout()
        Me.OptionsPanel.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.OptionsGroupBox.SuspendLayout()
        Me.RenamePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwSTANDARD
        '
        Me.ClassListView.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.ClassListView.BackColor = System.Drawing.Color.GhostWhite
        Me.ClassListView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ClassListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ClassListFirstColumn, Me.ClassListSecondColumn, Me.ClassListThirdColumn, Me.SpecialListColumnValue})
        Me.ClassListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ClassListView.ForeColor = System.Drawing.Color.SteelBlue
        Me.ClassListView.FullRowSelect = True
        Me.ClassListView.GridLines = True
        Me.ClassListView.HideSelection = False
        Me.ClassListView.Location = New System.Drawing.Point(-2, 161)
        Me.ClassListView.Margin = New System.Windows.Forms.Padding(2)
        Me.ClassListView.Name = "lvwSTANDARD"
        Me.ClassListView.Size = New System.Drawing.Size(281, 179)
        Me.ClassListView.TabIndex = 0
        Me.ClassListView.UseCompatibleStateImageBehavior = False
        Me.ClassListView.View = System.Windows.Forms.View.Details
        '
        'YEAR
        '
        Me.ClassListFirstColumn.Text = "Year"
        Me.ClassListFirstColumn.Width = 53
        '
        'LEVEL
        '
        Me.ClassListSecondColumn.Text = "Level"
        Me.ClassListSecondColumn.Width = 53
        '
        'CLASS
        '
        Me.ClassListThirdColumn.Text = "Class"
        Me.ClassListThirdColumn.Width = 53
        '
        'TESTTITLE
        '
        Me.SpecialListColumnValue.Text = "Test Title"
        Me.SpecialListColumnValue.Width = 185
        '
        'tabCLASSMGT
        '
        Me.ClassManagementTabs.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.ClassManagementTabs.Controls.Add(Me.ClassInfoTab)
        Me.ClassManagementTabs.Controls.Add(Me.VirtualListTab)
        Me.ClassManagementTabs.Controls.Add(Me.ConfigurationTab)
        Me.ClassManagementTabs.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassManagementTabs.ItemSize = New System.Drawing.Size(145, 23)
        Me.ClassManagementTabs.Location = New System.Drawing.Point(2, 30)
        Me.ClassManagementTabs.Margin = New System.Windows.Forms.Padding(2)
        Me.ClassManagementTabs.Multiline = True
        Me.ClassManagementTabs.Name = "tabCLASSMGT"
        Me.ClassManagementTabs.Padding = New System.Drawing.Point(3, 3)
        Me.ClassManagementTabs.SelectedIndex = 0
        Me.ClassManagementTabs.Size = New System.Drawing.Size(602, 109)
        Me.ClassManagementTabs.TabIndex = 81
        '
        'tabSTANDARD
        '
        Me.ClassInfoTab.BackColor = System.Drawing.SystemColors.Control
        Me.ClassInfoTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ClassInfoTab.Controls.Add(Me.ImportCpkButton)
        Me.ClassInfoTab.Controls.Add(Me.ImportOtherButton)
        Me.ClassInfoTab.Controls.Add(Me.ClassPanel)
        Me.ClassInfoTab.Controls.Add(Me.ReferenceListLabel)
        Me.ClassInfoTab.Controls.Add(Me.ClassListView)
        Me.ClassInfoTab.Controls.Add(Me.ClassYearListBox)
        Me.ClassInfoTab.Controls.Add(Me.YearListBox)
        Me.ClassInfoTab.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassInfoTab.Location = New System.Drawing.Point(4, 27)
        Me.ClassInfoTab.Margin = New System.Windows.Forms.Padding(2)
        Me.ClassInfoTab.Name = "tabSTANDARD"
        Me.ClassInfoTab.Padding = New System.Windows.Forms.Padding(2)
        Me.ClassInfoTab.Size = New System.Drawing.Size(594, 78)
        Me.ClassInfoTab.TabIndex = 0
        Me.ClassInfoTab.Text = "                  Standard Class                  "
        Me.ClassInfoTab.UseVisualStyleBackColor = True
        '
        'btnIMPORTCPK
        '
        Me.ImportCpkButton.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImportCpkButton.BackgroundImage = ImageResources.Dis_GroupBox
        Me.ImportCpkButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ImportCpkButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ImportCpkButton.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.ImportCpkButton.FlatAppearance.BorderSize = 0
        Me.ImportCpkButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.ImportCpkButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ImportCpkButton.Font = New System.Drawing.Font("Arial", 7.5!, System.Drawing.FontStyle.Bold)
        Me.ImportCpkButton.ForeColor = System.Drawing.Color.Black
        Me.ImportCpkButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ImportCpkButton.Location = New System.Drawing.Point(2, 5)
        Me.ImportCpkButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ImportCpkButton.Name = "btnIMPORTCPK"
        Me.ImportCpkButton.Size = New System.Drawing.Size(107, 71)
        Me.ImportCpkButton.TabIndex = 98
        Me.ImportCpkButton.Text = "Import Class List From Cockpit"
        Me.ImportCpkButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ImportCpkButton.UseVisualStyleBackColor = False
        '
        'btnIMPORTOTH
        '
        Me.ImportOtherButton.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImportOtherButton.BackgroundImage = CType(resources.GetObject("btnIMPORTOTH.BackgroundImage"), System.Drawing.Image)
        Me.ImportOtherButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ImportOtherButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.ImportOtherButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ImportOtherButton.Font = New System.Drawing.Font("Arial", 7.5!, System.Drawing.FontStyle.Bold)
        Me.ImportOtherButton.ForeColor = System.Drawing.Color.Black
        Me.ImportOtherButton.Location = New System.Drawing.Point(112, 5)
        Me.ImportOtherButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ImportOtherButton.Name = "btnIMPORTOTH"
        Me.ImportOtherButton.Size = New System.Drawing.Size(107, 71)
        Me.ImportOtherButton.TabIndex = 99
        Me.ImportOtherButton.Text = "Import Class List From Other Format"
        Me.ImportOtherButton.UseVisualStyleBackColor = False
        '
        'pnlSTANDARD
        '
        Me.ClassPanel.BackColor = System.Drawing.Color.Lavender
        Me.ClassPanel.BackgroundImage = ImageResources.Dis_Panel
        Me.ClassPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClassPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ClassPanel.Controls.Add(Me.ListLabel)
        Me.ClassPanel.Controls.Add(Me.DetailTextBox2)
        Me.ClassPanel.Controls.Add(Me.ClassNameTextBox)
        Me.ClassPanel.Controls.Add(Me.ClassYearListLabel)
        Me.ClassPanel.Controls.Add(Me.YearListLabel)
        Me.ClassPanel.Controls.Add(Me.ClassNameLabel)
        Me.ClassPanel.Controls.Add(Me.LevelHintLabel)
        Me.ClassPanel.Controls.Add(Me.LevelTextBox)
        Me.ClassPanel.Controls.Add(Me.LevelLabel)
        Me.ClassPanel.Location = New System.Drawing.Point(224, 5)
        Me.ClassPanel.Margin = New System.Windows.Forms.Padding(2)
        Me.ClassPanel.Name = "pnlSTANDARD"
        Me.ClassPanel.Size = New System.Drawing.Size(368, 72)
        Me.ClassPanel.TabIndex = 47
        '
        'lblStdTitle
        '
        Me.ListLabel.BackColor = System.Drawing.Color.Transparent
        Me.ListLabel.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListLabel.ForeColor = System.Drawing.Color.DimGray
        Me.ListLabel.Location = New System.Drawing.Point(5, 49)
        Me.ListLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ListLabel.Name = "lblStdTitle"
        Me.ListLabel.Size = New System.Drawing.Size(247, 17)
        Me.ListLabel.TabIndex = 44
        '
        'txtYEAR
        '
        Me.DetailTextBox2.BackColor = System.Drawing.Color.White
        Me.DetailTextBox2.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailTextBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DetailTextBox2.Location = New System.Drawing.Point(25, 25)
        Me.DetailTextBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.DetailTextBox2.MaxLength = 4
        Me.DetailTextBox2.Name = "txtYEAR"
        Me.DetailTextBox2.ReadOnly = True
        Me.DetailTextBox2.Size = New System.Drawing.Size(40, 22)
        Me.DetailTextBox2.TabIndex = 9
        Me.DetailTextBox2.WordWrap = False
        '
        'txtCLASS
        '
        Me.ClassNameTextBox.BackColor = System.Drawing.Color.White
        Me.ClassNameTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassNameTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClassNameTextBox.Location = New System.Drawing.Point(166, 25)
        Me.ClassNameTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.ClassNameTextBox.MaxLength = 50
        Me.ClassNameTextBox.Name = "txtCLASS"
        Me.ClassNameTextBox.Size = New System.Drawing.Size(38, 22)
        Me.ClassNameTextBox.TabIndex = 11
        Me.ClassNameTextBox.WordWrap = False
        '
        'lblLEVEL
        '
        Me.ClassYearListLabel.BackColor = System.Drawing.Color.Khaki
        Me.ClassYearListLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ClassYearListLabel.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassYearListLabel.ForeColor = System.Drawing.Color.DimGray
        Me.ClassYearListLabel.Image = ImageResources.Dis_Panel
        Me.ClassYearListLabel.Location = New System.Drawing.Point(43, 50)
        Me.ClassYearListLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ClassYearListLabel.Name = "lblLEVEL"
        Me.ClassYearListLabel.Size = New System.Drawing.Size(142, 17)
        Me.ClassYearListLabel.TabIndex = 94
        Me.ClassYearListLabel.Text = "Level"
        Me.ClassYearListLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ClassYearListLabel.Visible = False
        '
        'lblCLASS
        '
        Me.YearListLabel.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.YearListLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.YearListLabel.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearListLabel.ForeColor = System.Drawing.Color.DimGray
        Me.YearListLabel.Image = ImageResources.Dis_Panel
        Me.YearListLabel.Location = New System.Drawing.Point(42, 50)
        Me.YearListLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.YearListLabel.Name = "lblCLASS"
        Me.YearListLabel.Size = New System.Drawing.Size(143, 17)
        Me.YearListLabel.TabIndex = 96
        Me.YearListLabel.Text = "Class"
        Me.YearListLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.YearListLabel.Visible = False
        '
        'Label3
        '
        Me.ClassNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.ClassNameLabel.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ClassNameLabel.ForeColor = System.Drawing.Color.DimGray
        Me.ClassNameLabel.Location = New System.Drawing.Point(166, 5)
        Me.ClassNameLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ClassNameLabel.Name = "Label3"
        Me.ClassNameLabel.Size = New System.Drawing.Size(60, 18)
        Me.ClassNameLabel.TabIndex = 43
        Me.ClassNameLabel.Text = "Class :"
        '
        'Label5
        '
        Me.LevelHintLabel.BackColor = System.Drawing.Color.Transparent
        Me.LevelHintLabel.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LevelHintLabel.ForeColor = System.Drawing.Color.DimGray
        Me.LevelHintLabel.Location = New System.Drawing.Point(22, 5)
        Me.LevelHintLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LevelHintLabel.Name = "Label5"
        Me.LevelHintLabel.Size = New System.Drawing.Size(53, 18)
        Me.LevelHintLabel.TabIndex = 38
        Me.LevelHintLabel.Text = "Year :"
        '
        'txtLEVEL
        '
        Me.LevelTextBox.BackColor = System.Drawing.Color.White
        Me.LevelTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LevelTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LevelTextBox.Location = New System.Drawing.Point(94, 25)
        Me.LevelTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.LevelTextBox.MaxLength = 50
        Me.LevelTextBox.Name = "txtLEVEL"
        Me.LevelTextBox.Size = New System.Drawing.Size(40, 22)
        Me.LevelTextBox.TabIndex = 10
        Me.LevelTextBox.WordWrap = False
        '
        'Label2
        '
        Me.LevelLabel.BackColor = System.Drawing.Color.Transparent
        Me.LevelLabel.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LevelLabel.ForeColor = System.Drawing.Color.DimGray
        Me.LevelLabel.Location = New System.Drawing.Point(94, 5)
        Me.LevelLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LevelLabel.Name = "Label2"
        Me.LevelLabel.Size = New System.Drawing.Size(56, 18)
        Me.LevelLabel.TabIndex = 39
        Me.LevelLabel.Text = "Level :"
        '
        'Label4
        '
        Me.ReferenceListLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.ReferenceListLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ReferenceListLabel.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReferenceListLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ReferenceListLabel.Image = ImageResources.Dis_Label
        Me.ReferenceListLabel.Location = New System.Drawing.Point(-2, 149)
        Me.ReferenceListLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ReferenceListLabel.Name = "Label4"
        Me.ReferenceListLabel.Size = New System.Drawing.Size(285, 15)
        Me.ReferenceListLabel.TabIndex = 97
        Me.ReferenceListLabel.Text = "Test Title"
        Me.ReferenceListLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lstLEVEL
        '
        Me.ClassYearListBox.BackColor = System.Drawing.Color.White
        Me.ClassYearListBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ClassYearListBox.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassYearListBox.ForeColor = System.Drawing.Color.DimGray
        Me.ClassYearListBox.FormattingEnabled = True
        Me.ClassYearListBox.IntegralHeight = False
        Me.ClassYearListBox.ItemHeight = 16
        Me.ClassYearListBox.Location = New System.Drawing.Point(4, 84)
        Me.ClassYearListBox.Margin = New System.Windows.Forms.Padding(2)
        Me.ClassYearListBox.Name = "lstLEVEL"
        Me.ClassYearListBox.Size = New System.Drawing.Size(142, 68)
        Me.ClassYearListBox.TabIndex = 2
        '
        'lstCLASS
        '
        Me.YearListBox.BackColor = System.Drawing.Color.White
        Me.YearListBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.YearListBox.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearListBox.ForeColor = System.Drawing.Color.DimGray
        Me.YearListBox.FormattingEnabled = True
        Me.YearListBox.IntegralHeight = False
        Me.YearListBox.ItemHeight = 16
        Me.YearListBox.Location = New System.Drawing.Point(167, 84)
        Me.YearListBox.Margin = New System.Windows.Forms.Padding(2)
        Me.YearListBox.Name = "lstCLASS"
        Me.YearListBox.Size = New System.Drawing.Size(142, 68)
        Me.YearListBox.TabIndex = 3
        '
        'tabVIRTUAL
        '
        Me.VirtualListTab.BackColor = System.Drawing.SystemColors.Control
        Me.VirtualListTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VirtualListTab.Controls.Add(Me.VirtualListPanel)
        Me.VirtualListTab.Controls.Add(Me.SpecialDetailTextBox)
        Me.VirtualListTab.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VirtualListTab.ForeColor = System.Drawing.SystemColors.Control
        Me.VirtualListTab.Location = New System.Drawing.Point(4, 27)
        Me.VirtualListTab.Margin = New System.Windows.Forms.Padding(2)
        Me.VirtualListTab.Name = "tabVIRTUAL"
        Me.VirtualListTab.Padding = New System.Windows.Forms.Padding(2)
        Me.VirtualListTab.Size = New System.Drawing.Size(594, 78)
        Me.VirtualListTab.TabIndex = 1
        Me.VirtualListTab.Text = "                  Virtual Class                   "
        Me.VirtualListTab.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.VirtualListPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.VirtualListPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.VirtualListPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VirtualListPanel.Controls.Add(Me.SearchTextBox)
        Me.VirtualListPanel.Controls.Add(Me.SearchLabel)
        Me.VirtualListPanel.Controls.Add(Me.SpecialNameTextBox)
        Me.VirtualListPanel.Controls.Add(Me.ToYearTextBox)
        Me.VirtualListPanel.Controls.Add(Me.YearRangeLabel)
        Me.VirtualListPanel.Controls.Add(Me.SpecialNameLabel)
        Me.VirtualListPanel.Controls.Add(Me.SpecialInfoLabel)
        Me.VirtualListPanel.Controls.Add(Me.SpecialYearLabel)
        Me.VirtualListPanel.Controls.Add(Me.SpecialLevelLabel)
        Me.VirtualListPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.VirtualListPanel.Location = New System.Drawing.Point(0, 0)
        Me.VirtualListPanel.Margin = New System.Windows.Forms.Padding(2)
        Me.VirtualListPanel.Name = "Panel2"
        Me.VirtualListPanel.Size = New System.Drawing.Size(591, 85)
        Me.VirtualListPanel.TabIndex = 40
        '
        'txtSurveyQn
        '
        Me.SearchTextBox.BackColor = System.Drawing.Color.White
        Me.SearchTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SearchTextBox.Location = New System.Drawing.Point(534, 7)
        Me.SearchTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.SearchTextBox.MaxLength = 4
        Me.SearchTextBox.Name = "txtSurveyQn"
        Me.SearchTextBox.Size = New System.Drawing.Size(40, 22)
        Me.SearchTextBox.TabIndex = 20
        Me.SearchTextBox.Text = "0"
        Me.HelpToolTip.SetToolTip(Me.SearchTextBox, "Enter the Total Number of Survey Questions here when creating a Virtual Class to u" & _
        "se this Survey functionality.")
        Me.SearchTextBox.WordWrap = False
        '
        'Label14
        '
        Me.SearchLabel.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SearchLabel.ForeColor = System.Drawing.Color.Gray
        Me.SearchLabel.Location = New System.Drawing.Point(331, 4)
        Me.SearchLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SearchLabel.Name = "Label14"
        Me.SearchLabel.Size = New System.Drawing.Size(191, 33)
        Me.SearchLabel.TabIndex = 51
        Me.SearchLabel.Text = "Survey Reporting Only." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Total # Questions :"
        Me.SearchLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSSNAME
        '
        Me.SpecialNameTextBox.BackColor = System.Drawing.Color.White
        Me.SpecialNameTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpecialNameTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SpecialNameTextBox.Location = New System.Drawing.Point(61, 40)
        Me.SpecialNameTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.SpecialNameTextBox.MaxLength = 50
        Me.SpecialNameTextBox.Name = "txtSSNAME"
        Me.SpecialNameTextBox.Size = New System.Drawing.Size(513, 22)
        Me.SpecialNameTextBox.TabIndex = 18
        Me.SpecialNameTextBox.WordWrap = False
        '
        'txtVYEAR
        '
        Me.ToYearTextBox.BackColor = System.Drawing.Color.White
        Me.ToYearTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToYearTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToYearTextBox.Location = New System.Drawing.Point(5, 40)
        Me.ToYearTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.ToYearTextBox.MaxLength = 4
        Me.ToYearTextBox.Name = "txtVYEAR"
        Me.ToYearTextBox.ReadOnly = True
        Me.ToYearTextBox.Size = New System.Drawing.Size(40, 22)
        Me.ToYearTextBox.TabIndex = 16
        Me.ToYearTextBox.WordWrap = False
        '
        'Label10
        '
        Me.YearRangeLabel.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold)
        Me.YearRangeLabel.ForeColor = System.Drawing.Color.Gray
        Me.YearRangeLabel.Location = New System.Drawing.Point(4, 7)
        Me.YearRangeLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.YearRangeLabel.Name = "Label10"
        Me.YearRangeLabel.Size = New System.Drawing.Size(50, 24)
        Me.YearRangeLabel.TabIndex = 45
        Me.YearRangeLabel.Text = "Year"
        Me.YearRangeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.SpecialNameLabel.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SpecialNameLabel.ForeColor = System.Drawing.Color.Gray
        Me.SpecialNameLabel.Location = New System.Drawing.Point(60, 8)
        Me.SpecialNameLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SpecialNameLabel.Name = "Label1"
        Me.SpecialNameLabel.Size = New System.Drawing.Size(131, 24)
        Me.SpecialNameLabel.TabIndex = 35
        Me.SpecialNameLabel.Text = "Test Title "
        Me.SpecialNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.SpecialInfoLabel.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpecialInfoLabel.Location = New System.Drawing.Point(328, 42)
        Me.SpecialInfoLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SpecialInfoLabel.Name = "Label6"
        Me.SpecialInfoLabel.Size = New System.Drawing.Size(32, 15)
        Me.SpecialInfoLabel.TabIndex = 33
        Me.SpecialInfoLabel.Text = "Date :"
        '
        'lblSSID
        '
        Me.SpecialYearLabel.BackColor = System.Drawing.Color.Honeydew
        Me.SpecialYearLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SpecialYearLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpecialYearLabel.Location = New System.Drawing.Point(224, 42)
        Me.SpecialYearLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SpecialYearLabel.Name = "lblSSID"
        Me.SpecialYearLabel.Size = New System.Drawing.Size(49, 18)
        Me.SpecialYearLabel.TabIndex = 17
        Me.SpecialYearLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SpecialYearLabel.Visible = False
        '
        'Label8
        '
        Me.SpecialLevelLabel.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpecialLevelLabel.ForeColor = System.Drawing.Color.Gray
        Me.SpecialLevelLabel.Location = New System.Drawing.Point(151, 41)
        Me.SpecialLevelLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SpecialLevelLabel.Name = "Label8"
        Me.SpecialLevelLabel.Size = New System.Drawing.Size(70, 15)
        Me.SpecialLevelLabel.TabIndex = 25
        Me.SpecialLevelLabel.Text = "Session No. :"
        Me.SpecialLevelLabel.Visible = False
        '
        'txtDATE
        '
        Me.SpecialDetailTextBox.BackColor = System.Drawing.Color.White
        Me.SpecialDetailTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpecialDetailTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SpecialDetailTextBox.Location = New System.Drawing.Point(360, 39)
        Me.SpecialDetailTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.SpecialDetailTextBox.MaxLength = 20
        Me.SpecialDetailTextBox.Name = "txtDATE"
        Me.SpecialDetailTextBox.Size = New System.Drawing.Size(98, 22)
        Me.SpecialDetailTextBox.TabIndex = 3
        Me.SpecialDetailTextBox.WordWrap = False
        '
        'tabSPECIAL
        '
        Me.ConfigurationTab.Controls.Add(Me.ConfigurationPanel)
        Me.ConfigurationTab.Controls.Add(Me.SpecialClassListView)
        Me.ConfigurationTab.Location = New System.Drawing.Point(4, 27)
        Me.ConfigurationTab.Margin = New System.Windows.Forms.Padding(2)
        Me.ConfigurationTab.Name = "tabSPECIAL"
        Me.ConfigurationTab.Padding = New System.Windows.Forms.Padding(2)
        Me.ConfigurationTab.Size = New System.Drawing.Size(594, 78)
        Me.ConfigurationTab.TabIndex = 2
        Me.ConfigurationTab.Text = "           Enhanced Virtual Class          "
        Me.ConfigurationTab.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.ConfigurationPanel.BackColor = System.Drawing.Color.Lavender
        Me.ConfigurationPanel.BackgroundImage = ImageResources.Dis_Panel
        Me.ConfigurationPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ConfigurationPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ConfigurationPanel.Controls.Add(Me.ImportDirectlyRadioButton)
        Me.ConfigurationPanel.Controls.Add(Me.ImportStandardClassRadioButton)
        Me.ConfigurationPanel.Controls.Add(Me.EnhancedImportButton)
        Me.ConfigurationPanel.Controls.Add(Me.ClassLabel)
        Me.ConfigurationPanel.Controls.Add(Me.SubjectTitleTextBox)
        Me.ConfigurationPanel.Controls.Add(Me.ClassComboBox)
        Me.ConfigurationPanel.Controls.Add(Me.SpecialClassLabel)
        Me.ConfigurationPanel.Controls.Add(Me.StartYearTextBox)
        Me.ConfigurationPanel.Controls.Add(Me.StartYearLabel)
        Me.ConfigurationPanel.Controls.Add(Me.ConfigurationLabel)
        Me.ConfigurationPanel.Location = New System.Drawing.Point(2, 2)
        Me.ConfigurationPanel.Margin = New System.Windows.Forms.Padding(2)
        Me.ConfigurationPanel.Name = "Panel4"
        Me.ConfigurationPanel.Size = New System.Drawing.Size(592, 86)
        Me.ConfigurationPanel.TabIndex = 101
        '
        'Radio_ImportDirectly
        '
        Me.ImportDirectlyRadioButton.AutoSize = True
        Me.ImportDirectlyRadioButton.BackColor = System.Drawing.Color.Transparent
        Me.ImportDirectlyRadioButton.Font = New System.Drawing.Font("Calibri", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImportDirectlyRadioButton.ForeColor = System.Drawing.Color.Black
        Me.ImportDirectlyRadioButton.Location = New System.Drawing.Point(12, 47)
        Me.ImportDirectlyRadioButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ImportDirectlyRadioButton.Name = "Radio_ImportDirectly"
        Me.ImportDirectlyRadioButton.Size = New System.Drawing.Size(81, 19)
        Me.ImportDirectlyRadioButton.TabIndex = 101
        Me.ImportDirectlyRadioButton.TabStop = True
        Me.ImportDirectlyRadioButton.Text = "Import file"
        Me.ImportDirectlyRadioButton.UseVisualStyleBackColor = False
        '
        'Radio_ImpStdClass
        '
        Me.ImportStandardClassRadioButton.AutoSize = True
        Me.ImportStandardClassRadioButton.BackColor = System.Drawing.Color.Transparent
        Me.ImportStandardClassRadioButton.Font = New System.Drawing.Font("Calibri", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImportStandardClassRadioButton.ForeColor = System.Drawing.Color.Black
        Me.ImportStandardClassRadioButton.Location = New System.Drawing.Point(12, 12)
        Me.ImportStandardClassRadioButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ImportStandardClassRadioButton.Name = "Radio_ImpStdClass"
        Me.ImportStandardClassRadioButton.Size = New System.Drawing.Size(80, 19)
        Me.ImportStandardClassRadioButton.TabIndex = 100
        Me.ImportStandardClassRadioButton.TabStop = True
        Me.ImportStandardClassRadioButton.Text = "Base Class"
        Me.ImportStandardClassRadioButton.UseVisualStyleBackColor = False
        '
        'btnEnhVImport
        '
        Me.EnhancedImportButton.BackColor = System.Drawing.Color.WhiteSmoke
        Me.EnhancedImportButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.EnhancedImportButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EnhancedImportButton.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.EnhancedImportButton.FlatAppearance.BorderSize = 0
        Me.EnhancedImportButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.EnhancedImportButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.EnhancedImportButton.Font = New System.Drawing.Font("Arial Narrow", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnhancedImportButton.ForeColor = System.Drawing.Color.Black
        Me.EnhancedImportButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EnhancedImportButton.Location = New System.Drawing.Point(474, 47)
        Me.EnhancedImportButton.Margin = New System.Windows.Forms.Padding(2)
        Me.EnhancedImportButton.Name = "btnEnhVImport"
        Me.EnhancedImportButton.Size = New System.Drawing.Size(107, 24)
        Me.EnhancedImportButton.TabIndex = 99
        Me.EnhancedImportButton.Text = "Import File"
        Me.EnhancedImportButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.HelpToolTip.SetToolTip(Me.EnhancedImportButton, "Enhancement Class import directly. Bypass Standard Class. ")
        Me.EnhancedImportButton.UseVisualStyleBackColor = False
        '
        'lbl_title
        '
        Me.ClassLabel.BackColor = System.Drawing.Color.Transparent
        Me.ClassLabel.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassLabel.ForeColor = System.Drawing.Color.Black
        Me.ClassLabel.Location = New System.Drawing.Point(151, 50)
        Me.ClassLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ClassLabel.Name = "lbl_title"
        Me.ClassLabel.Size = New System.Drawing.Size(81, 19)
        Me.ClassLabel.TabIndex = 51
        Me.ClassLabel.Text = "Test Title :"
        '
        'txtSTitle
        '
        Me.SubjectTitleTextBox.BackColor = System.Drawing.Color.White
        Me.SubjectTitleTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubjectTitleTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SubjectTitleTextBox.Location = New System.Drawing.Point(239, 49)
        Me.SubjectTitleTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.SubjectTitleTextBox.MaxLength = 50
        Me.SubjectTitleTextBox.Name = "txtSTitle"
        Me.SubjectTitleTextBox.Size = New System.Drawing.Size(225, 22)
        Me.SubjectTitleTextBox.TabIndex = 50
        Me.SubjectTitleTextBox.WordWrap = False
        '
        'cboSLEVEL
        '
        Me.ClassComboBox.BackColor = System.Drawing.Color.White
        Me.ClassComboBox.DropDownHeight = 500
        Me.ClassComboBox.DropDownWidth = 85
        Me.ClassComboBox.Enabled = False
        Me.ClassComboBox.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassComboBox.ForeColor = System.Drawing.Color.Black
        Me.ClassComboBox.FormattingEnabled = True
        Me.ClassComboBox.IntegralHeight = False
        Me.ClassComboBox.Location = New System.Drawing.Point(357, 9)
        Me.ClassComboBox.Margin = New System.Windows.Forms.Padding(2)
        Me.ClassComboBox.MaxLength = 50
        Me.ClassComboBox.Name = "cboSLEVEL"
        Me.ClassComboBox.Size = New System.Drawing.Size(125, 22)
        Me.ClassComboBox.TabIndex = 49
        Me.HelpToolTip.SetToolTip(Me.ClassComboBox, "Select the Standard level to get the student list for the current enhance virtual" & _
        " class")
        '
        'lblSSSID
        '
        Me.SpecialClassLabel.AutoSize = True
        Me.SpecialClassLabel.Location = New System.Drawing.Point(212, 9)
        Me.SpecialClassLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SpecialClassLabel.Name = "lblSSSID"
        Me.SpecialClassLabel.Size = New System.Drawing.Size(0, 15)
        Me.SpecialClassLabel.TabIndex = 48
        Me.SpecialClassLabel.Visible = False
        '
        'txtSYEAR
        '
        Me.StartYearTextBox.BackColor = System.Drawing.Color.White
        Me.StartYearTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartYearTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StartYearTextBox.Location = New System.Drawing.Point(231, 10)
        Me.StartYearTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.StartYearTextBox.MaxLength = 4
        Me.StartYearTextBox.Name = "txtSYEAR"
        Me.StartYearTextBox.ReadOnly = True
        Me.StartYearTextBox.Size = New System.Drawing.Size(54, 22)
        Me.StartYearTextBox.TabIndex = 9
        Me.StartYearTextBox.WordWrap = False
        '
        'lbl_Year
        '
        Me.StartYearLabel.BackColor = System.Drawing.Color.Transparent
        Me.StartYearLabel.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartYearLabel.ForeColor = System.Drawing.Color.Black
        Me.StartYearLabel.Location = New System.Drawing.Point(168, 11)
        Me.StartYearLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.StartYearLabel.Name = "lbl_Year"
        Me.StartYearLabel.Size = New System.Drawing.Size(61, 19)
        Me.StartYearLabel.TabIndex = 38
        Me.StartYearLabel.Text = "Year :"
        '
        'lbl_Slevel
        '
        Me.ConfigurationLabel.BackColor = System.Drawing.Color.Transparent
        Me.ConfigurationLabel.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConfigurationLabel.ForeColor = System.Drawing.Color.Black
        Me.ConfigurationLabel.Location = New System.Drawing.Point(297, 12)
        Me.ConfigurationLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ConfigurationLabel.Name = "lbl_Slevel"
        Me.ConfigurationLabel.Size = New System.Drawing.Size(59, 19)
        Me.ConfigurationLabel.TabIndex = 39
        Me.ConfigurationLabel.Text = "Level :"
        '
        'lvwSPECIAL
        '
        Me.SpecialClassListView.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.SpecialClassListView.BackColor = System.Drawing.Color.GhostWhite
        Me.SpecialClassListView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SpecialClassListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SpecialClassFirstColumn, Me.SpecialClassThirdColumn, Me.SpecialClassSecondColumn})
        Me.SpecialClassListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.SpecialClassListView.ForeColor = System.Drawing.Color.SteelBlue
        Me.SpecialClassListView.FullRowSelect = True
        Me.SpecialClassListView.GridLines = True
        Me.SpecialClassListView.HideSelection = False
        Me.SpecialClassListView.Location = New System.Drawing.Point(7, 71)
        Me.SpecialClassListView.Margin = New System.Windows.Forms.Padding(2)
        Me.SpecialClassListView.Name = "lvwSPECIAL"
        Me.SpecialClassListView.Size = New System.Drawing.Size(361, 271)
        Me.SpecialClassListView.TabIndex = 98
        Me.SpecialClassListView.UseCompatibleStateImageBehavior = False
        Me.SpecialClassListView.View = System.Windows.Forms.View.Details
        '
        'YEAR1
        '
        Me.SpecialClassFirstColumn.Text = "Year"
        '
        'SSID
        '
        Me.SpecialClassThirdColumn.Text = "ID"
        Me.SpecialClassThirdColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.SpecialClassThirdColumn.Width = 70
        '
        'TESTTITLE1
        '
        Me.SpecialClassSecondColumn.Text = "Test Title"
        Me.SpecialClassSecondColumn.Width = 225
        '
        'lvwVIRTUAL
        '
        Me.VirtualClassListView.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.VirtualClassListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.VirtualClassListView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.VirtualClassListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SpecialListColumnName, Me.VirtualListFirstColumn, Me.VirtualListSecondColumn})
        Me.VirtualClassListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.VirtualClassListView.FullRowSelect = True
        Me.VirtualClassListView.GridLines = True
        Me.VirtualClassListView.HideSelection = False
        Me.VirtualClassListView.Location = New System.Drawing.Point(4, 104)
        Me.VirtualClassListView.Margin = New System.Windows.Forms.Padding(2)
        Me.VirtualClassListView.Name = "lvwVIRTUAL"
        Me.VirtualClassListView.Size = New System.Drawing.Size(440, 282)
        Me.VirtualClassListView.TabIndex = 15
        Me.VirtualClassListView.UseCompatibleStateImageBehavior = False
        Me.VirtualClassListView.View = System.Windows.Forms.View.Details
        Me.VirtualClassListView.Visible = False
        '
        'YEAR2
        '
        Me.SpecialListColumnName.Text = "Year"
        Me.SpecialListColumnName.Width = 55
        '
        'SSID1
        '
        Me.VirtualListFirstColumn.Text = "ID"
        Me.VirtualListFirstColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.VirtualListFirstColumn.Width = 70
        '
        'TESTTITLE2
        '
        Me.VirtualListSecondColumn.Text = "Test Title"
        Me.VirtualListSecondColumn.Width = 225
        '
        'lstYEAR
        '
        Me.YearChoiceListBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.YearChoiceListBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.YearChoiceListBox.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearChoiceListBox.ForeColor = System.Drawing.Color.DimGray
        Me.YearChoiceListBox.FormattingEnabled = True
        Me.YearChoiceListBox.IntegralHeight = False
        Me.YearChoiceListBox.ItemHeight = 16
        Me.YearChoiceListBox.Location = New System.Drawing.Point(3, 191)
        Me.YearChoiceListBox.Margin = New System.Windows.Forms.Padding(2)
        Me.YearChoiceListBox.Name = "lstYEAR"
        Me.YearChoiceListBox.Size = New System.Drawing.Size(83, 328)
        Me.YearChoiceListBox.TabIndex = 1
        '
        'Panel1
        '
        Me.ButtonPanel.BackColor = System.Drawing.Color.Honeydew
        Me.ButtonPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ButtonPanel.Controls.Add(Me.NoteTextBox)
        Me.ButtonPanel.Controls.Add(Me.ContinueButton)
        Me.ButtonPanel.Controls.Add(Me.DuplicateCloseButton)
        Me.ButtonPanel.Controls.Add(Me.DuplicateLabel)
        Me.ButtonPanel.Location = New System.Drawing.Point(622, 2)
        Me.ButtonPanel.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonPanel.Name = "Panel1"
        Me.ButtonPanel.Size = New System.Drawing.Size(453, 413)
        Me.ButtonPanel.TabIndex = 99
        Me.ButtonPanel.Visible = False
        '
        'txtErr
        '
        Me.NoteTextBox.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.NoteTextBox.Location = New System.Drawing.Point(3, 27)
        Me.NoteTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.NoteTextBox.Multiline = True
        Me.NoteTextBox.Name = "txtErr"
        Me.NoteTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.NoteTextBox.Size = New System.Drawing.Size(444, 370)
        Me.NoteTextBox.TabIndex = 102
        Me.NoteTextBox.WordWrap = False
        '
        'btnCONTINUE
        '
        Me.ContinueButton.BackColor = System.Drawing.Color.LightCoral
        Me.ContinueButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ContinueButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ContinueButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContinueButton.ForeColor = System.Drawing.Color.White
        Me.ContinueButton.Location = New System.Drawing.Point(280, 5)
        Me.ContinueButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ContinueButton.Name = "btnCONTINUE"
        Me.ContinueButton.Size = New System.Drawing.Size(53, 17)
        Me.ContinueButton.TabIndex = 6
        Me.ContinueButton.Text = "Continue"
        Me.ContinueButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ContinueButton.UseVisualStyleBackColor = False
        Me.ContinueButton.Visible = False
        '
        'btnDUPCLOSE
        '
        Me.DuplicateCloseButton.BackColor = System.Drawing.Color.LightCoral
        Me.DuplicateCloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.DuplicateCloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DuplicateCloseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DuplicateCloseButton.ForeColor = System.Drawing.Color.White
        Me.DuplicateCloseButton.Location = New System.Drawing.Point(427, 5)
        Me.DuplicateCloseButton.Margin = New System.Windows.Forms.Padding(2)
        Me.DuplicateCloseButton.Name = "btnDUPCLOSE"
        Me.DuplicateCloseButton.Size = New System.Drawing.Size(17, 18)
        Me.DuplicateCloseButton.TabIndex = 3
        Me.DuplicateCloseButton.Text = "X"
        Me.DuplicateCloseButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.DuplicateCloseButton.UseVisualStyleBackColor = False
        '
        'lblERRTITLE
        '
        Me.DuplicateLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DuplicateLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DuplicateLabel.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.DuplicateLabel.Location = New System.Drawing.Point(4, 5)
        Me.DuplicateLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.DuplicateLabel.Name = "lblERRTITLE"
        Me.DuplicateLabel.Size = New System.Drawing.Size(418, 18)
        Me.DuplicateLabel.TabIndex = 2
        Me.DuplicateLabel.Text = " Import Error (s) :-"
        Me.DuplicateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ttClassMgtmHelp
        '
        Me.HelpToolTip.IsBalloon = True
        Me.HelpToolTip.ShowAlways = True
        '
        'lblYEAR
        '
        Me.SpecialListLabel.BackColor = System.Drawing.Color.Gainsboro
        Me.SpecialListLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SpecialListLabel.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpecialListLabel.ForeColor = System.Drawing.Color.Black
        Me.SpecialListLabel.Location = New System.Drawing.Point(3, 141)
        Me.SpecialListLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SpecialListLabel.Name = "lblYEAR"
        Me.SpecialListLabel.Size = New System.Drawing.Size(83, 49)
        Me.SpecialListLabel.TabIndex = 92
        Me.SpecialListLabel.Text = " Year"
        Me.SpecialListLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlOPTION
        '
        Me.OptionsPanel.BackColor = System.Drawing.Color.LemonChiffon
        Me.OptionsPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OptionsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OptionsPanel.Controls.Add(Me.OptionsLabel)
        Me.OptionsPanel.Controls.Add(Me.ExitOptionButton)
        Me.OptionsPanel.Controls.Add(Me.OkButton)
        Me.OptionsPanel.Controls.Add(Me.ItemListBox)
        Me.OptionsPanel.Location = New System.Drawing.Point(196, 189)
        Me.OptionsPanel.Margin = New System.Windows.Forms.Padding(2)
        Me.OptionsPanel.Name = "pnlOPTION"
        Me.OptionsPanel.Size = New System.Drawing.Size(143, 203)
        Me.OptionsPanel.TabIndex = 106
        Me.OptionsPanel.Visible = False
        '
        'Label7
        '
        Me.OptionsLabel.BackColor = System.Drawing.Color.Ivory
        Me.OptionsLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OptionsLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.OptionsLabel.Location = New System.Drawing.Point(2, 2)
        Me.OptionsLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.OptionsLabel.Name = "Label7"
        Me.OptionsLabel.Size = New System.Drawing.Size(137, 30)
        Me.OptionsLabel.TabIndex = 101
        Me.OptionsLabel.Text = "Please Select Your Import File Format"
        Me.OptionsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OPTIONEXIT
        '
        Me.ExitOptionButton.BackColor = System.Drawing.Color.Yellow
        Me.ExitOptionButton.BackgroundImage = ImageResources.Dis_GroupBox
        Me.ExitOptionButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ExitOptionButton.Font = New System.Drawing.Font("Trebuchet MS", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ExitOptionButton.Location = New System.Drawing.Point(70, 177)
        Me.ExitOptionButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ExitOptionButton.Name = "OPTIONEXIT"
        Me.ExitOptionButton.Size = New System.Drawing.Size(68, 21)
        Me.ExitOptionButton.TabIndex = 14
        Me.ExitOptionButton.Text = "Cancel"
        Me.ExitOptionButton.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.OkButton.BackColor = System.Drawing.Color.Yellow
        Me.OkButton.BackgroundImage = ImageResources.Dis_GroupBox
        Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OkButton.Font = New System.Drawing.Font("Trebuchet MS", 8.0!, System.Drawing.FontStyle.Bold)
        Me.OkButton.Location = New System.Drawing.Point(2, 177)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(2)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(68, 21)
        Me.OkButton.TabIndex = 13
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'lstOPTION
        '
        Me.ItemListBox.BackColor = System.Drawing.Color.GhostWhite
        Me.ItemListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.ItemListBox.FormattingEnabled = True
        Me.ItemListBox.IntegralHeight = False
        Me.ItemListBox.ItemHeight = 12
        Me.ItemListBox.Location = New System.Drawing.Point(2, 33)
        Me.ItemListBox.Margin = New System.Windows.Forms.Padding(2)
        Me.ItemListBox.Name = "lstOPTION"
        Me.ItemListBox.Size = New System.Drawing.Size(138, 145)
        Me.ItemListBox.TabIndex = 12
        '
        'Panel3
        '
        Me.FooterPanel.Controls.Add(Me.ManageClassButton)
        Me.FooterPanel.Controls.Add(Me.DeleteButton)
        Me.FooterPanel.Controls.Add(Me.SaveButton)
        Me.FooterPanel.Controls.Add(Me.NewButton)
        Me.FooterPanel.Location = New System.Drawing.Point(2, 1)
        Me.FooterPanel.Margin = New System.Windows.Forms.Padding(2)
        Me.FooterPanel.Name = "Panel3"
        Me.FooterPanel.Size = New System.Drawing.Size(606, 24)
        Me.FooterPanel.TabIndex = 100
        '
        'btnMngClass
        '
        Me.ManageClassButton.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ManageClassButton.BackgroundImage = ImageResources.Dis_GroupBox
        Me.ManageClassButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ManageClassButton.Enabled = False
        Me.ManageClassButton.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.ManageClassButton.FlatAppearance.BorderSize = 0
        Me.ManageClassButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.ManageClassButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ManageClassButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ManageClassButton.ForeColor = System.Drawing.Color.Black
        Me.ManageClassButton.Location = New System.Drawing.Point(453, 1)
        Me.ManageClassButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ManageClassButton.Name = "btnMngClass"
        Me.ManageClassButton.Size = New System.Drawing.Size(150, 23)
        Me.ManageClassButton.TabIndex = 109
        Me.ManageClassButton.Text = "Manage Class"
        Me.ManageClassButton.UseVisualStyleBackColor = False
        '
        'btnDELETE
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DeleteButton.BackgroundImage = ImageResources.Dis_GroupBox
        Me.DeleteButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.DeleteButton.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.DeleteButton.FlatAppearance.BorderSize = 0
        Me.DeleteButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteButton.ForeColor = System.Drawing.Color.Black
        Me.DeleteButton.Location = New System.Drawing.Point(302, 1)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(2)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.Size = New System.Drawing.Size(150, 23)
        Me.DeleteButton.TabIndex = 8
        Me.DeleteButton.Text = "Delete Test Title"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'btnSAVE
        '
        Me.SaveButton.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SaveButton.BackgroundImage = ImageResources.Dis_GroupBox
        Me.SaveButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SaveButton.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.SaveButton.FlatAppearance.BorderSize = 0
        Me.SaveButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.ForeColor = System.Drawing.Color.Black
        Me.SaveButton.Location = New System.Drawing.Point(151, 1)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(2)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(150, 23)
        Me.SaveButton.TabIndex = 7
        Me.SaveButton.Text = "Save Class"
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'btnNEW
        '
        Me.NewButton.BackColor = System.Drawing.Color.WhiteSmoke
        Me.NewButton.BackgroundImage = CType(resources.GetObject("btnNEW.BackgroundImage"), System.Drawing.Image)
        Me.NewButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.NewButton.FlatAppearance.BorderColor = System.Drawing.Color.LightGray
        Me.NewButton.FlatAppearance.BorderSize = 0
        Me.NewButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.NewButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.NewButton.Font = New System.Drawing.Font("Arial", 7.5!, System.Drawing.FontStyle.Bold)
        Me.NewButton.ForeColor = System.Drawing.Color.Black
        Me.NewButton.Location = New System.Drawing.Point(0, 1)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(2)
        Me.NewButton.Name = "btnNEW"
        Me.NewButton.Size = New System.Drawing.Size(150, 23)
        Me.NewButton.TabIndex = 6
        Me.NewButton.Text = "Create New Class"
        Me.NewButton.UseVisualStyleBackColor = False
        '
        'ImageList2
        '
        Me.IconImageList.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconImageList.Images.SetKeyName(0, "Level-Tree.png")
        Me.IconImageList.Images.SetKeyName(1, "Class-Tree.png")
        Me.IconImageList.Images.SetKeyName(2, "VirtualClass-Tree.png")
        Me.IconImageList.Images.SetKeyName(3, "TestTitle-Tree.png")
        Me.IconImageList.Images.SetKeyName(4, "Open-Tree.png")
        Me.IconImageList.Images.SetKeyName(5, "Collapse01.jpg")
        Me.IconImageList.Images.SetKeyName(6, "Expand01.jpg")
        Me.IconImageList.Images.SetKeyName(7, "Class-with-data_32x32 copy.png")
        Me.IconImageList.Images.SetKeyName(8, "Std-Class-32x32.png")
        Me.IconImageList.Images.SetKeyName(9, "Open-Tree.png")
        '
        'tvwMAIN
        '
        Me.NodeTreeView.BackColor = System.Drawing.Color.White
        Me.NodeTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NodeTreeView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NodeTreeView.ForeColor = System.Drawing.Color.Black
        Me.NodeTreeView.FullRowSelect = True
        Me.NodeTreeView.HideSelection = False
        Me.NodeTreeView.ImageIndex = 0
        Me.NodeTreeView.ImageList = Me.IconImageList
        Me.NodeTreeView.Indent = 19
        Me.NodeTreeView.ItemHeight = 17
        Me.NodeTreeView.Location = New System.Drawing.Point(90, 191)
        Me.NodeTreeView.Margin = New System.Windows.Forms.Padding(2)
        Me.NodeTreeView.Name = "tvwMAIN"
        Me.NodeTreeView.SelectedImageIndex = 0
        Me.NodeTreeView.ShowNodeToolTips = True
        Me.NodeTreeView.Size = New System.Drawing.Size(510, 328)
        Me.NodeTreeView.TabIndex = 5
        '
        'contextmenuALL
        '
        Me.TreeContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.DeleteMenuItem, Me.RenameMenuItem, Me.ReshuffleMenuItem, Me.ManageClassMenuItem})
        '
        'menuitemDEL
        '
        Me.DeleteMenuItem.Index = 0
        Me.DeleteMenuItem.Text = "Delete"
        '
        'menuitemRENAME
        '
        Me.RenameMenuItem.Index = 1
        Me.RenameMenuItem.Text = "Rename"
        '
        'menuitemPASTE
        '
        Me.ReshuffleMenuItem.Index = 2
        Me.ReshuffleMenuItem.Text = "Paste selected student(s) here."
        Me.ReshuffleMenuItem.Visible = False
        '
        'menuitemMGTM
        '
        Me.ManageClassMenuItem.Index = 3
        Me.ManageClassMenuItem.Text = "Manage Class"
        '
        'btnExpand
        '
        Me.ExpandButton.BackColor = System.Drawing.Color.White
        Me.ExpandButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ExpandButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExpandButton.ForeColor = System.Drawing.Color.Black
        Me.ExpandButton.Image = CType(resources.GetObject("btnExpand.Image"), System.Drawing.Image)
        Me.ExpandButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ExpandButton.Location = New System.Drawing.Point(268, 141)
        Me.ExpandButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ExpandButton.Name = "btnExpand"
        Me.ExpandButton.Size = New System.Drawing.Size(177, 48)
        Me.ExpandButton.TabIndex = 105
        Me.ExpandButton.Text = "Expand All Nodes"
        Me.ExpandButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ExpandButton.UseVisualStyleBackColor = False
        '
        'btnCollapse
        '
        Me.CollapseButton.BackColor = System.Drawing.Color.White
        Me.CollapseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CollapseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CollapseButton.ForeColor = System.Drawing.Color.Black
        Me.CollapseButton.Image = CType(resources.GetObject("btnCollapse.Image"), System.Drawing.Image)
        Me.CollapseButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CollapseButton.Location = New System.Drawing.Point(91, 141)
        Me.CollapseButton.Margin = New System.Windows.Forms.Padding(2)
        Me.CollapseButton.Name = "btnCollapse"
        Me.CollapseButton.Size = New System.Drawing.Size(177, 48)
        Me.CollapseButton.TabIndex = 104
        Me.CollapseButton.Text = "Collapse All Nodes"
        Me.CollapseButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CollapseButton.UseVisualStyleBackColor = False
        '
        'grpDELOPTION
        '
        Me.OptionsGroupBox.BackColor = System.Drawing.Color.Transparent
        Me.OptionsGroupBox.BackgroundImage = ImageResources.Dis_GroupBox
        Me.OptionsGroupBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OptionsGroupBox.Controls.Add(Me.CancelButton)
        Me.OptionsGroupBox.Controls.Add(Me.ProceedButton)
        Me.OptionsGroupBox.Controls.Add(Me.FirstOptionRadioButton)
        Me.OptionsGroupBox.Controls.Add(Me.OptionsLabel2)
        Me.OptionsGroupBox.Controls.Add(Me.ReferenceListBox)
        Me.OptionsGroupBox.Controls.Add(Me.ThirdOptionRadioButton)
        Me.OptionsGroupBox.Controls.Add(Me.SecondOptionRadioButton)
        Me.OptionsGroupBox.Controls.Add(Me.YearRangeHintLabel)
        Me.OptionsGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OptionsGroupBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptionsGroupBox.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.OptionsGroupBox.Location = New System.Drawing.Point(619, 47)
        Me.OptionsGroupBox.Margin = New System.Windows.Forms.Padding(2)
        Me.OptionsGroupBox.Name = "grpDELOPTION"
        Me.OptionsGroupBox.Padding = New System.Windows.Forms.Padding(2)
        Me.OptionsGroupBox.Size = New System.Drawing.Size(205, 265)
        Me.OptionsGroupBox.TabIndex = 98
        Me.OptionsGroupBox.TabStop = False
        Me.OptionsGroupBox.Text = "[ Delete Options ]"
        Me.OptionsGroupBox.Visible = False
        '
        'btnCANCEL
        '
        Me.CancelButton.BackColor = System.Drawing.Color.Red
        Me.CancelButton.BackgroundImage = ImageResources.Dis_Panel
        Me.CancelButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CancelButton.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.Black
        Me.CancelButton.Location = New System.Drawing.Point(110, 234)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(2)
        Me.CancelButton.Name = "btnCANCEL"
        Me.CancelButton.Size = New System.Drawing.Size(71, 20)
        Me.CancelButton.TabIndex = 1
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'btnPROCEED
        '
        Me.ProceedButton.BackColor = System.Drawing.Color.Red
        Me.ProceedButton.BackgroundImage = ImageResources.Dis_Panel
        Me.ProceedButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ProceedButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ProceedButton.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProceedButton.ForeColor = System.Drawing.Color.Black
        Me.ProceedButton.Location = New System.Drawing.Point(31, 234)
        Me.ProceedButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ProceedButton.Name = "btnPROCEED"
        Me.ProceedButton.Size = New System.Drawing.Size(71, 20)
        Me.ProceedButton.TabIndex = 0
        Me.ProceedButton.Text = "Proceed"
        Me.ProceedButton.UseVisualStyleBackColor = False
        '
        'radLEVEL
        '
        Me.FirstOptionRadioButton.AutoSize = True
        Me.FirstOptionRadioButton.BackColor = System.Drawing.Color.Transparent
        Me.FirstOptionRadioButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstOptionRadioButton.ForeColor = System.Drawing.Color.DimGray
        Me.FirstOptionRadioButton.Location = New System.Drawing.Point(8, 186)
        Me.FirstOptionRadioButton.Margin = New System.Windows.Forms.Padding(2)
        Me.FirstOptionRadioButton.Name = "radLEVEL"
        Me.FirstOptionRadioButton.Size = New System.Drawing.Size(137, 22)
        Me.FirstOptionRadioButton.TabIndex = 4
        Me.FirstOptionRadioButton.TabStop = True
        Me.FirstOptionRadioButton.Text = " Selected Level"
        Me.FirstOptionRadioButton.UseVisualStyleBackColor = False
        '
        'lblSELLEVEL
        '
        Me.OptionsLabel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OptionsLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OptionsLabel2.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.OptionsLabel2.ForeColor = System.Drawing.Color.Gray
        Me.OptionsLabel2.Location = New System.Drawing.Point(25, 207)
        Me.OptionsLabel2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.OptionsLabel2.Name = "lblSELLEVEL"
        Me.OptionsLabel2.Size = New System.Drawing.Size(164, 16)
        Me.OptionsLabel2.TabIndex = 6
        Me.OptionsLabel2.Text = "Label4"
        '
        'lstSELSESSION
        '
        Me.ReferenceListBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ReferenceListBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ReferenceListBox.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReferenceListBox.ForeColor = System.Drawing.Color.Gray
        Me.ReferenceListBox.FormattingEnabled = True
        Me.ReferenceListBox.IntegralHeight = False
        Me.ReferenceListBox.ItemHeight = 14
        Me.ReferenceListBox.Location = New System.Drawing.Point(26, 36)
        Me.ReferenceListBox.Margin = New System.Windows.Forms.Padding(2)
        Me.ReferenceListBox.Name = "lstSELSESSION"
        Me.ReferenceListBox.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.ReferenceListBox.Size = New System.Drawing.Size(160, 99)
        Me.ReferenceListBox.TabIndex = 7
        '
        'radSESSION
        '
        Me.ThirdOptionRadioButton.AutoSize = True
        Me.ThirdOptionRadioButton.BackColor = System.Drawing.Color.Transparent
        Me.ThirdOptionRadioButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThirdOptionRadioButton.ForeColor = System.Drawing.Color.DimGray
        Me.ThirdOptionRadioButton.Location = New System.Drawing.Point(9, 16)
        Me.ThirdOptionRadioButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ThirdOptionRadioButton.Name = "radSESSION"
        Me.ThirdOptionRadioButton.Size = New System.Drawing.Size(173, 22)
        Me.ThirdOptionRadioButton.TabIndex = 2
        Me.ThirdOptionRadioButton.TabStop = True
        Me.ThirdOptionRadioButton.Text = " Selected Test Titles"
        Me.ThirdOptionRadioButton.UseVisualStyleBackColor = False
        '
        'radCLASS
        '
        Me.SecondOptionRadioButton.AutoSize = True
        Me.SecondOptionRadioButton.BackColor = System.Drawing.Color.Transparent
        Me.SecondOptionRadioButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SecondOptionRadioButton.ForeColor = System.Drawing.Color.DimGray
        Me.SecondOptionRadioButton.Location = New System.Drawing.Point(8, 142)
        Me.SecondOptionRadioButton.Margin = New System.Windows.Forms.Padding(2)
        Me.SecondOptionRadioButton.Name = "radCLASS"
        Me.SecondOptionRadioButton.Size = New System.Drawing.Size(137, 22)
        Me.SecondOptionRadioButton.TabIndex = 3
        Me.SecondOptionRadioButton.TabStop = True
        Me.SecondOptionRadioButton.Text = " Selected Class"
        Me.SecondOptionRadioButton.UseVisualStyleBackColor = False
        '
        'lblSELCLASS
        '
        Me.YearRangeHintLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.YearRangeHintLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.YearRangeHintLabel.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.YearRangeHintLabel.ForeColor = System.Drawing.Color.Gray
        Me.YearRangeHintLabel.Location = New System.Drawing.Point(26, 161)
        Me.YearRangeHintLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.YearRangeHintLabel.Name = "lblSELCLASS"
        Me.YearRangeHintLabel.Size = New System.Drawing.Size(162, 16)
        Me.YearRangeHintLabel.TabIndex = 5
        Me.YearRangeHintLabel.Text = "Label4"
        '
        'pnlRENAME
        '
        Me.RenamePanel.AutoSize = True
        Me.RenamePanel.BackColor = System.Drawing.Color.LemonChiffon
        Me.RenamePanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RenamePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RenamePanel.Controls.Add(Me.RenameTextBox)
        Me.RenamePanel.Controls.Add(Me.RenameLabel)
        Me.RenamePanel.Controls.Add(Me.DetailTextBox)
        Me.RenamePanel.Controls.Add(Me.ValueTextBox)
        Me.RenamePanel.Controls.Add(Me.ValueLabel)
        Me.RenamePanel.Controls.Add(Me.CodeTextBox)
        Me.RenamePanel.Controls.Add(Me.CodeLabel)
        Me.RenamePanel.Controls.Add(Me.CountLabel)
        Me.RenamePanel.Controls.Add(Me.RenameExitButton)
        Me.RenamePanel.Controls.Add(Me.RenameOkButton)
        Me.RenamePanel.Controls.Add(Me.DetailLabel)
        Me.RenamePanel.Location = New System.Drawing.Point(141, 192)
        Me.RenamePanel.Margin = New System.Windows.Forms.Padding(2)
        Me.RenamePanel.Name = "pnlRENAME"
        Me.RenamePanel.Size = New System.Drawing.Size(168, 158)
        Me.RenamePanel.TabIndex = 107
        Me.RenamePanel.Visible = False
        '
        'txtnewClass
        '
        Me.RenameTextBox.BackColor = System.Drawing.Color.White
        Me.RenameTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RenameTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RenameTextBox.Location = New System.Drawing.Point(124, 106)
        Me.RenameTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RenameTextBox.MaxLength = 50
        Me.RenameTextBox.Name = "txtnewClass"
        Me.RenameTextBox.Size = New System.Drawing.Size(40, 22)
        Me.RenameTextBox.TabIndex = 108
        Me.RenameTextBox.WordWrap = False
        '
        'lblRename
        '
        Me.RenameLabel.BackColor = System.Drawing.Color.Transparent
        Me.RenameLabel.Font = New System.Drawing.Font("Arial Black", 7.0!)
        Me.RenameLabel.ForeColor = System.Drawing.Color.DimGray
        Me.RenameLabel.Location = New System.Drawing.Point(2, 108)
        Me.RenameLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RenameLabel.Name = "lblRename"
        Me.RenameLabel.Size = New System.Drawing.Size(116, 15)
        Me.RenameLabel.TabIndex = 109
        Me.RenameLabel.Text = "Rename Class : "
        Me.RenameLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtReClass
        '
        Me.DetailTextBox.BackColor = System.Drawing.Color.White
        Me.DetailTextBox.Enabled = False
        Me.DetailTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DetailTextBox.Location = New System.Drawing.Point(124, 83)
        Me.DetailTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.DetailTextBox.MaxLength = 50
        Me.DetailTextBox.Name = "txtReClass"
        Me.DetailTextBox.Size = New System.Drawing.Size(40, 22)
        Me.DetailTextBox.TabIndex = 106
        Me.DetailTextBox.WordWrap = False
        '
        'txtReLevel
        '
        Me.ValueTextBox.BackColor = System.Drawing.Color.White
        Me.ValueTextBox.Enabled = False
        Me.ValueTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ValueTextBox.Location = New System.Drawing.Point(124, 61)
        Me.ValueTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.ValueTextBox.MaxLength = 50
        Me.ValueTextBox.Name = "txtReLevel"
        Me.ValueTextBox.Size = New System.Drawing.Size(40, 22)
        Me.ValueTextBox.TabIndex = 104
        Me.ValueTextBox.WordWrap = False
        '
        'Label15
        '
        Me.ValueLabel.BackColor = System.Drawing.Color.Transparent
        Me.ValueLabel.Font = New System.Drawing.Font("Arial Black", 7.0!)
        Me.ValueLabel.ForeColor = System.Drawing.Color.DimGray
        Me.ValueLabel.Location = New System.Drawing.Point(50, 63)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ValueLabel.Name = "Label15"
        Me.ValueLabel.Size = New System.Drawing.Size(67, 15)
        Me.ValueLabel.TabIndex = 105
        Me.ValueLabel.Text = "Level :"
        Me.ValueLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtReYear
        '
        Me.CodeTextBox.BackColor = System.Drawing.Color.White
        Me.CodeTextBox.Enabled = False
        Me.CodeTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodeTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CodeTextBox.Location = New System.Drawing.Point(124, 40)
        Me.CodeTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.CodeTextBox.MaxLength = 4
        Me.CodeTextBox.Name = "txtReYear"
        Me.CodeTextBox.Size = New System.Drawing.Size(40, 22)
        Me.CodeTextBox.TabIndex = 102
        Me.CodeTextBox.WordWrap = False
        '
        'Label16
        '
        Me.CodeLabel.BackColor = System.Drawing.Color.Transparent
        Me.CodeLabel.Font = New System.Drawing.Font("Arial Black", 7.0!)
        Me.CodeLabel.ForeColor = System.Drawing.Color.DimGray
        Me.CodeLabel.Location = New System.Drawing.Point(52, 42)
        Me.CodeLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.CodeLabel.Name = "Label16"
        Me.CodeLabel.Size = New System.Drawing.Size(62, 15)
        Me.CodeLabel.TabIndex = 103
        Me.CodeLabel.Text = "Year :"
        Me.CodeLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHead
        '
        Me.CountLabel.BackColor = System.Drawing.Color.Ivory
        Me.CountLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CountLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CountLabel.Location = New System.Drawing.Point(2, 2)
        Me.CountLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.CountLabel.Name = "lblHead"
        Me.CountLabel.Size = New System.Drawing.Size(161, 31)
        Me.CountLabel.TabIndex = 101
        Me.CountLabel.Text = "Please Type New Class Name"
        Me.CountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRenameExit
        '
        Me.RenameExitButton.BackColor = System.Drawing.Color.Yellow
        Me.RenameExitButton.BackgroundImage = ImageResources.Dis_GroupBox
        Me.RenameExitButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RenameExitButton.Font = New System.Drawing.Font("Trebuchet MS", 8.0!, System.Drawing.FontStyle.Bold)
        Me.RenameExitButton.Location = New System.Drawing.Point(84, 132)
        Me.RenameExitButton.Margin = New System.Windows.Forms.Padding(2)
        Me.RenameExitButton.Name = "btnRenameExit"
        Me.RenameExitButton.Size = New System.Drawing.Size(79, 21)
        Me.RenameExitButton.TabIndex = 14
        Me.RenameExitButton.Text = "Cancel"
        Me.RenameExitButton.UseVisualStyleBackColor = False
        '
        'btnRenameOK
        '
        Me.RenameOkButton.BackColor = System.Drawing.Color.Yellow
        Me.RenameOkButton.BackgroundImage = ImageResources.Dis_GroupBox
        Me.RenameOkButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RenameOkButton.Font = New System.Drawing.Font("Trebuchet MS", 8.0!, System.Drawing.FontStyle.Bold)
        Me.RenameOkButton.Location = New System.Drawing.Point(2, 132)
        Me.RenameOkButton.Margin = New System.Windows.Forms.Padding(2)
        Me.RenameOkButton.Name = "btnRenameOK"
        Me.RenameOkButton.Size = New System.Drawing.Size(79, 21)
        Me.RenameOkButton.TabIndex = 13
        Me.RenameOkButton.Text = "OK"
        Me.RenameOkButton.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.DetailLabel.BackColor = System.Drawing.Color.Transparent
        Me.DetailLabel.Font = New System.Drawing.Font("Arial Black", 7.0!)
        Me.DetailLabel.ForeColor = System.Drawing.Color.DimGray
        Me.DetailLabel.Location = New System.Drawing.Point(48, 86)
        Me.DetailLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.DetailLabel.Name = "Label13"
        Me.DetailLabel.Size = New System.Drawing.Size(70, 15)
        Me.DetailLabel.TabIndex = 107
        Me.DetailLabel.Text = "Class :"
        Me.DetailLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmClassMgtm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(609, 527)
        Me.Controls.Add(Me.RenamePanel)
        Me.Controls.Add(Me.OptionsPanel)
        Me.Controls.Add(Me.ExpandButton)
        Me.Controls.Add(Me.CollapseButton)
        Me.Controls.Add(Me.NodeTreeView)
        Me.Controls.Add(Me.FooterPanel)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.OptionsGroupBox)
        Me.Controls.Add(Me.SpecialListLabel)
        Me.Controls.Add(Me.YearChoiceListBox)
        Me.Controls.Add(Me.ClassManagementTabs)
        Me.Controls.Add(Me.VirtualClassListView)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmClassMgtm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "  Class Management"
        Me.ClassManagementTabs.ResumeLayout(False)
        Me.ClassInfoTab.ResumeLayout(False)
        Me.ClassPanel.ResumeLayout(False)
        Me.ClassPanel.PerformLayout()
        Me.VirtualListTab.ResumeLayout(False)
        Me.VirtualListTab.PerformLayout()
        Me.VirtualListPanel.ResumeLayout(False)
        Me.VirtualListPanel.PerformLayout()
        Me.ConfigurationTab.ResumeLayout(False)
        Me.ConfigurationPanel.ResumeLayout(False)
        Me.ConfigurationPanel.PerformLayout()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ButtonPanel.PerformLayout()
        Me.OptionsPanel.ResumeLayout(False)
        Me.FooterPanel.ResumeLayout(False)
        Me.OptionsGroupBox.ResumeLayout(False)
        Me.OptionsGroupBox.PerformLayout()
        Me.RenamePanel.ResumeLayout(False)
        Me.RenamePanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
