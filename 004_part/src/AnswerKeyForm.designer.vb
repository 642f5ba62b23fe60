Partial Class AnswerKeyForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnswerKeyForm))
        Me.AnswerListView = New System.Windows.Forms.ListView()
        Me.Column7Header = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Column8Header = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Column1Header = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Column2Header = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Column3Header = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Column4Header = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Column5Header = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Column6Header = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.ViewScanButton = New System.Windows.Forms.Button()
        Me.ScanTextBox = New System.Windows.Forms.TextBox()
        Me.OptionCheck = New System.Windows.Forms.CheckBox()
        Me.SetBButton = New System.Windows.Forms.Button()
        Me.BTextBox = New System.Windows.Forms.TextBox()
        Me.BLabel = New System.Windows.Forms.Label()
        Me.SetMButton = New System.Windows.Forms.Button()
        Me.MTextBox = New System.Windows.Forms.TextBox()
        Me.MLabel = New System.Windows.Forms.Label()
        Me.SetWButton = New System.Windows.Forms.Button()
        Me.WrongTextBox = New System.Windows.Forms.TextBox()
        Me.WrongLabel = New System.Windows.Forms.Label()
        Me.SetCorrectButton = New System.Windows.Forms.Button()
        Me.AnswerTextBox = New System.Windows.Forms.TextBox()
        Me.AnswerLabel = New System.Windows.Forms.Label()
        Me.SetAnswerButton = New System.Windows.Forms.Button()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.MultipleChoiceCheck = New System.Windows.Forms.CheckBox()
        Me.BlankCheck = New System.Windows.Forms.CheckBox()
        Me.FirstComboBox = New System.Windows.Forms.ComboBox()
        Me.SecondComboBox = New System.Windows.Forms.ComboBox()
        Me.FirstLabel = New System.Windows.Forms.Label()
        Me.SecondLabel = New System.Windows.Forms.Label()
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.ThirdLabel = New System.Windows.Forms.Label()
        Me.FourthLabel = New System.Windows.Forms.Label()
        Me.TestComboBox = New System.Windows.Forms.ComboBox()
        Me.TestLabel = New System.Windows.Forms.Label()
        Me.SubjectComboBox = New System.Windows.Forms.ComboBox()
        Me.SubjectLabel = New System.Windows.Forms.Label()
        Me.SectionCheckedList = New System.Windows.Forms.CheckedListBox()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me._components)
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.ScanButton = New System.Windows.Forms.Button()
        Me.UncheckAllButton = New System.Windows.Forms.Button()
        Me.CheckAllButton = New System.Windows.Forms.Button()
        Me.CheckLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SectionGroup = New System.Windows.Forms.GroupBox()
        Me.ScoreLabel = New System.Windows.Forms.Label()
        Me.SectionScoreButton = New System.Windows.Forms.Button()
        Me.SectionScoreCheck = New System.Windows.Forms.CheckBox()
        Me.ScanListView = New System.Windows.Forms.ListView()
        Me.Column9Header = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Column10Header = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ResultListView = New System.Windows.Forms.ListView()
        Me.Column11Header = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Column12Header = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.OptionsGroup.SuspendLayout()
        Me.SectionGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'AnswerListView
        '
        Me.AnswerListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.AnswerListView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AnswerListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Column7Header, Me.Column8Header, Me.Column1Header, Me.Column2Header, Me.Column3Header, Me.Column4Header, Me.Column5Header, Me.Column6Header})
        Me.AnswerListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerListView.FullRowSelect = True
        Me.AnswerListView.GridLines = True
        Me.AnswerListView.HideSelection = False
        Me.AnswerListView.Location = New System.Drawing.Point(4, 56)
        Me.AnswerListView.MultiSelect = False
        Me.AnswerListView.Name = "lvwANSKEY"
        Me.AnswerListView.Size = New System.Drawing.Size(628, 415)
        Me.AnswerListView.TabIndex = 11
        Me.AnswerListView.UseCompatibleStateImageBehavior = False
        Me.AnswerListView.View = System.Windows.Forms.View.Details
        '
        'Column7Header
        '
        Me.Column7Header.Text = "Sec No."
        Me.Column7Header.Width = 65
        '
        'Column8Header
        '
        Me.Column8Header.Text = "Sec. Name"
        Me.Column8Header.Width = 120
        '
        'Column1Header
        '
        Me.Column1Header.Text = "Question"
        Me.Column1Header.Width = 80
        '
        'Column2Header
        '
        Me.Column2Header.Text = "Answer"
        Me.Column2Header.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Column2Header.Width = 100
        '
        'Column3Header
        '
        Me.Column3Header.Text = "Correct"
        Me.Column3Header.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Column3Header.Width = 100
        '
        'Column4Header
        '
        Me.Column4Header.Text = "Wrong"
        Me.Column4Header.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Column4Header.Width = 100
        '
        'Column5Header
        '
        Me.Column5Header.Text = "Multiple"
        Me.Column5Header.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Column5Header.Width = 100
        '
        'Column6Header
        '
        Me.Column6Header.Text = "Blank"
        Me.Column6Header.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Column6Header.Width = 100
        '
        'OptionsGroup
        '
        Me.OptionsGroup.BackColor = System.Drawing.Color.Transparent
        Me.OptionsGroup.Controls.Add(Me.ViewScanButton)
        Me.OptionsGroup.Controls.Add(Me.ScanTextBox)
        Me.OptionsGroup.Controls.Add(Me.OptionCheck)
        Me.OptionsGroup.Controls.Add(Me.SetBButton)
        Me.OptionsGroup.Controls.Add(Me.BTextBox)
        Me.OptionsGroup.Controls.Add(Me.BLabel)
        Me.OptionsGroup.Controls.Add(Me.SetMButton)
        Me.OptionsGroup.Controls.Add(Me.MTextBox)
        Me.OptionsGroup.Controls.Add(Me.MLabel)
        Me.OptionsGroup.Controls.Add(Me.SetWButton)
        Me.OptionsGroup.Controls.Add(Me.WrongTextBox)
        Me.OptionsGroup.Controls.Add(Me.WrongLabel)
        Me.OptionsGroup.Controls.Add(Me.SetCorrectButton)
        Me.OptionsGroup.Controls.Add(Me.AnswerTextBox)
        Me.OptionsGroup.Controls.Add(Me.AnswerLabel)
        Me.OptionsGroup.Controls.Add(Me.SetAnswerButton)
        Me.OptionsGroup.Controls.Add(Me.NameTextBox)
        Me.OptionsGroup.Controls.Add(Me.NameLabel)
        Me.OptionsGroup.Controls.Add(Me.MultipleChoiceCheck)
        Me.OptionsGroup.Controls.Add(Me.BlankCheck)
        Me.OptionsGroup.Controls.Add(Me.FirstComboBox)
        Me.OptionsGroup.Controls.Add(Me.SecondComboBox)
        Me.OptionsGroup.Controls.Add(Me.FirstLabel)
        Me.OptionsGroup.Controls.Add(Me.SecondLabel)
        Me.OptionsGroup.Controls.Add(Me.InstructionLabel)
        Me.OptionsGroup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.OptionsGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OptionsGroup.Location = New System.Drawing.Point(5, 474)
        Me.OptionsGroup.Name = "GroupBox1"
        Me.OptionsGroup.Size = New System.Drawing.Size(520, 125)
        Me.OptionsGroup.TabIndex = 12
        Me.OptionsGroup.TabStop = False
        Me.OptionsGroup.Text = "[ Weightage ]"
        '
        'ViewScanButton
        '
        Me.ViewScanButton.BackColor = System.Drawing.Color.Gainsboro
        Me.ViewScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Bold)
        Me.ViewScanButton.ForeColor = System.Drawing.Color.Black
        Me.ViewScanButton.Location = New System.Drawing.Point(372, 12)
        Me.ViewScanButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ViewScanButton.Name = "btnViewScan"
        Me.ViewScanButton.Size = New System.Drawing.Size(146, 30)
        Me.ViewScanButton.TabIndex = 109
        Me.ViewScanButton.Text = "View Scan"
        Me.ViewScanButton.UseVisualStyleBackColor = False
        '
        'ScanTextBox
        '
        Me.ScanTextBox.Location = New System.Drawing.Point(143, -2)
        Me.ScanTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.ScanTextBox.Name = "txtCSVLine"
        Me.ScanTextBox.Size = New System.Drawing.Size(244, 21)
        Me.ScanTextBox.TabIndex = 108
        '
        'OptionCheck
        '
        Me.OptionCheck.AutoSize = True
        Me.OptionCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.OptionCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.OptionCheck.Location = New System.Drawing.Point(9, 21)
        Me.OptionCheck.Name = "chkBYPASS"
        Me.OptionCheck.Size = New System.Drawing.Size(167, 18)
        Me.OptionCheck.TabIndex = 105
        Me.OptionCheck.Text = "Bypass For Blank Answer"
        Me.OptionCheck.UseVisualStyleBackColor = True
        '
        'SetBButton
        '
        Me.SetBButton.BackColor = System.Drawing.Color.Gold
        Me.SetBButton.BackgroundImage = CType(resources.GetObject("btnSETB.BackgroundImage"), System.Drawing.Image)
        Me.SetBButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SetBButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SetBButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SetBButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetBButton.Location = New System.Drawing.Point(446, 91)
        Me.SetBButton.Margin = New System.Windows.Forms.Padding(1)
        Me.SetBButton.Name = "btnSETB"
        Me.SetBButton.Size = New System.Drawing.Size(48, 25)
        Me.SetBButton.TabIndex = 31
        Me.SetBButton.Text = "Set"
        Me.SetBButton.UseVisualStyleBackColor = False
        '
        'BTextBox
        '
        Me.BTextBox.BackColor = System.Drawing.Color.White
        Me.BTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BTextBox.Location = New System.Drawing.Point(446, 68)
        Me.BTextBox.Name = "txtBLANK"
        Me.BTextBox.Size = New System.Drawing.Size(48, 21)
        Me.BTextBox.TabIndex = 30
        Me.BTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BLabel
        '
        Me.BLabel.BackColor = System.Drawing.Color.Transparent
        Me.BLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BLabel.ForeColor = System.Drawing.Color.Gray
        Me.BLabel.Location = New System.Drawing.Point(442, 49)
        Me.BLabel.Name = "lblBLANK"
        Me.BLabel.Size = New System.Drawing.Size(63, 17)
        Me.BLabel.TabIndex = 29
        Me.BLabel.Text = "Blank"
        Me.BLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SetMButton
        '
        Me.SetMButton.BackColor = System.Drawing.Color.Gold
        Me.SetMButton.BackgroundImage = CType(resources.GetObject("btnSETM.BackgroundImage"), System.Drawing.Image)
        Me.SetMButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SetMButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SetMButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SetMButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetMButton.Location = New System.Drawing.Point(372, 92)
        Me.SetMButton.Margin = New System.Windows.Forms.Padding(1)
        Me.SetMButton.Name = "btnSETM"
        Me.SetMButton.Size = New System.Drawing.Size(48, 24)
        Me.SetMButton.TabIndex = 28
        Me.SetMButton.Text = "Set"
        Me.SetMButton.UseVisualStyleBackColor = False
        '
        'MTextBox
        '
        Me.MTextBox.BackColor = System.Drawing.Color.White
        Me.MTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MTextBox.Location = New System.Drawing.Point(372, 69)
        Me.MTextBox.Name = "txtMULTIPLE"
        Me.MTextBox.Size = New System.Drawing.Size(48, 21)
        Me.MTextBox.TabIndex = 27
        Me.MTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MLabel
        '
        Me.MLabel.BackColor = System.Drawing.Color.Transparent
        Me.MLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MLabel.ForeColor = System.Drawing.Color.Gray
        Me.MLabel.Location = New System.Drawing.Point(358, 48)
        Me.MLabel.Name = "lblMULTIPLE"
        Me.MLabel.Size = New System.Drawing.Size(79, 18)
        Me.MLabel.TabIndex = 26
        Me.MLabel.Text = "Multiple"
        Me.MLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SetWButton
        '
        Me.SetWButton.BackColor = System.Drawing.Color.Gold
        Me.SetWButton.BackgroundImage = CType(resources.GetObject("btnSETW.BackgroundImage"), System.Drawing.Image)
        Me.SetWButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SetWButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SetWButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SetWButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetWButton.Location = New System.Drawing.Point(298, 92)
        Me.SetWButton.Margin = New System.Windows.Forms.Padding(1)
        Me.SetWButton.Name = "btnSETW"
        Me.SetWButton.Size = New System.Drawing.Size(48, 24)
        Me.SetWButton.TabIndex = 25
        Me.SetWButton.Text = "Set"
        Me.SetWButton.UseVisualStyleBackColor = False
        '
        'WrongTextBox
        '
        Me.WrongTextBox.BackColor = System.Drawing.Color.White
        Me.WrongTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WrongTextBox.Location = New System.Drawing.Point(298, 69)
        Me.WrongTextBox.Name = "txtWRONG"
        Me.WrongTextBox.Size = New System.Drawing.Size(48, 21)
        Me.WrongTextBox.TabIndex = 24
        Me.WrongTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'WrongLabel
        '
        Me.WrongLabel.BackColor = System.Drawing.Color.Transparent
        Me.WrongLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.WrongLabel.ForeColor = System.Drawing.Color.Gray
        Me.WrongLabel.Location = New System.Drawing.Point(285, 49)
        Me.WrongLabel.Name = "lblWRONG"
        Me.WrongLabel.Size = New System.Drawing.Size(67, 18)
        Me.WrongLabel.TabIndex = 23
        Me.WrongLabel.Text = "Wrong"
        Me.WrongLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SetCorrectButton
        '
        Me.SetCorrectButton.BackColor = System.Drawing.Color.Gold
        Me.SetCorrectButton.BackgroundImage = CType(resources.GetObject("btnSETC.BackgroundImage"), System.Drawing.Image)
        Me.SetCorrectButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SetCorrectButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SetCorrectButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SetCorrectButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetCorrectButton.Location = New System.Drawing.Point(225, 92)
        Me.SetCorrectButton.Margin = New System.Windows.Forms.Padding(1)
        Me.SetCorrectButton.Name = "btnSETC"
        Me.SetCorrectButton.Size = New System.Drawing.Size(48, 24)
        Me.SetCorrectButton.TabIndex = 22
        Me.SetCorrectButton.Text = "Set"
        Me.SetCorrectButton.UseVisualStyleBackColor = False
        '
        'AnswerTextBox
        '
        Me.AnswerTextBox.BackColor = System.Drawing.Color.White
        Me.AnswerTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AnswerTextBox.Location = New System.Drawing.Point(225, 69)
        Me.AnswerTextBox.Name = "txtCORRECT"
        Me.AnswerTextBox.Size = New System.Drawing.Size(48, 21)
        Me.AnswerTextBox.TabIndex = 21
        Me.AnswerTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AnswerLabel
        '
        Me.AnswerLabel.BackColor = System.Drawing.Color.Transparent
        Me.AnswerLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.AnswerLabel.ForeColor = System.Drawing.Color.Gray
        Me.AnswerLabel.Location = New System.Drawing.Point(214, 49)
        Me.AnswerLabel.Name = "lblCORRECT"
        Me.AnswerLabel.Size = New System.Drawing.Size(65, 18)
        Me.AnswerLabel.TabIndex = 20
        Me.AnswerLabel.Text = "Correct"
        Me.AnswerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SetAnswerButton
        '
        Me.SetAnswerButton.BackColor = System.Drawing.Color.Gold
        Me.SetAnswerButton.BackgroundImage = ImageResources.btnSETANS
        Me.SetAnswerButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SetAnswerButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SetAnswerButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SetAnswerButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetAnswerButton.Location = New System.Drawing.Point(154, 92)
        Me.SetAnswerButton.Margin = New System.Windows.Forms.Padding(1)
        Me.SetAnswerButton.Name = "btnSETANS"
        Me.SetAnswerButton.Size = New System.Drawing.Size(48, 24)
        Me.SetAnswerButton.TabIndex = 19
        Me.SetAnswerButton.Text = "Set"
        Me.SetAnswerButton.UseVisualStyleBackColor = False
        '
        'NameTextBox
        '
        Me.NameTextBox.BackColor = System.Drawing.Color.White
        Me.NameTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameTextBox.Location = New System.Drawing.Point(154, 69)
        Me.NameTextBox.MaxLength = 5
        Me.NameTextBox.Name = "txtANS"
        Me.NameTextBox.Size = New System.Drawing.Size(48, 21)
        Me.NameTextBox.TabIndex = 18
        Me.NameTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NameLabel
        '
        Me.NameLabel.BackColor = System.Drawing.Color.Transparent
        Me.NameLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.NameLabel.ForeColor = System.Drawing.Color.Gray
        Me.NameLabel.Location = New System.Drawing.Point(142, 49)
        Me.NameLabel.Name = "Label5"
        Me.NameLabel.Size = New System.Drawing.Size(66, 18)
        Me.NameLabel.TabIndex = 17
        Me.NameLabel.Text = "Answer"
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MultipleChoiceCheck
        '
        Me.MultipleChoiceCheck.AutoSize = True
        Me.MultipleChoiceCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MultipleChoiceCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.MultipleChoiceCheck.Location = New System.Drawing.Point(341, 22)
        Me.MultipleChoiceCheck.Name = "chkMULTIPLE"
        Me.MultipleChoiceCheck.Size = New System.Drawing.Size(158, 18)
        Me.MultipleChoiceCheck.TabIndex = 16
        Me.MultipleChoiceCheck.Text = "Treat Multiple As Wrong"
        Me.MultipleChoiceCheck.UseVisualStyleBackColor = True
        Me.MultipleChoiceCheck.Visible = False
        '
        'BlankCheck
        '
        Me.BlankCheck.AutoSize = True
        Me.BlankCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BlankCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BlankCheck.Location = New System.Drawing.Point(187, 22)
        Me.BlankCheck.Name = "chkBLANK"
        Me.BlankCheck.Size = New System.Drawing.Size(144, 18)
        Me.BlankCheck.TabIndex = 15
        Me.BlankCheck.Text = "Treat Blank As Wrong"
        Me.BlankCheck.UseVisualStyleBackColor = True
        Me.BlankCheck.Visible = False
        '
        'FirstComboBox
        '
        Me.FirstComboBox.BackColor = System.Drawing.Color.Snow
        Me.FirstComboBox.ForeColor = System.Drawing.Color.Black
        Me.FirstComboBox.FormattingEnabled = True
        Me.FirstComboBox.Location = New System.Drawing.Point(70, 95)
        Me.FirstComboBox.Name = "cboQNTO"
        Me.FirstComboBox.Size = New System.Drawing.Size(55, 23)
        Me.FirstComboBox.TabIndex = 14
        '
        'SecondComboBox
        '
        Me.SecondComboBox.BackColor = System.Drawing.Color.Snow
        Me.SecondComboBox.ForeColor = System.Drawing.Color.Black
        Me.SecondComboBox.FormattingEnabled = True
        Me.SecondComboBox.Location = New System.Drawing.Point(70, 68)
        Me.SecondComboBox.Name = "cboQNFROM"
        Me.SecondComboBox.Size = New System.Drawing.Size(55, 23)
        Me.SecondComboBox.TabIndex = 13
        '
        'FirstLabel
        '
        Me.FirstLabel.BackColor = System.Drawing.Color.Transparent
        Me.FirstLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FirstLabel.ForeColor = System.Drawing.Color.Gray
        Me.FirstLabel.Location = New System.Drawing.Point(20, 97)
        Me.FirstLabel.Name = "Label4"
        Me.FirstLabel.Size = New System.Drawing.Size(47, 21)
        Me.FirstLabel.TabIndex = 12
        Me.FirstLabel.Text = "To :"
        Me.FirstLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SecondLabel
        '
        Me.SecondLabel.BackColor = System.Drawing.Color.Transparent
        Me.SecondLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SecondLabel.ForeColor = System.Drawing.Color.Gray
        Me.SecondLabel.Location = New System.Drawing.Point(4, 70)
        Me.SecondLabel.Name = "Label3"
        Me.SecondLabel.Size = New System.Drawing.Size(62, 21)
        Me.SecondLabel.TabIndex = 11
        Me.SecondLabel.Text = "From :"
        Me.SecondLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InstructionLabel
        '
        Me.InstructionLabel.BackColor = System.Drawing.Color.Transparent
        Me.InstructionLabel.Font = New System.Drawing.Font("Arial", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.InstructionLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.InstructionLabel.Location = New System.Drawing.Point(41, 47)
        Me.InstructionLabel.Name = "Label2"
        Me.InstructionLabel.Size = New System.Drawing.Size(82, 21)
        Me.InstructionLabel.TabIndex = 10
        Me.InstructionLabel.Text = "Questions"
        '
        'ThirdLabel
        '
        Me.ThirdLabel.BackColor = System.Drawing.Color.Honeydew
        Me.ThirdLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ThirdLabel.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ThirdLabel.ForeColor = System.Drawing.Color.Gray
        Me.ThirdLabel.Location = New System.Drawing.Point(93, 2)
        Me.ThirdLabel.Name = "lblSESSION"
        Me.ThirdLabel.Size = New System.Drawing.Size(339, 22)
        Me.ThirdLabel.TabIndex = 39
        Me.ThirdLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FourthLabel
        '
        Me.FourthLabel.BackColor = System.Drawing.Color.Transparent
        Me.FourthLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FourthLabel.ForeColor = System.Drawing.Color.Black
        Me.FourthLabel.Location = New System.Drawing.Point(2, 2)
        Me.FourthLabel.Name = "Label6"
        Me.FourthLabel.Size = New System.Drawing.Size(89, 22)
        Me.FourthLabel.TabIndex = 40
        Me.FourthLabel.Text = "Test Title :"
        Me.FourthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TestComboBox
        '
        Me.TestComboBox.BackColor = System.Drawing.Color.Gainsboro
        Me.TestComboBox.DropDownHeight = 500
        Me.TestComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TestComboBox.DropDownWidth = 85
        Me.TestComboBox.Enabled = False
        Me.TestComboBox.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestComboBox.ForeColor = System.Drawing.Color.Black
        Me.TestComboBox.FormattingEnabled = True
        Me.TestComboBox.IntegralHeight = False
        Me.TestComboBox.Location = New System.Drawing.Point(434, 30)
        Me.TestComboBox.Name = "cboTEST"
        Me.TestComboBox.Size = New System.Drawing.Size(198, 22)
        Me.TestComboBox.TabIndex = 44
        '
        'TestLabel
        '
        Me.TestLabel.BackColor = System.Drawing.Color.Transparent
        Me.TestLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TestLabel.ForeColor = System.Drawing.Color.Black
        Me.TestLabel.Location = New System.Drawing.Point(2, 32)
        Me.TestLabel.Name = "Label1"
        Me.TestLabel.Size = New System.Drawing.Size(83, 19)
        Me.TestLabel.TabIndex = 43
        Me.TestLabel.Text = "Subject :"
        '
        'SubjectComboBox
        '
        Me.SubjectComboBox.BackColor = System.Drawing.Color.Gainsboro
        Me.SubjectComboBox.DropDownHeight = 500
        Me.SubjectComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubjectComboBox.DropDownWidth = 100
        Me.SubjectComboBox.Enabled = False
        Me.SubjectComboBox.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubjectComboBox.FormattingEnabled = True
        Me.SubjectComboBox.IntegralHeight = False
        Me.SubjectComboBox.Location = New System.Drawing.Point(93, 30)
        Me.SubjectComboBox.Name = "cboSUBJECT"
        Me.SubjectComboBox.Size = New System.Drawing.Size(277, 22)
        Me.SubjectComboBox.TabIndex = 42
        '
        'SubjectLabel
        '
        Me.SubjectLabel.BackColor = System.Drawing.Color.Transparent
        Me.SubjectLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SubjectLabel.ForeColor = System.Drawing.Color.Black
        Me.SubjectLabel.Location = New System.Drawing.Point(374, 32)
        Me.SubjectLabel.Name = "Label7"
        Me.SubjectLabel.Size = New System.Drawing.Size(58, 19)
        Me.SubjectLabel.TabIndex = 45
        Me.SubjectLabel.Text = "Test :"
        '
        'SectionCheckedList
        '
        Me.SectionCheckedList.CheckOnClick = True
        Me.SectionCheckedList.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.SectionCheckedList.FormattingEnabled = True
        Me.SectionCheckedList.HorizontalScrollbar = True
        Me.SectionCheckedList.IntegralHeight = False
        Me.SectionCheckedList.Location = New System.Drawing.Point(6, 56)
        Me.SectionCheckedList.Name = "lstCLASS"
        Me.SectionCheckedList.Size = New System.Drawing.Size(116, 333)
        Me.SectionCheckedList.TabIndex = 47
        Me.SectionCheckedList.Visible = False
        '
        'SaveButton
        '
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Image = ImageResources.save24
        Me.SaveButton.Location = New System.Drawing.Point(951, 375)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(84, 30)
        Me.SaveButton.TabIndex = 36
        Me.HelpToolTip.SetToolTip(Me.SaveButton, "Save Answer Key")
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'ScanButton
        '
        Me.ScanButton.BackColor = System.Drawing.Color.Yellow
        Me.ScanButton.BackgroundImage = ImageResources.Scan_Field3
        Me.ScanButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ScanButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ScanButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ScanButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ScanButton.Location = New System.Drawing.Point(536, 484)
        Me.ScanButton.Name = "btnSCAN"
        Me.ScanButton.Size = New System.Drawing.Size(95, 53)
        Me.ScanButton.TabIndex = 35
        Me.ScanButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ScanButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.HelpToolTip.SetToolTip(Me.ScanButton, "Scan Answer Key")
        Me.ScanButton.UseVisualStyleBackColor = False
        '
        'UncheckAllButton
        '
        Me.UncheckAllButton.BackColor = System.Drawing.Color.White
        Me.UncheckAllButton.BackgroundImage = CType(resources.GetObject("btnUNCHECKEDALL.BackgroundImage"), System.Drawing.Image)
        Me.UncheckAllButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.UncheckAllButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UncheckAllButton.FlatAppearance.BorderColor = System.Drawing.Color.RosyBrown
        Me.UncheckAllButton.FlatAppearance.BorderSize = 2
        Me.UncheckAllButton.Font = New System.Drawing.Font("Arial", 7.5!, System.Drawing.FontStyle.Bold)
        Me.UncheckAllButton.ForeColor = System.Drawing.Color.Black
        Me.UncheckAllButton.Location = New System.Drawing.Point(6, 431)
        Me.UncheckAllButton.Name = "btnUNCHECKEDALL"
        Me.UncheckAllButton.Size = New System.Drawing.Size(116, 39)
        Me.UncheckAllButton.TabIndex = 103
        Me.UncheckAllButton.Text = "Unchecked All"
        Me.HelpToolTip.SetToolTip(Me.UncheckAllButton, "Unselecte All Year")
        Me.UncheckAllButton.UseVisualStyleBackColor = False
        '
        'CheckAllButton
        '
        Me.CheckAllButton.AllowDrop = True
        Me.CheckAllButton.BackColor = System.Drawing.Color.White
        Me.CheckAllButton.BackgroundImage = CType(resources.GetObject("btnCHECKEDALL.BackgroundImage"), System.Drawing.Image)
        Me.CheckAllButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CheckAllButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckAllButton.FlatAppearance.BorderColor = System.Drawing.Color.RosyBrown
        Me.CheckAllButton.FlatAppearance.BorderSize = 2
        Me.CheckAllButton.Font = New System.Drawing.Font("Arial", 7.5!, System.Drawing.FontStyle.Bold)
        Me.CheckAllButton.ForeColor = System.Drawing.Color.Black
        Me.CheckAllButton.Location = New System.Drawing.Point(6, 391)
        Me.CheckAllButton.Name = "btnCHECKEDALL"
        Me.CheckAllButton.Size = New System.Drawing.Size(116, 39)
        Me.CheckAllButton.TabIndex = 102
        Me.CheckAllButton.Text = "Checked All"
        Me.HelpToolTip.SetToolTip(Me.CheckAllButton, "Checked All")
        Me.CheckAllButton.UseVisualStyleBackColor = False
        '
        'CheckLabel
        '
        Me.CheckLabel.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.CheckLabel.BackColor = System.Drawing.Color.FloralWhite
        Me.CheckLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CheckLabel.Font = New System.Drawing.Font("Arial", 9.5!, System.Drawing.FontStyle.Bold)
        Me.CheckLabel.ForeColor = System.Drawing.Color.Black
        Me.CheckLabel.Location = New System.Drawing.Point(434, 2)
        Me.CheckLabel.Name = "lblMAXSCORE"
        Me.CheckLabel.Size = New System.Drawing.Size(197, 23)
        Me.CheckLabel.TabIndex = 104
        Me.CheckLabel.Text = "Maximum Score : 0"
        Me.CheckLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Yellow
        Me.CloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.CloseButton.Image = ImageResources.close24
        Me.CloseButton.Location = New System.Drawing.Point(535, 543)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(96, 53)
        Me.CloseButton.TabIndex = 38
        Me.CloseButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CloseButton.UseMnemonic = False
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'SectionGroup
        '
        Me.SectionGroup.Controls.Add(Me.ScoreLabel)
        Me.SectionGroup.Controls.Add(Me.SectionScoreButton)
        Me.SectionGroup.Controls.Add(Me.SectionScoreCheck)
        Me.SectionGroup.Location = New System.Drawing.Point(5, 599)
        Me.SectionGroup.Name = "gbxSection"
        Me.SectionGroup.Size = New System.Drawing.Size(626, 42)
        Me.SectionGroup.TabIndex = 105
        Me.SectionGroup.TabStop = False
        '
        'ScoreLabel
        '
        Me.ScoreLabel.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.ScoreLabel.BackColor = System.Drawing.Color.FloralWhite
        Me.ScoreLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ScoreLabel.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold)
        Me.ScoreLabel.ForeColor = System.Drawing.Color.Black
        Me.ScoreLabel.Location = New System.Drawing.Point(485, 12)
        Me.ScoreLabel.Name = "lblSection"
        Me.ScoreLabel.Size = New System.Drawing.Size(134, 23)
        Me.ScoreLabel.TabIndex = 111
        Me.ScoreLabel.Text = "Total Section : 0"
        Me.ScoreLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SectionScoreButton
        '
        Me.SectionScoreButton.BackColor = System.Drawing.Color.Gold
        Me.SectionScoreButton.BackgroundImage = ImageResources.btnSETANS
        Me.SectionScoreButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SectionScoreButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SectionScoreButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SectionScoreButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SectionScoreButton.Location = New System.Drawing.Point(182, 11)
        Me.SectionScoreButton.Margin = New System.Windows.Forms.Padding(1)
        Me.SectionScoreButton.Name = "btnSectionScore"
        Me.SectionScoreButton.Size = New System.Drawing.Size(240, 26)
        Me.SectionScoreButton.TabIndex = 110
        Me.SectionScoreButton.Text = "Answer Key Section Setting"
        Me.SectionScoreButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.SectionScoreButton.UseVisualStyleBackColor = False
        '
        'SectionScoreCheck
        '
        Me.SectionScoreCheck.AutoSize = True
        Me.SectionScoreCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SectionScoreCheck.ForeColor = System.Drawing.Color.Teal
        Me.SectionScoreCheck.Location = New System.Drawing.Point(4, 15)
        Me.SectionScoreCheck.Name = "chkSectionScore"
        Me.SectionScoreCheck.Size = New System.Drawing.Size(118, 18)
        Me.SectionScoreCheck.TabIndex = 109
        Me.SectionScoreCheck.Text = "By Section Score"
        Me.SectionScoreCheck.UseVisualStyleBackColor = True
        '
        'ScanListView
        '
        Me.ScanListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ScanListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Column9Header, Me.Column10Header})
        Me.ScanListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ScanListView.ForeColor = System.Drawing.Color.DimGray
        Me.ScanListView.FullRowSelect = True
        Me.ScanListView.GridLines = True
        Me.ScanListView.HideSelection = False
        Me.ScanListView.Location = New System.Drawing.Point(658, 56)
        Me.ScanListView.Name = "lvwSection"
        Me.ScanListView.Size = New System.Drawing.Size(302, 201)
        Me.ScanListView.TabIndex = 106
        Me.ScanListView.UseCompatibleStateImageBehavior = False
        Me.ScanListView.View = System.Windows.Forms.View.Details
        '
        'Column9Header
        '
        Me.Column9Header.Text = "Section No"
        Me.Column9Header.Width = 90
        '
        'Column10Header
        '
        Me.Column10Header.Text = "Section Name"
        Me.Column10Header.Width = 200
        '
        'ResultListView
        '
        Me.ResultListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ResultListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Column11Header, Me.Column12Header})
        Me.ResultListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ResultListView.ForeColor = System.Drawing.Color.DimGray
        Me.ResultListView.FullRowSelect = True
        Me.ResultListView.GridLines = True
        Me.ResultListView.HideSelection = False
        Me.ResultListView.Location = New System.Drawing.Point(658, 270)
        Me.ResultListView.Name = "lvwQSection"
        Me.ResultListView.Size = New System.Drawing.Size(302, 201)
        Me.ResultListView.TabIndex = 107
        Me.ResultListView.UseCompatibleStateImageBehavior = False
        Me.ResultListView.View = System.Windows.Forms.View.Details
        '
        'Column11Header
        '
        Me.Column11Header.Text = "Question No."
        Me.Column11Header.Width = 106
        '
        'Column12Header
        '
        Me.Column12Header.Text = "Section No."
        Me.Column12Header.Width = 200
        '
        'AnswerKeyForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(638, 649)
        Me.ControlBox = False
        Me.Controls.Add(Me.ResultListView)
        Me.Controls.Add(Me.ScanListView)
        Me.Controls.Add(Me.SectionGroup)
        Me.Controls.Add(Me.CheckLabel)
        Me.Controls.Add(Me.TestComboBox)
        Me.Controls.Add(Me.TestLabel)
        Me.Controls.Add(Me.SubjectComboBox)
        Me.Controls.Add(Me.SubjectLabel)
        Me.Controls.Add(Me.FourthLabel)
        Me.Controls.Add(Me.ThirdLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.AnswerListView)
        Me.Controls.Add(Me.SectionCheckedList)
        Me.Controls.Add(Me.UncheckAllButton)
        Me.Controls.Add(Me.CheckAllButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnsKey"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Answer Key Setup"
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        Me.SectionGroup.ResumeLayout(False)
        Me.SectionGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
