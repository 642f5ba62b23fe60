<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnswerKeyForm2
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
        Me.AnswerKeyList = New System.Windows.Forms.ListView
        Me.QuestionHeader = New System.Windows.Forms.ColumnHeader
        Me.AnswerHeader = New System.Windows.Forms.ColumnHeader
        Me.CorrectHeader = New System.Windows.Forms.ColumnHeader
        Me.WrongHeader = New System.Windows.Forms.ColumnHeader
        Me.MultipleHeader = New System.Windows.Forms.ColumnHeader
        Me.BlankHeader = New System.Windows.Forms.ColumnHeader
        Me.WeightageGroup = New System.Windows.Forms.GroupBox
        Me.CsvLineTextBox = New System.Windows.Forms.TextBox
        Me.ViewScanButton = New System.Windows.Forms.Button
        Me.PassMarkTextBox = New System.Windows.Forms.TextBox
        Me.PassMarkLabel = New System.Windows.Forms.Label
        Me.SetBlankButton = New System.Windows.Forms.Button
        Me.BlankTextBox = New System.Windows.Forms.TextBox
        Me.BlankLabel = New System.Windows.Forms.Label
        Me.SetMultipleButton = New System.Windows.Forms.Button
        Me.MultipleTextBox = New System.Windows.Forms.TextBox
        Me.MultipleLabel = New System.Windows.Forms.Label
        Me.SetWrongButton = New System.Windows.Forms.Button
        Me.WrongTextBox = New System.Windows.Forms.TextBox
        Me.WrongLabel = New System.Windows.Forms.Label
        Me.SetCorrectButton = New System.Windows.Forms.Button
        Me.CorrectTextBox = New System.Windows.Forms.TextBox
        Me.CorrectLabel = New System.Windows.Forms.Label
        Me.SetAnswerButton = New System.Windows.Forms.Button
        Me.AnswerTextBox = New System.Windows.Forms.TextBox
        Me.AnswerLabel = New System.Windows.Forms.Label
        Me.TreatMultipleCheckBox = New System.Windows.Forms.CheckBox
        Me.TreatBlankCheckBox = New System.Windows.Forms.CheckBox
        Me.ToQuestionComboBox = New System.Windows.Forms.ComboBox
        Me.FromQuestionComboBox = New System.Windows.Forms.ComboBox
        Me.ToLabel = New System.Windows.Forms.Label
        Me.FromLabel = New System.Windows.Forms.Label
        Me.QuestionsLabel = New System.Windows.Forms.Label
        Me.SessionLabel = New System.Windows.Forms.Label
        Me.SessionCaptionLabel = New System.Windows.Forms.Label
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SaveButton = New System.Windows.Forms.Button
        Me.ScanButton = New System.Windows.Forms.Button
        Me.MaxScoreLabel = New System.Windows.Forms.Label
        Me.MaxScoreCaptionLabel = New System.Windows.Forms.Label
        Me.WeightageGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'AnswerKeyList
        '
        Me.AnswerKeyList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.AnswerKeyList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.QuestionHeader, Me.AnswerHeader, Me.CorrectHeader, Me.WrongHeader, Me.MultipleHeader, Me.BlankHeader})
        Me.AnswerKeyList.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerKeyList.FullRowSelect = True
        Me.AnswerKeyList.GridLines = True
        Me.AnswerKeyList.HideSelection = False
        Me.AnswerKeyList.Location = New System.Drawing.Point(5, 33)
        Me.AnswerKeyList.MultiSelect = False
        Me.AnswerKeyList.Name = "lvwANSKEY"
        Me.AnswerKeyList.Size = New System.Drawing.Size(602, 436)
        Me.AnswerKeyList.TabIndex = 11
        Me.AnswerKeyList.UseCompatibleStateImageBehavior = False
        Me.AnswerKeyList.View = System.Windows.Forms.View.Details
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
        'WeightageGroup
        '
        Me.WeightageGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.WeightageGroup.Controls.Add(Me.CsvLineTextBox)
        Me.WeightageGroup.Controls.Add(Me.ViewScanButton)
        Me.WeightageGroup.Controls.Add(Me.PassMarkTextBox)
        Me.WeightageGroup.Controls.Add(Me.PassMarkLabel)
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
        Me.WeightageGroup.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.WeightageGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.WeightageGroup.Location = New System.Drawing.Point(3, 476)
        Me.WeightageGroup.Name = "GroupBox1"
        Me.WeightageGroup.Size = New System.Drawing.Size(506, 139)
        Me.WeightageGroup.TabIndex = 12
        Me.WeightageGroup.TabStop = False
        Me.WeightageGroup.Text = "[ Weightage ]"
        '
        'CsvLineTextBox
        '
        Me.CsvLineTextBox.Location = New System.Drawing.Point(154, 0)
        Me.CsvLineTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.CsvLineTextBox.Name = "txtCSVLine"
        Me.CsvLineTextBox.Size = New System.Drawing.Size(244, 22)
        Me.CsvLineTextBox.TabIndex = 109
        '
        'ViewScanButton
        '
        Me.ViewScanButton.BackColor = System.Drawing.Color.Gainsboro
        Me.ViewScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Bold)
        Me.ViewScanButton.ForeColor = System.Drawing.Color.Black
        Me.ViewScanButton.Location = New System.Drawing.Point(407, 10)
        Me.ViewScanButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ViewScanButton.Name = "btnViewScan"
        Me.ViewScanButton.Size = New System.Drawing.Size(94, 28)
        Me.ViewScanButton.TabIndex = 110
        Me.ViewScanButton.Text = "View Scan"
        Me.ViewScanButton.UseVisualStyleBackColor = False
        '
        'PassMarkTextBox
        '
        Me.PassMarkTextBox.BackColor = System.Drawing.Color.White
        Me.PassMarkTextBox.Location = New System.Drawing.Point(340, 14)
        Me.PassMarkTextBox.MaxLength = 3
        Me.PassMarkTextBox.Name = "txtPASSMARK"
        Me.PassMarkTextBox.Size = New System.Drawing.Size(48, 22)
        Me.PassMarkTextBox.TabIndex = 33
        Me.PassMarkTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PassMarkLabel
        '
        Me.PassMarkLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.PassMarkLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PassMarkLabel.ForeColor = System.Drawing.Color.Gray
        Me.PassMarkLabel.Location = New System.Drawing.Point(256, 16)
        Me.PassMarkLabel.Name = "Label1"
        Me.PassMarkLabel.Size = New System.Drawing.Size(80, 18)
        Me.PassMarkLabel.TabIndex = 32
        Me.PassMarkLabel.Text = "Pass Mark :"
        Me.PassMarkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SetBlankButton
        '
        Me.SetBlankButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.SetBlankButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetBlankButton.Location = New System.Drawing.Point(439, 106)
        Me.SetBlankButton.Name = "btnSETB"
        Me.SetBlankButton.Size = New System.Drawing.Size(48, 23)
        Me.SetBlankButton.TabIndex = 31
        Me.SetBlankButton.Text = "Set"
        Me.SetBlankButton.UseVisualStyleBackColor = False
        '
        'BlankTextBox
        '
        Me.BlankTextBox.BackColor = System.Drawing.Color.Snow
        Me.BlankTextBox.Location = New System.Drawing.Point(439, 83)
        Me.BlankTextBox.Name = "txtBLANK"
        Me.BlankTextBox.Size = New System.Drawing.Size(48, 22)
        Me.BlankTextBox.TabIndex = 30
        Me.BlankTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BlankLabel
        '
        Me.BlankLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.BlankLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BlankLabel.ForeColor = System.Drawing.Color.Gray
        Me.BlankLabel.Location = New System.Drawing.Point(436, 63)
        Me.BlankLabel.Name = "lblBLANK"
        Me.BlankLabel.Size = New System.Drawing.Size(57, 18)
        Me.BlankLabel.TabIndex = 29
        Me.BlankLabel.Text = "Blank"
        Me.BlankLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SetMultipleButton
        '
        Me.SetMultipleButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.SetMultipleButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetMultipleButton.Location = New System.Drawing.Point(366, 106)
        Me.SetMultipleButton.Name = "btnSETM"
        Me.SetMultipleButton.Size = New System.Drawing.Size(48, 23)
        Me.SetMultipleButton.TabIndex = 28
        Me.SetMultipleButton.Text = "Set"
        Me.SetMultipleButton.UseVisualStyleBackColor = False
        '
        'MultipleTextBox
        '
        Me.MultipleTextBox.BackColor = System.Drawing.Color.Snow
        Me.MultipleTextBox.Location = New System.Drawing.Point(366, 83)
        Me.MultipleTextBox.Name = "txtMULTIPLE"
        Me.MultipleTextBox.Size = New System.Drawing.Size(48, 22)
        Me.MultipleTextBox.TabIndex = 27
        Me.MultipleTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MultipleLabel
        '
        Me.MultipleLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.MultipleLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MultipleLabel.ForeColor = System.Drawing.Color.Gray
        Me.MultipleLabel.Location = New System.Drawing.Point(363, 63)
        Me.MultipleLabel.Name = "lblMULTIPLE"
        Me.MultipleLabel.Size = New System.Drawing.Size(60, 18)
        Me.MultipleLabel.TabIndex = 26
        Me.MultipleLabel.Text = "Multiple"
        Me.MultipleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SetWrongButton
        '
        Me.SetWrongButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.SetWrongButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetWrongButton.Location = New System.Drawing.Point(293, 106)
        Me.SetWrongButton.Name = "btnSETW"
        Me.SetWrongButton.Size = New System.Drawing.Size(48, 23)
        Me.SetWrongButton.TabIndex = 25
        Me.SetWrongButton.Text = "Set"
        Me.SetWrongButton.UseVisualStyleBackColor = False
        '
        'WrongTextBox
        '
        Me.WrongTextBox.BackColor = System.Drawing.Color.Snow
        Me.WrongTextBox.Location = New System.Drawing.Point(293, 83)
        Me.WrongTextBox.Name = "txtWRONG"
        Me.WrongTextBox.Size = New System.Drawing.Size(48, 22)
        Me.WrongTextBox.TabIndex = 24
        Me.WrongTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'WrongLabel
        '
        Me.WrongLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.WrongLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WrongLabel.ForeColor = System.Drawing.Color.Gray
        Me.WrongLabel.Location = New System.Drawing.Point(290, 63)
        Me.WrongLabel.Name = "lblWRONG"
        Me.WrongLabel.Size = New System.Drawing.Size(57, 18)
        Me.WrongLabel.TabIndex = 23
        Me.WrongLabel.Text = "Wrong"
        Me.WrongLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SetCorrectButton
        '
        Me.SetCorrectButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.SetCorrectButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetCorrectButton.Location = New System.Drawing.Point(220, 106)
        Me.SetCorrectButton.Name = "btnSETC"
        Me.SetCorrectButton.Size = New System.Drawing.Size(48, 23)
        Me.SetCorrectButton.TabIndex = 22
        Me.SetCorrectButton.Text = "Set"
        Me.SetCorrectButton.UseVisualStyleBackColor = False
        '
        'CorrectTextBox
        '
        Me.CorrectTextBox.BackColor = System.Drawing.Color.Snow
        Me.CorrectTextBox.Location = New System.Drawing.Point(220, 83)
        Me.CorrectTextBox.Name = "txtCORRECT"
        Me.CorrectTextBox.Size = New System.Drawing.Size(48, 22)
        Me.CorrectTextBox.TabIndex = 21
        Me.CorrectTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CorrectLabel
        '
        Me.CorrectLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.CorrectLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CorrectLabel.ForeColor = System.Drawing.Color.Gray
        Me.CorrectLabel.Location = New System.Drawing.Point(217, 63)
        Me.CorrectLabel.Name = "lblCORRECT"
        Me.CorrectLabel.Size = New System.Drawing.Size(57, 18)
        Me.CorrectLabel.TabIndex = 20
        Me.CorrectLabel.Text = "Correct"
        Me.CorrectLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SetAnswerButton
        '
        Me.SetAnswerButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.SetAnswerButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetAnswerButton.Location = New System.Drawing.Point(149, 106)
        Me.SetAnswerButton.Name = "btnSETANS"
        Me.SetAnswerButton.Size = New System.Drawing.Size(48, 23)
        Me.SetAnswerButton.TabIndex = 19
        Me.SetAnswerButton.Text = "Set"
        Me.SetAnswerButton.UseVisualStyleBackColor = False
        '
        'AnswerTextBox
        '
        Me.AnswerTextBox.BackColor = System.Drawing.Color.Snow
        Me.AnswerTextBox.Location = New System.Drawing.Point(149, 83)
        Me.AnswerTextBox.Name = "txtANS"
        Me.AnswerTextBox.Size = New System.Drawing.Size(48, 22)
        Me.AnswerTextBox.TabIndex = 18
        Me.AnswerTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AnswerLabel
        '
        Me.AnswerLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.AnswerLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerLabel.ForeColor = System.Drawing.Color.Gray
        Me.AnswerLabel.Location = New System.Drawing.Point(146, 63)
        Me.AnswerLabel.Name = "Label5"
        Me.AnswerLabel.Size = New System.Drawing.Size(57, 18)
        Me.AnswerLabel.TabIndex = 17
        Me.AnswerLabel.Text = "Answer"
        Me.AnswerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TreatMultipleCheckBox
        '
        Me.TreatMultipleCheckBox.AutoSize = True
        Me.TreatMultipleCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TreatMultipleCheckBox.Location = New System.Drawing.Point(148, 39)
        Me.TreatMultipleCheckBox.Name = "chkMULTIPLE"
        Me.TreatMultipleCheckBox.Size = New System.Drawing.Size(179, 20)
        Me.TreatMultipleCheckBox.TabIndex = 16
        Me.TreatMultipleCheckBox.Text = "Treat Multiple As Wrong"
        Me.TreatMultipleCheckBox.UseVisualStyleBackColor = True
        Me.TreatMultipleCheckBox.Visible = False
        '
        'TreatBlankCheckBox
        '
        Me.TreatBlankCheckBox.AutoSize = True
        Me.TreatBlankCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TreatBlankCheckBox.Location = New System.Drawing.Point(148, 15)
        Me.TreatBlankCheckBox.Name = "chkBLANK"
        Me.TreatBlankCheckBox.Size = New System.Drawing.Size(164, 20)
        Me.TreatBlankCheckBox.TabIndex = 15
        Me.TreatBlankCheckBox.Text = "Treat Blank As Wrong"
        Me.TreatBlankCheckBox.UseVisualStyleBackColor = True
        Me.TreatBlankCheckBox.Visible = False
        '
        'ToQuestionComboBox
        '
        Me.ToQuestionComboBox.BackColor = System.Drawing.Color.Snow
        Me.ToQuestionComboBox.FormattingEnabled = True
        Me.ToQuestionComboBox.Location = New System.Drawing.Point(63, 96)
        Me.ToQuestionComboBox.Name = "cboQNTO"
        Me.ToQuestionComboBox.Size = New System.Drawing.Size(55, 24)
        Me.ToQuestionComboBox.TabIndex = 14
        '
        'FromQuestionComboBox
        '
        Me.FromQuestionComboBox.BackColor = System.Drawing.Color.Snow
        Me.FromQuestionComboBox.FormattingEnabled = True
        Me.FromQuestionComboBox.Location = New System.Drawing.Point(64, 62)
        Me.FromQuestionComboBox.Name = "cboQNFROM"
        Me.FromQuestionComboBox.Size = New System.Drawing.Size(55, 24)
        Me.FromQuestionComboBox.TabIndex = 13
        '
        'ToLabel
        '
        Me.ToLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ToLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToLabel.ForeColor = System.Drawing.Color.Gray
        Me.ToLabel.Location = New System.Drawing.Point(27, 98)
        Me.ToLabel.Name = "Label4"
        Me.ToLabel.Size = New System.Drawing.Size(34, 21)
        Me.ToLabel.TabIndex = 12
        Me.ToLabel.Text = "To :"
        '
        'FromLabel
        '
        Me.FromLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.FromLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FromLabel.ForeColor = System.Drawing.Color.Gray
        Me.FromLabel.Location = New System.Drawing.Point(12, 64)
        Me.FromLabel.Name = "Label3"
        Me.FromLabel.Size = New System.Drawing.Size(49, 21)
        Me.FromLabel.TabIndex = 11
        Me.FromLabel.Text = "From :"
        '
        'QuestionsLabel
        '
        Me.QuestionsLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.QuestionsLabel.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.QuestionsLabel.ForeColor = System.Drawing.Color.Gray
        Me.QuestionsLabel.Location = New System.Drawing.Point(32, 33)
        Me.QuestionsLabel.Name = "Label2"
        Me.QuestionsLabel.Size = New System.Drawing.Size(70, 21)
        Me.QuestionsLabel.TabIndex = 10
        Me.QuestionsLabel.Text = "Questions"
        '
        'SessionLabel
        '
        Me.SessionLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.SessionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SessionLabel.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionLabel.ForeColor = System.Drawing.Color.Gray
        Me.SessionLabel.Location = New System.Drawing.Point(75, 5)
        Me.SessionLabel.Name = "lblSESSION"
        Me.SessionLabel.Size = New System.Drawing.Size(349, 22)
        Me.SessionLabel.TabIndex = 39
        Me.SessionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SessionCaptionLabel
        '
        Me.SessionCaptionLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.SessionCaptionLabel.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionCaptionLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SessionCaptionLabel.Location = New System.Drawing.Point(7, 5)
        Me.SessionCaptionLabel.Name = "Label6"
        Me.SessionCaptionLabel.Size = New System.Drawing.Size(65, 22)
        Me.SessionCaptionLabel.TabIndex = 40
        Me.SessionCaptionLabel.Text = "Session :"
        Me.SessionCaptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Yellow
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Image = ImageResources.CLOSE_24x24_BMP_TORRERO8
        Me.CloseButton.Location = New System.Drawing.Point(520, 582)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(85, 30)
        Me.CloseButton.TabIndex = 38
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.Yellow
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Image = ImageResources.SAVE_24x24_BMP_TORRERO8
        Me.SaveButton.Location = New System.Drawing.Point(520, 523)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(85, 30)
        Me.SaveButton.TabIndex = 36
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'ScanButton
        '
        Me.ScanButton.BackColor = System.Drawing.Color.Yellow
        Me.ScanButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ScanButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ScanButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanButton.Image = ImageResources.SCAN_24x24_BMP_TORRERO8
        Me.ScanButton.Location = New System.Drawing.Point(520, 483)
        Me.ScanButton.Name = "btnSCAN"
        Me.ScanButton.Size = New System.Drawing.Size(85, 30)
        Me.ScanButton.TabIndex = 35
        Me.ScanButton.UseVisualStyleBackColor = False
        '
        'MaxScoreLabel
        '
        Me.MaxScoreLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MaxScoreLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MaxScoreLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxScoreLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Me.MaxScoreLabel.Location = New System.Drawing.Point(557, 4)
        Me.MaxScoreLabel.Name = "lblMAXSCORE"
        Me.MaxScoreLabel.Size = New System.Drawing.Size(49, 21)
        Me.MaxScoreLabel.TabIndex = 42
        Me.MaxScoreLabel.Text = "0"
        Me.MaxScoreLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MaxScoreCaptionLabel
        '
        Me.MaxScoreCaptionLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.MaxScoreCaptionLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxScoreCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.MaxScoreCaptionLabel.Location = New System.Drawing.Point(435, 7)
        Me.MaxScoreCaptionLabel.Name = "Label7"
        Me.MaxScoreCaptionLabel.Size = New System.Drawing.Size(120, 21)
        Me.MaxScoreCaptionLabel.TabIndex = 41
        Me.MaxScoreCaptionLabel.Text = "Maximum Score :"
        '
        'AnswerKeyForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(614, 619)
        Me.ControlBox = False
        Me.Controls.Add(Me.MaxScoreLabel)
        Me.Controls.Add(Me.MaxScoreCaptionLabel)
        Me.Controls.Add(Me.SessionCaptionLabel)
        Me.Controls.Add(Me.SessionLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.WeightageGroup)
        Me.Controls.Add(Me.AnswerKeyList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnsKeyTORRILIX"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Answer Key Setup"
        Me.WeightageGroup.ResumeLayout(False)
        Me.WeightageGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AnswerKeyList As System.Windows.Forms.ListView
    Friend WithEvents WeightageGroup As System.Windows.Forms.GroupBox
    Friend WithEvents QuestionsLabel As System.Windows.Forms.Label
    Friend WithEvents AnswerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AnswerLabel As System.Windows.Forms.Label
    Friend WithEvents TreatMultipleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TreatBlankCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ToQuestionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FromQuestionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ToLabel As System.Windows.Forms.Label
    Friend WithEvents FromLabel As System.Windows.Forms.Label
    Friend WithEvents SetCorrectButton As System.Windows.Forms.Button
    Friend WithEvents CorrectTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CorrectLabel As System.Windows.Forms.Label
    Friend WithEvents SetAnswerButton As System.Windows.Forms.Button
    Friend WithEvents SetBlankButton As System.Windows.Forms.Button
    Friend WithEvents BlankTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BlankLabel As System.Windows.Forms.Label
    Friend WithEvents SetMultipleButton As System.Windows.Forms.Button
    Friend WithEvents MultipleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MultipleLabel As System.Windows.Forms.Label
    Friend WithEvents SetWrongButton As System.Windows.Forms.Button
    Friend WithEvents WrongTextBox As System.Windows.Forms.TextBox
    Friend WithEvents WrongLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents QuestionHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents AnswerHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents CorrectHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents WrongHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents MultipleHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents BlankHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents SessionLabel As System.Windows.Forms.Label
    Friend WithEvents SessionCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents PassMarkTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PassMarkLabel As System.Windows.Forms.Label
    Friend WithEvents MaxScoreLabel As System.Windows.Forms.Label
    Friend WithEvents MaxScoreCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents ViewScanButton As System.Windows.Forms.Button
    Friend WithEvents CsvLineTextBox As System.Windows.Forms.TextBox
End Class
