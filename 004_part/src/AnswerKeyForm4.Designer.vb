<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnswerKeyForm4
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnswerKeyForm4))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.SessionLabel = New System.Windows.Forms.Label()
        Me.ClassLabel = New System.Windows.Forms.Label()
        Me.MaxScoreLabel = New System.Windows.Forms.Label()
        Me.WeightageGroup = New System.Windows.Forms.GroupBox()
        Me.ViewScanButton = New System.Windows.Forms.Button()
        Me.BypassBlankCheckBox = New System.Windows.Forms.CheckBox()
        Me.SetBlankButton = New System.Windows.Forms.Button()
        Me.BlankTextBox = New System.Windows.Forms.TextBox()
        Me.BlankLabel = New System.Windows.Forms.Label()
        Me.SetMultipleButton = New System.Windows.Forms.Button()
        Me.MultipleTextBox = New System.Windows.Forms.TextBox()
        Me.MultipleLabel = New System.Windows.Forms.Label()
        Me.SetWrongButton = New System.Windows.Forms.Button()
        Me.WrongTextBox = New System.Windows.Forms.TextBox()
        Me.WrongLabel = New System.Windows.Forms.Label()
        Me.SetCorrectButton = New System.Windows.Forms.Button()
        Me.CorrectTextBox = New System.Windows.Forms.TextBox()
        Me.CorrectLabel = New System.Windows.Forms.Label()
        Me.SetAnswerButton = New System.Windows.Forms.Button()
        Me.AnswerTextBox = New System.Windows.Forms.TextBox()
        Me.AnswerLabel = New System.Windows.Forms.Label()
        Me.TreatMultipleCheckBox = New System.Windows.Forms.CheckBox()
        Me.TreatBlankCheckBox = New System.Windows.Forms.CheckBox()
        Me.ToQuestionComboBox = New System.Windows.Forms.ComboBox()
        Me.FromQuestionComboBox = New System.Windows.Forms.ComboBox()
        Me.ToLabel = New System.Windows.Forms.Label()
        Me.FromLabel = New System.Windows.Forms.Label()
        Me.QuestionsLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ScanButton = New System.Windows.Forms.Button()
        Me.AnswerKeyListView = New System.Windows.Forms.ListView()
        Me.SecNoHeader = New System.Windows.Forms.ColumnHeader()
        Me.SecNameHeader = New System.Windows.Forms.ColumnHeader()
        Me.QuestionHeader = New System.Windows.Forms.ColumnHeader()
        Me.AnswerHeader = New System.Windows.Forms.ColumnHeader()
        Me.CorrectHeader = New System.Windows.Forms.ColumnHeader()
        Me.WrongHeader = New System.Windows.Forms.ColumnHeader()
        Me.MultipleHeader = New System.Windows.Forms.ColumnHeader()
        Me.BlankHeader = New System.Windows.Forms.ColumnHeader()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.ClassBandGroup = New System.Windows.Forms.GroupBox()
        Me.BandMapTextBox = New System.Windows.Forms.TextBox()
        Me.ClassMapTextBox = New System.Windows.Forms.TextBox()
        Me.ClassDataGrid = New System.Windows.Forms.DataGridView()
        Me.ClassColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClassMappingColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.UncheckAllButton = New System.Windows.Forms.Button()
        Me.CheckAllButton = New System.Windows.Forms.Button()
        Me.BandDataGrid = New System.Windows.Forms.DataGridView()
        Me.BandColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BandMappingColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TestComboBox = New System.Windows.Forms.ComboBox()
        Me.SubjectLabel = New System.Windows.Forms.Label()
        Me.SubjectComboBox = New System.Windows.Forms.ComboBox()
        Me.TestLabel = New System.Windows.Forms.Label()
        Me.SectionGroup = New System.Windows.Forms.GroupBox()
        Me.SectionLabel = New System.Windows.Forms.Label()
        Me.SectionScoreButton = New System.Windows.Forms.Button()
        Me.SectionScoreCheckBox = New System.Windows.Forms.CheckBox()
        Me.QuestionSectionListView = New System.Windows.Forms.ListView()
        Me.QuestionNoHeader = New System.Windows.Forms.ColumnHeader()
        Me.SectionNoHeader = New System.Windows.Forms.ColumnHeader()
        Me.SectionListView = New System.Windows.Forms.ListView()
        Me.SectionListNoHeader = New System.Windows.Forms.ColumnHeader()
        Me.SectionNameHeader = New System.Windows.Forms.ColumnHeader()
        Me.CsvLineTextBox = New System.Windows.Forms.TextBox()
        Me.WeightageGroup.SuspendLayout()
        Me.ClassBandGroup.SuspendLayout()
        CType(Me.ClassDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BandDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SectionGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'SessionLabel
        '
        Me.SessionLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.SessionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SessionLabel.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SessionLabel.ForeColor = System.Drawing.Color.Gray
        Me.SessionLabel.Location = New System.Drawing.Point(83, 9)
        Me.SessionLabel.Name = "lblSESSION"
        Me.SessionLabel.Size = New System.Drawing.Size(556, 23)
        Me.SessionLabel.TabIndex = 45
        '
        'ClassLabel
        '
        Me.ClassLabel.BackColor = System.Drawing.Color.Transparent
        Me.ClassLabel.Font = New System.Drawing.Font("Arial", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.ClassLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClassLabel.Location = New System.Drawing.Point(5, 8)
        Me.ClassLabel.Name = "Label6"
        Me.ClassLabel.Size = New System.Drawing.Size(72, 22)
        Me.ClassLabel.TabIndex = 46
        Me.ClassLabel.Text = "Class :"
        Me.ClassLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MaxScoreLabel
        '
        Me.MaxScoreLabel.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.MaxScoreLabel.BackColor = System.Drawing.Color.FloralWhite
        Me.MaxScoreLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MaxScoreLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MaxScoreLabel.ForeColor = System.Drawing.Color.Black
        Me.MaxScoreLabel.Location = New System.Drawing.Point(648, 7)
        Me.MaxScoreLabel.Name = "lblMAXSCORE"
        Me.MaxScoreLabel.Size = New System.Drawing.Size(177, 23)
        Me.MaxScoreLabel.TabIndex = 105
        Me.MaxScoreLabel.Text = "Maximum Score : 0"
        Me.MaxScoreLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'WeightageGroup
        '
        Me.WeightageGroup.BackColor = System.Drawing.Color.Transparent
        Me.WeightageGroup.Controls.Add(Me.ViewScanButton)
        Me.WeightageGroup.Controls.Add(Me.BypassBlankCheckBox)
        Me.WeightageGroup.Controls.Add(Me.SetBlankButton)
        Me.WeightageGroup.Controls.Add(Me.BlankTextBox)
        Me.WeightageGroup.Controls.Add(Me.BlankLabel)
        Me.WeightageGroup.Controls.Add(Me.SetMultipleButton)
        Me.WeightageGroup.Controls.Add(Me.MultipleTextBox)
        Me.WeightageGroup.Controls.Add(Me.MultipleLabel)
        Me.WeightageGroup.Controls.Add(Me.SetWrongButton)
        Me.WeightageGroup.Controls.Add(Me.WrongTextBox)
        Me.WeightageGroup.Controls.Add(Me.WrongLabel)
        Me.WeightageGroup.Controls.Add(Me.SetCorrectButton)
        Me.WeightageGroup.Controls.Add(Me.CorrectTextBox)
        Me.WeightageGroup.Controls.Add(Me.CorrectLabel)
        Me.WeightageGroup.Controls.Add(Me.SetAnswerButton)
        Me.WeightageGroup.Controls.Add(Me.AnswerTextBox)
        Me.WeightageGroup.Controls.Add(Me.AnswerLabel)
        Me.WeightageGroup.Controls.Add(Me.TreatMultipleCheckBox)
        Me.WeightageGroup.Controls.Add(Me.TreatBlankCheckBox)
        Me.WeightageGroup.Controls.Add(Me.ToQuestionComboBox)
        Me.WeightageGroup.Controls.Add(Me.FromQuestionComboBox)
        Me.WeightageGroup.Controls.Add(Me.ToLabel)
        Me.WeightageGroup.Controls.Add(Me.FromLabel)
        Me.WeightageGroup.Controls.Add(Me.QuestionsLabel)
        Me.WeightageGroup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.WeightageGroup.ForeColor = System.Drawing.Color.Blue
        Me.WeightageGroup.Location = New System.Drawing.Point(219, 463)
        Me.WeightageGroup.Name = "GroupBox2"
        Me.WeightageGroup.Size = New System.Drawing.Size(504, 124)
        Me.WeightageGroup.TabIndex = 111
        Me.WeightageGroup.TabStop = False
        Me.WeightageGroup.Text = "[ Weightage ]"
        '
        'ViewScanButton
        '
        Me.ViewScanButton.BackColor = System.Drawing.Color.Gainsboro
        Me.ViewScanButton.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ViewScanButton.ForeColor = System.Drawing.Color.Black
        Me.ViewScanButton.Location = New System.Drawing.Point(364, 11)
        Me.ViewScanButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ViewScanButton.Name = "btnViewScan"
        Me.ViewScanButton.Size = New System.Drawing.Size(136, 30)
        Me.ViewScanButton.TabIndex = 151
        Me.ViewScanButton.Text = "View Scan"
        Me.ViewScanButton.UseVisualStyleBackColor = False
        '
        'BypassBlankCheckBox
        '
        Me.BypassBlankCheckBox.AutoSize = True
        Me.BypassBlankCheckBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BypassBlankCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BypassBlankCheckBox.Location = New System.Drawing.Point(6, 21)
        Me.BypassBlankCheckBox.Name = "chkBYPASS"
        Me.BypassBlankCheckBox.Size = New System.Drawing.Size(167, 18)
        Me.BypassBlankCheckBox.TabIndex = 105
        Me.BypassBlankCheckBox.Text = "Bypass For Blank Answer"
        Me.BypassBlankCheckBox.UseVisualStyleBackColor = True
        '
        'SetBlankButton
        '
        Me.SetBlankButton.BackColor = System.Drawing.Color.Gold
        Me.SetBlankButton.BackgroundImage = CType(resources.GetObject("btnSETB.BackgroundImage"), System.Drawing.Image)
        Me.SetBlankButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SetBlankButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SetBlankButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SetBlankButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetBlankButton.Location = New System.Drawing.Point(442, 91)
        Me.SetBlankButton.Margin = New System.Windows.Forms.Padding(1)
        Me.SetBlankButton.Name = "btnSETB"
        Me.SetBlankButton.Size = New System.Drawing.Size(48, 25)
        Me.SetBlankButton.TabIndex = 31
        Me.SetBlankButton.Text = "Set"
        Me.SetBlankButton.UseVisualStyleBackColor = False
        '
        'BlankTextBox
        '
        Me.BlankTextBox.BackColor = System.Drawing.Color.White
        Me.BlankTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BlankTextBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BlankTextBox.Location = New System.Drawing.Point(442, 68)
        Me.BlankTextBox.Name = "txtBLANK"
        Me.BlankTextBox.Size = New System.Drawing.Size(48, 20)
        Me.BlankTextBox.TabIndex = 30
        Me.BlankTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BlankLabel
        '
        Me.BlankLabel.BackColor = System.Drawing.Color.Transparent
        Me.BlankLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BlankLabel.ForeColor = System.Drawing.Color.Gray
        Me.BlankLabel.Location = New System.Drawing.Point(438, 49)
        Me.BlankLabel.Name = "lblBLANK"
        Me.BlankLabel.Size = New System.Drawing.Size(57, 17)
        Me.BlankLabel.TabIndex = 29
        Me.BlankLabel.Text = "Blank"
        Me.BlankLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SetMultipleButton
        '
        Me.SetMultipleButton.BackColor = System.Drawing.Color.Gold
        Me.SetMultipleButton.BackgroundImage = CType(resources.GetObject("btnSETM.BackgroundImage"), System.Drawing.Image)
        Me.SetMultipleButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SetMultipleButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SetMultipleButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SetMultipleButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetMultipleButton.Location = New System.Drawing.Point(372, 92)
        Me.SetMultipleButton.Margin = New System.Windows.Forms.Padding(1)
        Me.SetMultipleButton.Name = "btnSETM"
        Me.SetMultipleButton.Size = New System.Drawing.Size(48, 24)
        Me.SetMultipleButton.TabIndex = 28
        Me.SetMultipleButton.Text = "Set"
        Me.SetMultipleButton.UseVisualStyleBackColor = False
        '
        'MultipleTextBox
        '
        Me.MultipleTextBox.BackColor = System.Drawing.Color.White
        Me.MultipleTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MultipleTextBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MultipleTextBox.Location = New System.Drawing.Point(372, 69)
        Me.MultipleTextBox.Name = "txtMULTIPLE"
        Me.MultipleTextBox.Size = New System.Drawing.Size(48, 20)
        Me.MultipleTextBox.TabIndex = 27
        Me.MultipleTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MultipleLabel
        '
        Me.MultipleLabel.BackColor = System.Drawing.Color.Transparent
        Me.MultipleLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MultipleLabel.ForeColor = System.Drawing.Color.Gray
        Me.MultipleLabel.Location = New System.Drawing.Point(363, 48)
        Me.MultipleLabel.Name = "lblMULTIPLE"
        Me.MultipleLabel.Size = New System.Drawing.Size(69, 18)
        Me.MultipleLabel.TabIndex = 26
        Me.MultipleLabel.Text = "Multiple"
        Me.MultipleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SetWrongButton
        '
        Me.SetWrongButton.BackColor = System.Drawing.Color.Gold
        Me.SetWrongButton.BackgroundImage = CType(resources.GetObject("btnSETW.BackgroundImage"), System.Drawing.Image)
        Me.SetWrongButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SetWrongButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SetWrongButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SetWrongButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetWrongButton.Location = New System.Drawing.Point(298, 92)
        Me.SetWrongButton.Margin = New System.Windows.Forms.Padding(1)
        Me.SetWrongButton.Name = "btnSETW"
        Me.SetWrongButton.Size = New System.Drawing.Size(48, 24)
        Me.SetWrongButton.TabIndex = 25
        Me.SetWrongButton.Text = "Set"
        Me.SetWrongButton.UseVisualStyleBackColor = False
        '
        'WrongTextBox
        '
        Me.WrongTextBox.BackColor = System.Drawing.Color.White
        Me.WrongTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WrongTextBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.WrongTextBox.Location = New System.Drawing.Point(298, 69)
        Me.WrongTextBox.Name = "txtWRONG"
        Me.WrongTextBox.Size = New System.Drawing.Size(48, 20)
        Me.WrongTextBox.TabIndex = 24
        Me.WrongTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'WrongLabel
        '
        Me.WrongLabel.BackColor = System.Drawing.Color.Transparent
        Me.WrongLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.WrongLabel.ForeColor = System.Drawing.Color.Gray
        Me.WrongLabel.Location = New System.Drawing.Point(288, 49)
        Me.WrongLabel.Name = "lblWRONG"
        Me.WrongLabel.Size = New System.Drawing.Size(64, 18)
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
        Me.SetCorrectButton.Size = New System.Drawing.Size(48, 25)
        Me.SetCorrectButton.TabIndex = 22
        Me.SetCorrectButton.Text = "Set"
        Me.SetCorrectButton.UseVisualStyleBackColor = False
        '
        'CorrectTextBox
        '
        Me.CorrectTextBox.BackColor = System.Drawing.Color.White
        Me.CorrectTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CorrectTextBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CorrectTextBox.Location = New System.Drawing.Point(225, 69)
        Me.CorrectTextBox.Name = "txtCORRECT"
        Me.CorrectTextBox.Size = New System.Drawing.Size(48, 20)
        Me.CorrectTextBox.TabIndex = 21
        Me.CorrectTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CorrectLabel
        '
        Me.CorrectLabel.BackColor = System.Drawing.Color.Transparent
        Me.CorrectLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CorrectLabel.ForeColor = System.Drawing.Color.Gray
        Me.CorrectLabel.Location = New System.Drawing.Point(213, 49)
        Me.CorrectLabel.Name = "lblCORRECT"
        Me.CorrectLabel.Size = New System.Drawing.Size(68, 18)
        Me.CorrectLabel.TabIndex = 20
        Me.CorrectLabel.Text = "Correct"
        Me.CorrectLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SetAnswerButton
        '
        Me.SetAnswerButton.BackColor = System.Drawing.Color.Gold
        Me.SetAnswerButton.BackgroundImage = ImageResources.ButtonBackground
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
        'AnswerTextBox
        '
        Me.AnswerTextBox.BackColor = System.Drawing.Color.White
        Me.AnswerTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AnswerTextBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.AnswerTextBox.Location = New System.Drawing.Point(154, 69)
        Me.AnswerTextBox.MaxLength = 5
        Me.AnswerTextBox.Name = "txtANS"
        Me.AnswerTextBox.Size = New System.Drawing.Size(48, 20)
        Me.AnswerTextBox.TabIndex = 18
        Me.AnswerTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AnswerLabel
        '
        Me.AnswerLabel.BackColor = System.Drawing.Color.Transparent
        Me.AnswerLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.AnswerLabel.ForeColor = System.Drawing.Color.Gray
        Me.AnswerLabel.Location = New System.Drawing.Point(141, 49)
        Me.AnswerLabel.Name = "Label23"
        Me.AnswerLabel.Size = New System.Drawing.Size(66, 18)
        Me.AnswerLabel.TabIndex = 17
        Me.AnswerLabel.Text = "Answer"
        Me.AnswerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TreatMultipleCheckBox
        '
        Me.TreatMultipleCheckBox.AutoSize = True
        Me.TreatMultipleCheckBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TreatMultipleCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TreatMultipleCheckBox.Location = New System.Drawing.Point(341, 22)
        Me.TreatMultipleCheckBox.Name = "chkMULTIPLE"
        Me.TreatMultipleCheckBox.Size = New System.Drawing.Size(158, 18)
        Me.TreatMultipleCheckBox.TabIndex = 16
        Me.TreatMultipleCheckBox.Text = "Treat Multiple As Wrong"
        Me.TreatMultipleCheckBox.UseVisualStyleBackColor = True
        Me.TreatMultipleCheckBox.Visible = False
        '
        'TreatBlankCheckBox
        '
        Me.TreatBlankCheckBox.AutoSize = True
        Me.TreatBlankCheckBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TreatBlankCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TreatBlankCheckBox.Location = New System.Drawing.Point(186, 22)
        Me.TreatBlankCheckBox.Name = "chkBLANK"
        Me.TreatBlankCheckBox.Size = New System.Drawing.Size(144, 18)
        Me.TreatBlankCheckBox.TabIndex = 15
        Me.TreatBlankCheckBox.Text = "Treat Blank As Wrong"
        Me.TreatBlankCheckBox.UseVisualStyleBackColor = True
        Me.TreatBlankCheckBox.Visible = False
        '
        'ToQuestionComboBox
        '
        Me.ToQuestionComboBox.BackColor = System.Drawing.Color.Snow
        Me.ToQuestionComboBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ToQuestionComboBox.ForeColor = System.Drawing.Color.Black
        Me.ToQuestionComboBox.FormattingEnabled = True
        Me.ToQuestionComboBox.Location = New System.Drawing.Point(70, 95)
        Me.ToQuestionComboBox.Name = "cboQNTO"
        Me.ToQuestionComboBox.Size = New System.Drawing.Size(55, 22)
        Me.ToQuestionComboBox.TabIndex = 14
        '
        'FromQuestionComboBox
        '
        Me.FromQuestionComboBox.BackColor = System.Drawing.Color.Snow
        Me.FromQuestionComboBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FromQuestionComboBox.ForeColor = System.Drawing.Color.Black
        Me.FromQuestionComboBox.FormattingEnabled = True
        Me.FromQuestionComboBox.Location = New System.Drawing.Point(70, 68)
        Me.FromQuestionComboBox.Name = "cboQNFROM"
        Me.FromQuestionComboBox.Size = New System.Drawing.Size(55, 22)
        Me.FromQuestionComboBox.TabIndex = 13
        '
        'ToLabel
        '
        Me.ToLabel.BackColor = System.Drawing.Color.Transparent
        Me.ToLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ToLabel.ForeColor = System.Drawing.Color.Gray
        Me.ToLabel.Location = New System.Drawing.Point(34, 97)
        Me.ToLabel.Name = "Label24"
        Me.ToLabel.Size = New System.Drawing.Size(34, 21)
        Me.ToLabel.TabIndex = 12
        Me.ToLabel.Text = "To :"
        '
        'FromLabel
        '
        Me.FromLabel.BackColor = System.Drawing.Color.Transparent
        Me.FromLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FromLabel.ForeColor = System.Drawing.Color.Gray
        Me.FromLabel.Location = New System.Drawing.Point(18, 70)
        Me.FromLabel.Name = "Label25"
        Me.FromLabel.Size = New System.Drawing.Size(49, 21)
        Me.FromLabel.TabIndex = 11
        Me.FromLabel.Text = "From :"
        '
        'QuestionsLabel
        '
        Me.QuestionsLabel.BackColor = System.Drawing.Color.Transparent
        Me.QuestionsLabel.Font = New System.Drawing.Font("Arial", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.QuestionsLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.QuestionsLabel.Location = New System.Drawing.Point(41, 47)
        Me.QuestionsLabel.Name = "Label26"
        Me.QuestionsLabel.Size = New System.Drawing.Size(82, 21)
        Me.QuestionsLabel.TabIndex = 10
        Me.QuestionsLabel.Text = "Questions"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Yellow
        Me.CloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.CloseButton.Image = ImageResources.CloseImage
        Me.CloseButton.Location = New System.Drawing.Point(729, 532)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(96, 53)
        Me.CloseButton.TabIndex = 113
        Me.CloseButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CloseButton.UseMnemonic = False
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ScanButton
        '
        Me.ScanButton.BackColor = System.Drawing.Color.Yellow
        Me.ScanButton.BackgroundImage = ImageResources.ScanImage
        Me.ScanButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ScanButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ScanButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ScanButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ScanButton.Location = New System.Drawing.Point(730, 474)
        Me.ScanButton.Name = "btnSCAN"
        Me.ScanButton.Size = New System.Drawing.Size(95, 53)
        Me.ScanButton.TabIndex = 112
        Me.ScanButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ScanButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ScanButton.UseVisualStyleBackColor = False
        '
        'AnswerKeyListView
        '
        Me.AnswerKeyListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.AnswerKeyListView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AnswerKeyListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SecNoHeader, Me.SecNameHeader, Me.QuestionHeader, Me.AnswerHeader, Me.CorrectHeader, Me.WrongHeader, Me.MultipleHeader, Me.BlankHeader})
        Me.AnswerKeyListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerKeyListView.FullRowSelect = True
        Me.AnswerKeyListView.GridLines = True
        Me.AnswerKeyListView.HideSelection = False
        Me.AnswerKeyListView.Location = New System.Drawing.Point(218, 73)
        Me.AnswerKeyListView.MultiSelect = False
        Me.AnswerKeyListView.Name = "lvwANSKEY"
        Me.AnswerKeyListView.Size = New System.Drawing.Size(607, 384)
        Me.AnswerKeyListView.TabIndex = 118
        Me.AnswerKeyListView.UseCompatibleStateImageBehavior = False
        Me.AnswerKeyListView.View = System.Windows.Forms.View.Details
        '
        'SecNoHeader
        '
        Me.SecNoHeader.Text = "Sec No."
        Me.SecNoHeader.Width = 65
        '
        'SecNameHeader
        '
        Me.SecNameHeader.Text = "Sec. Name"
        Me.SecNameHeader.Width = 120
        '
        'QuestionHeader
        '
        Me.QuestionHeader.Text = "Question"
        Me.QuestionHeader.Width = 80
        '
        'AnswerHeader
        '
        Me.AnswerHeader.Text = "Answer"
        Me.AnswerHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.AnswerHeader.Width = 100
        '
        'CorrectHeader
        '
        Me.CorrectHeader.Text = "Correct"
        Me.CorrectHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CorrectHeader.Width = 100
        '
        'WrongHeader
        '
        Me.WrongHeader.Text = "Wrong"
        Me.WrongHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.WrongHeader.Width = 100
        '
        'MultipleHeader
        '
        Me.MultipleHeader.Text = "Multiple"
        Me.MultipleHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MultipleHeader.Width = 100
        '
        'BlankHeader
        '
        Me.BlankHeader.Text = "Blank"
        Me.BlankHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.BlankHeader.Width = 100
        '
        'SaveButton
        '
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Image = ImageResources.SaveImage
        Me.SaveButton.Location = New System.Drawing.Point(699, 426)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(84, 30)
        Me.SaveButton.TabIndex = 121
        Me.SaveButton.UseVisualStyleBackColor = True
        Me.SaveButton.Visible = False
        '
        'ClassBandGroup
        '
        Me.ClassBandGroup.Controls.Add(Me.BandMapTextBox)
        Me.ClassBandGroup.Controls.Add(Me.ClassMapTextBox)
        Me.ClassBandGroup.Controls.Add(Me.ClassDataGrid)
        Me.ClassBandGroup.Controls.Add(Me.UncheckAllButton)
        Me.ClassBandGroup.Controls.Add(Me.CheckAllButton)
        Me.ClassBandGroup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassBandGroup.Location = New System.Drawing.Point(0, 67)
        Me.ClassBandGroup.Name = "GroupBox1"
        Me.ClassBandGroup.Size = New System.Drawing.Size(212, 294)
        Me.ClassBandGroup.TabIndex = 120
        Me.ClassBandGroup.TabStop = False
        '
        'BandMapTextBox
        '
        Me.BandMapTextBox.Location = New System.Drawing.Point(168, 314)
        Me.BandMapTextBox.Name = "txtBandMap"
        Me.BandMapTextBox.Size = New System.Drawing.Size(19, 21)
        Me.BandMapTextBox.TabIndex = 142
        Me.BandMapTextBox.Visible = False
        '
        'ClassMapTextBox
        '
        Me.ClassMapTextBox.Location = New System.Drawing.Point(193, 314)
        Me.ClassMapTextBox.Name = "txtClassMap"
        Me.ClassMapTextBox.Size = New System.Drawing.Size(19, 21)
        Me.ClassMapTextBox.TabIndex = 141
        Me.ClassMapTextBox.Visible = False
        '
        'ClassDataGrid
        '
        Me.ClassDataGrid.AllowUserToAddRows = False
        Me.ClassDataGrid.AllowUserToDeleteRows = False
        Me.ClassDataGrid.AllowUserToResizeColumns = False
        Me.ClassDataGrid.AllowUserToResizeRows = False
        Me.ClassDataGrid.BackgroundColor = System.Drawing.SystemColors.Window
        Me.ClassDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClassDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ClassColumn, Me.ClassMappingColumn})
        Me.ClassDataGrid.GridColor = System.Drawing.SystemColors.ButtonShadow
        Me.ClassDataGrid.Location = New System.Drawing.Point(3, 6)
        Me.ClassDataGrid.Name = "dgvClass"
        Me.ClassDataGrid.RowHeadersVisible = False
        Me.ClassDataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.ClassDataGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ClassDataGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ClassDataGrid.ShowCellToolTips = False
        Me.ClassDataGrid.Size = New System.Drawing.Size(210, 282)
        Me.ClassDataGrid.TabIndex = 140
        '
        'ClassColumn
        '
        Me.ClassColumn.HeaderText = "Class(s) Name"
        Me.ClassColumn.Name = "colClass"
        Me.ClassColumn.ReadOnly = True
        Me.ClassColumn.Width = 120
        '
        'ClassMappingColumn
        '
        Me.ClassMappingColumn.HeaderText = "Class Mapping"
        Me.ClassMappingColumn.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.ClassMappingColumn.Name = "colMapClass"
        Me.ClassMappingColumn.Width = 85
        '
        'UncheckAllButton
        '
        Me.UncheckAllButton.BackColor = System.Drawing.Color.White
        Me.UncheckAllButton.BackgroundImage = CType(resources.GetObject("btnUNCHECKEDALL.BackgroundImage"), System.Drawing.Image)
        Me.UncheckAllButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.UncheckAllButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UncheckAllButton.FlatAppearance.BorderColor = System.Drawing.Color.RosyBrown
        Me.UncheckAllButton.FlatAppearance.BorderSize = 2
        Me.UncheckAllButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UncheckAllButton.ForeColor = System.Drawing.Color.Black
        Me.UncheckAllButton.Location = New System.Drawing.Point(25, 342)
        Me.UncheckAllButton.Name = "btnUNCHECKEDALL"
        Me.UncheckAllButton.Size = New System.Drawing.Size(163, 31)
        Me.UncheckAllButton.TabIndex = 139
        Me.UncheckAllButton.Text = "Unchecked All"
        Me.UncheckAllButton.UseVisualStyleBackColor = False
        Me.UncheckAllButton.Visible = False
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
        Me.CheckAllButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckAllButton.ForeColor = System.Drawing.Color.Black
        Me.CheckAllButton.Location = New System.Drawing.Point(24, 309)
        Me.CheckAllButton.Name = "btnCHECKEDALL"
        Me.CheckAllButton.Size = New System.Drawing.Size(164, 31)
        Me.CheckAllButton.TabIndex = 138
        Me.CheckAllButton.Text = "Checked All"
        Me.CheckAllButton.UseVisualStyleBackColor = False
        Me.CheckAllButton.Visible = False
        '
        'BandDataGrid
        '
        Me.BandDataGrid.AllowUserToAddRows = False
        Me.BandDataGrid.AllowUserToDeleteRows = False
        Me.BandDataGrid.AllowUserToResizeColumns = False
        Me.BandDataGrid.AllowUserToResizeRows = False
        Me.BandDataGrid.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BandDataGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.BandDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BandDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BandColumn, Me.BandMappingColumn})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BandDataGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.BandDataGrid.GridColor = System.Drawing.SystemColors.ButtonShadow
        Me.BandDataGrid.Location = New System.Drawing.Point(3, 361)
        Me.BandDataGrid.Name = "dgvBand"
        Me.BandDataGrid.RowHeadersVisible = False
        Me.BandDataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.BandDataGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BandDataGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.BandDataGrid.ShowCellToolTips = False
        Me.BandDataGrid.Size = New System.Drawing.Size(210, 221)
        Me.BandDataGrid.TabIndex = 141
        '
        'BandColumn
        '
        Me.BandColumn.HeaderText = "Band(s) Name"
        Me.BandColumn.MaxInputLength = 12
        Me.BandColumn.Name = "DataGridViewTextBoxColumn1"
        Me.BandColumn.ReadOnly = True
        Me.BandColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BandColumn.Width = 120
        '
        'BandMappingColumn
        '
        Me.BandMappingColumn.HeaderText = "Band Mapping"
        Me.BandMappingColumn.Items.AddRange(New Object() {"", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.BandMappingColumn.Name = "DataGridViewComboBoxColumn1"
        Me.BandMappingColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BandMappingColumn.Width = 85
        '
        'TestComboBox
        '
        Me.TestComboBox.BackColor = System.Drawing.Color.Gainsboro
        Me.TestComboBox.DropDownHeight = 500
        Me.TestComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TestComboBox.DropDownWidth = 85
        Me.TestComboBox.Font = New System.Drawing.Font("Courier New", 7.25!, System.Drawing.FontStyle.Bold)
        Me.TestComboBox.ForeColor = System.Drawing.Color.Black
        Me.TestComboBox.FormattingEnabled = True
        Me.TestComboBox.IntegralHeight = False
        Me.TestComboBox.Location = New System.Drawing.Point(647, 39)
        Me.TestComboBox.Name = "cboTEST"
        Me.TestComboBox.Size = New System.Drawing.Size(178, 21)
        Me.TestComboBox.TabIndex = 144
        '
        'SubjectLabel
        '
        Me.SubjectLabel.BackColor = System.Drawing.Color.Transparent
        Me.SubjectLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SubjectLabel.ForeColor = System.Drawing.Color.Black
        Me.SubjectLabel.Location = New System.Drawing.Point(5, 42)
        Me.SubjectLabel.Name = "Label1"
        Me.SubjectLabel.Size = New System.Drawing.Size(72, 19)
        Me.SubjectLabel.TabIndex = 143
        Me.SubjectLabel.Text = "Subject :"
        '
        'SubjectComboBox
        '
        Me.SubjectComboBox.BackColor = System.Drawing.Color.Gainsboro
        Me.SubjectComboBox.DropDownHeight = 500
        Me.SubjectComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubjectComboBox.DropDownWidth = 100
        Me.SubjectComboBox.Font = New System.Drawing.Font("Courier New", 7.25!, System.Drawing.FontStyle.Bold)
        Me.SubjectComboBox.FormattingEnabled = True
        Me.SubjectComboBox.IntegralHeight = False
        Me.SubjectComboBox.Location = New System.Drawing.Point(83, 39)
        Me.SubjectComboBox.Name = "cboSUBJECT"
        Me.SubjectComboBox.Size = New System.Drawing.Size(487, 21)
        Me.SubjectComboBox.TabIndex = 142
        '
        'TestLabel
        '
        Me.TestLabel.BackColor = System.Drawing.Color.Transparent
        Me.TestLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TestLabel.ForeColor = System.Drawing.Color.Black
        Me.TestLabel.Location = New System.Drawing.Point(575, 41)
        Me.TestLabel.Name = "Label7"
        Me.TestLabel.Size = New System.Drawing.Size(66, 19)
        Me.TestLabel.TabIndex = 145
        Me.TestLabel.Text = "Test :"
        '
        'SectionGroup
        '
        Me.SectionGroup.Controls.Add(Me.SectionLabel)
        Me.SectionGroup.Controls.Add(Me.SectionScoreButton)
        Me.SectionGroup.Controls.Add(Me.SectionScoreCheckBox)
        Me.SectionGroup.Location = New System.Drawing.Point(218, 591)
        Me.SectionGroup.Name = "gbxSection"
        Me.SectionGroup.Size = New System.Drawing.Size(608, 42)
        Me.SectionGroup.TabIndex = 146
        Me.SectionGroup.TabStop = False
        '
        'SectionLabel
        '
        Me.SectionLabel.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.SectionLabel.BackColor = System.Drawing.Color.FloralWhite
        Me.SectionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SectionLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SectionLabel.ForeColor = System.Drawing.Color.Black
        Me.SectionLabel.Location = New System.Drawing.Point(470, 12)
        Me.SectionLabel.Name = "lblSection"
        Me.SectionLabel.Size = New System.Drawing.Size(134, 23)
        Me.SectionLabel.TabIndex = 111
        Me.SectionLabel.Text = "Total Section : 0"
        Me.SectionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SectionScoreButton
        '
        Me.SectionScoreButton.BackColor = System.Drawing.Color.Gold
        Me.SectionScoreButton.BackgroundImage = ImageResources.ButtonBackground
        Me.SectionScoreButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SectionScoreButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SectionScoreButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SectionScoreButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SectionScoreButton.Location = New System.Drawing.Point(198, 11)
        Me.SectionScoreButton.Margin = New System.Windows.Forms.Padding(1)
        Me.SectionScoreButton.Name = "btnSectionScore"
        Me.SectionScoreButton.Size = New System.Drawing.Size(256, 26)
        Me.SectionScoreButton.TabIndex = 110
        Me.SectionScoreButton.Text = "Answer Key Section Setting"
        Me.SectionScoreButton.UseVisualStyleBackColor = False
        '
        'SectionScoreCheckBox
        '
        Me.SectionScoreCheckBox.AutoSize = True
        Me.SectionScoreCheckBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SectionScoreCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SectionScoreCheckBox.Location = New System.Drawing.Point(7, 15)
        Me.SectionScoreCheckBox.Name = "chkSectionScore"
        Me.SectionScoreCheckBox.Size = New System.Drawing.Size(118, 18)
        Me.SectionScoreCheckBox.TabIndex = 109
        Me.SectionScoreCheckBox.Text = "By Section Score"
        Me.SectionScoreCheckBox.UseVisualStyleBackColor = True
        '
        'QuestionSectionListView
        '
        Me.QuestionSectionListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.QuestionSectionListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.QuestionNoHeader, Me.SectionNoHeader})
        Me.QuestionSectionListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.QuestionSectionListView.ForeColor = System.Drawing.Color.DimGray
        Me.QuestionSectionListView.FullRowSelect = True
        Me.QuestionSectionListView.GridLines = True
        Me.QuestionSectionListView.HideSelection = False
        Me.QuestionSectionListView.Location = New System.Drawing.Point(848, 312)
        Me.QuestionSectionListView.Name = "lvwQSection"
        Me.QuestionSectionListView.Size = New System.Drawing.Size(302, 201)
        Me.QuestionSectionListView.TabIndex = 148
        Me.QuestionSectionListView.UseCompatibleStateImageBehavior = False
        Me.QuestionSectionListView.View = System.Windows.Forms.View.Details
        '
        'QuestionNoHeader
        '
        Me.QuestionNoHeader.Text = "Question No."
        Me.QuestionNoHeader.Width = 106
        '
        'SectionNoHeader
        '
        Me.SectionNoHeader.Text = "Section No."
        Me.SectionNoHeader.Width = 200
        '
        'SectionListView
        '
        Me.SectionListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SectionListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SectionListNoHeader, Me.SectionNameHeader})
        Me.SectionListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.SectionListView.ForeColor = System.Drawing.Color.DimGray
        Me.SectionListView.FullRowSelect = True
        Me.SectionListView.GridLines = True
        Me.SectionListView.HideSelection = False
        Me.SectionListView.Location = New System.Drawing.Point(848, 98)
        Me.SectionListView.Name = "lvwSection"
        Me.SectionListView.Size = New System.Drawing.Size(302, 201)
        Me.SectionListView.TabIndex = 147
        Me.SectionListView.UseCompatibleStateImageBehavior = False
        Me.SectionListView.View = System.Windows.Forms.View.Details
        '
        'SectionListNoHeader
        '
        Me.SectionListNoHeader.Text = "Section No"
        Me.SectionListNoHeader.Width = 90
        '
        'SectionNameHeader
        '
        Me.SectionNameHeader.Text = "Section Name"
        Me.SectionNameHeader.Width = 200
        '
        'CsvLineTextBox
        '
        Me.CsvLineTextBox.Location = New System.Drawing.Point(3, 587)
        Me.CsvLineTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.CsvLineTextBox.Name = "txtCSVLine"
        Me.CsvLineTextBox.Size = New System.Drawing.Size(209, 20)
        Me.CsvLineTextBox.TabIndex = 150
        '
        'AnswerKeyForm4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(836, 644)
        Me.ControlBox = False
        Me.Controls.Add(Me.CsvLineTextBox)
        Me.Controls.Add(Me.QuestionSectionListView)
        Me.Controls.Add(Me.SectionListView)
        Me.Controls.Add(Me.SectionGroup)
        Me.Controls.Add(Me.TestComboBox)
        Me.Controls.Add(Me.SubjectLabel)
        Me.Controls.Add(Me.SubjectComboBox)
        Me.Controls.Add(Me.TestLabel)
        Me.Controls.Add(Me.BandDataGrid)
        Me.Controls.Add(Me.AnswerKeyListView)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.ClassBandGroup)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.WeightageGroup)
        Me.Controls.Add(Me.MaxScoreLabel)
        Me.Controls.Add(Me.SessionLabel)
        Me.Controls.Add(Me.ClassLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSAnsKey"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Answer Key Setup"
        Me.WeightageGroup.ResumeLayout(False)
        Me.WeightageGroup.PerformLayout()
        Me.ClassBandGroup.ResumeLayout(False)
        Me.ClassBandGroup.PerformLayout()
        CType(Me.ClassDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BandDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SectionGroup.ResumeLayout(False)
        Me.SectionGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SessionLabel As System.Windows.Forms.Label
    Friend WithEvents ClassLabel As System.Windows.Forms.Label
    Friend WithEvents MaxScoreLabel As System.Windows.Forms.Label
    Friend WithEvents WeightageGroup As System.Windows.Forms.GroupBox
    Friend WithEvents BypassBlankCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SetBlankButton As System.Windows.Forms.Button
    Friend WithEvents BlankTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BlankLabel As System.Windows.Forms.Label
    Friend WithEvents SetMultipleButton As System.Windows.Forms.Button
    Friend WithEvents MultipleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MultipleLabel As System.Windows.Forms.Label
    Friend WithEvents SetWrongButton As System.Windows.Forms.Button
    Friend WithEvents WrongTextBox As System.Windows.Forms.TextBox
    Friend WithEvents WrongLabel As System.Windows.Forms.Label
    Friend WithEvents SetCorrectButton As System.Windows.Forms.Button
    Friend WithEvents CorrectTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CorrectLabel As System.Windows.Forms.Label
    Friend WithEvents SetAnswerButton As System.Windows.Forms.Button
    Friend WithEvents AnswerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AnswerLabel As System.Windows.Forms.Label
    Friend WithEvents TreatMultipleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TreatBlankCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ToQuestionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FromQuestionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ToLabel As System.Windows.Forms.Label
    Friend WithEvents FromLabel As System.Windows.Forms.Label
    Friend WithEvents QuestionsLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents AnswerKeyListView As System.Windows.Forms.ListView
    Friend WithEvents QuestionHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents AnswerHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents CorrectHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents WrongHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents MultipleHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents BlankHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents ClassBandGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ClassDataGrid As System.Windows.Forms.DataGridView
    Friend WithEvents UncheckAllButton As System.Windows.Forms.Button
    Friend WithEvents CheckAllButton As System.Windows.Forms.Button
    Friend WithEvents ClassMapTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BandDataGrid As System.Windows.Forms.DataGridView
    Friend WithEvents BandMapTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TestComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SubjectLabel As System.Windows.Forms.Label
    Friend WithEvents SubjectComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TestLabel As System.Windows.Forms.Label
    Friend WithEvents SectionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SectionLabel As System.Windows.Forms.Label
    Friend WithEvents SectionScoreButton As System.Windows.Forms.Button
    Friend WithEvents SectionScoreCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SecNoHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents SecNameHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents QuestionSectionListView As System.Windows.Forms.ListView
    Friend WithEvents QuestionNoHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents SectionNoHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents SectionListView As System.Windows.Forms.ListView
    Friend WithEvents SectionListNoHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents SectionNameHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ViewScanButton As System.Windows.Forms.Button
    Friend WithEvents CsvLineTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ClassColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClassMappingColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents BandColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BandMappingColumn As System.Windows.Forms.DataGridViewComboBoxColumn
End Class
