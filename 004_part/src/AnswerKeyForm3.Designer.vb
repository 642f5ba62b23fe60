<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnswerKeyForm3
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
        Me.AnswerList = New System.Windows.Forms.ListView()
        Me.QuestionColumn = New System.Windows.Forms.ColumnHeader()
        Me.AnswerColumn = New System.Windows.Forms.ColumnHeader()
        Me.CorrectColumn = New System.Windows.Forms.ColumnHeader()
        Me.WrongColumn = New System.Windows.Forms.ColumnHeader()
        Me.MultipleColumn = New System.Windows.Forms.ColumnHeader()
        Me.BlankColumn = New System.Windows.Forms.ColumnHeader()
        Me.WeightageGroup = New System.Windows.Forms.GroupBox()
        Me.MaxScoreLabel = New System.Windows.Forms.Label()
        Me.SetBlankButton = New System.Windows.Forms.Button()
        Me.BlankBox = New System.Windows.Forms.TextBox()
        Me.BlankLabel = New System.Windows.Forms.Label()
        Me.SetMultipleButton = New System.Windows.Forms.Button()
        Me.MultipleBox = New System.Windows.Forms.TextBox()
        Me.MultipleLabel = New System.Windows.Forms.Label()
        Me.SetWrongButton = New System.Windows.Forms.Button()
        Me.WrongBox = New System.Windows.Forms.TextBox()
        Me.WrongLabel = New System.Windows.Forms.Label()
        Me.SetCorrectButton = New System.Windows.Forms.Button()
        Me.CorrectBox = New System.Windows.Forms.TextBox()
        Me.CorrectLabel = New System.Windows.Forms.Label()
        Me.SetAnswerButton = New System.Windows.Forms.Button()
        Me.AnswerBox = New System.Windows.Forms.TextBox()
        Me.AnswerLabel = New System.Windows.Forms.Label()
        Me.ToQuestionCombo = New System.Windows.Forms.ComboBox()
        Me.FromQuestionCombo = New System.Windows.Forms.ComboBox()
        Me.ToLabel = New System.Windows.Forms.Label()
        Me.FromLabel = New System.Windows.Forms.Label()
        Me.QuestionsLabel = New System.Windows.Forms.Label()
        Me.SessionLabel = New System.Windows.Forms.Label()
        Me.SessionCaptionLabel = New System.Windows.Forms.Label()
        Me.PaperNoLabel = New System.Windows.Forms.Label()
        Me.PaperCombo = New System.Windows.Forms.ComboBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.ScanButton = New System.Windows.Forms.Button()
        Me.WeightageGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'AnswerList
        '
        Me.AnswerList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.AnswerList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.QuestionColumn, Me.AnswerColumn, Me.CorrectColumn, Me.WrongColumn, Me.MultipleColumn, Me.BlankColumn})
        Me.AnswerList.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerList.FullRowSelect = True
        Me.AnswerList.GridLines = True
        Me.AnswerList.HideSelection = False
        Me.AnswerList.Location = New System.Drawing.Point(5, 35)
        Me.AnswerList.MultiSelect = False
        Me.AnswerList.Name = "lvwANSKEY"
        Me.AnswerList.Size = New System.Drawing.Size(602, 422)
        Me.AnswerList.TabIndex = 11
        Me.AnswerList.UseCompatibleStateImageBehavior = False
        Me.AnswerList.View = System.Windows.Forms.View.Details
        '
        'QuestionColumn
        '
        Me.QuestionColumn.Text = "Question"
        Me.QuestionColumn.Width = 80
        '
        'AnswerColumn
        '
        Me.AnswerColumn.Text = "Answer"
        Me.AnswerColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.AnswerColumn.Width = 100
        '
        'CorrectColumn
        '
        Me.CorrectColumn.Text = "Correct"
        Me.CorrectColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CorrectColumn.Width = 100
        '
        'WrongColumn
        '
        Me.WrongColumn.Text = "Wrong"
        Me.WrongColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.WrongColumn.Width = 100
        '
        'MultipleColumn
        '
        Me.MultipleColumn.Text = "Multiple"
        Me.MultipleColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MultipleColumn.Width = 100
        '
        'BlankColumn
        '
        Me.BlankColumn.Text = "Blank"
        Me.BlankColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.BlankColumn.Width = 100
        '
        'WeightageGroup
        '
        Me.WeightageGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.WeightageGroup.Controls.Add(Me.MaxScoreLabel)
        Me.WeightageGroup.Controls.Add(Me.SetBlankButton)
        Me.WeightageGroup.Controls.Add(Me.BlankBox)
        Me.WeightageGroup.Controls.Add(Me.BlankLabel)
        Me.WeightageGroup.Controls.Add(Me.SetMultipleButton)
        Me.WeightageGroup.Controls.Add(Me.MultipleBox)
        Me.WeightageGroup.Controls.Add(Me.MultipleLabel)
        Me.WeightageGroup.Controls.Add(Me.SetWrongButton)
        Me.WeightageGroup.Controls.Add(Me.WrongBox)
        Me.WeightageGroup.Controls.Add(Me.WrongLabel)
        Me.WeightageGroup.Controls.Add(Me.SetCorrectButton)
        Me.WeightageGroup.Controls.Add(Me.CorrectBox)
        Me.WeightageGroup.Controls.Add(Me.CorrectLabel)
        Me.WeightageGroup.Controls.Add(Me.SetAnswerButton)
        Me.WeightageGroup.Controls.Add(Me.AnswerBox)
        Me.WeightageGroup.Controls.Add(Me.AnswerLabel)
        Me.WeightageGroup.Controls.Add(Me.ToQuestionCombo)
        Me.WeightageGroup.Controls.Add(Me.FromQuestionCombo)
        Me.WeightageGroup.Controls.Add(Me.ToLabel)
        Me.WeightageGroup.Controls.Add(Me.FromLabel)
        Me.WeightageGroup.Controls.Add(Me.QuestionsLabel)
        Me.WeightageGroup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.WeightageGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.WeightageGroup.Location = New System.Drawing.Point(5, 463)
        Me.WeightageGroup.Name = "GroupBox1"
        Me.WeightageGroup.Size = New System.Drawing.Size(506, 117)
        Me.WeightageGroup.TabIndex = 12
        Me.WeightageGroup.TabStop = False
        Me.WeightageGroup.Text = "[ Weightage ]"
        '
        'MaxScoreLabel
        '
        Me.MaxScoreLabel.BackColor = System.Drawing.Color.Transparent
        Me.MaxScoreLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxScoreLabel.ForeColor = System.Drawing.Color.Teal
        Me.MaxScoreLabel.Location = New System.Drawing.Point(330, 11)
        Me.MaxScoreLabel.Name = "lblMAXSCORE"
        Me.MaxScoreLabel.Size = New System.Drawing.Size(154, 22)
        Me.MaxScoreLabel.TabIndex = 41
        Me.MaxScoreLabel.Text = "Maximum Score : 0"
        Me.MaxScoreLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SetBlankButton
        '
        Me.SetBlankButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.SetBlankButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetBlankButton.Location = New System.Drawing.Point(437, 78)
        Me.SetBlankButton.Name = "btnSETB"
        Me.SetBlankButton.Size = New System.Drawing.Size(48, 23)
        Me.SetBlankButton.TabIndex = 31
        Me.SetBlankButton.Text = "Set"
        Me.SetBlankButton.UseVisualStyleBackColor = False
        '
        'BlankBox
        '
        Me.BlankBox.BackColor = System.Drawing.Color.Snow
        Me.BlankBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BlankBox.Location = New System.Drawing.Point(437, 55)
        Me.BlankBox.Name = "txtBLANK"
        Me.BlankBox.Size = New System.Drawing.Size(48, 21)
        Me.BlankBox.TabIndex = 30
        Me.BlankBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BlankLabel
        '
        Me.BlankLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.BlankLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BlankLabel.ForeColor = System.Drawing.Color.Gray
        Me.BlankLabel.Location = New System.Drawing.Point(434, 35)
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
        Me.SetMultipleButton.Location = New System.Drawing.Point(364, 79)
        Me.SetMultipleButton.Name = "btnSETM"
        Me.SetMultipleButton.Size = New System.Drawing.Size(48, 23)
        Me.SetMultipleButton.TabIndex = 28
        Me.SetMultipleButton.Text = "Set"
        Me.SetMultipleButton.UseVisualStyleBackColor = False
        '
        'MultipleBox
        '
        Me.MultipleBox.BackColor = System.Drawing.Color.Snow
        Me.MultipleBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.MultipleBox.Location = New System.Drawing.Point(364, 56)
        Me.MultipleBox.Name = "txtMULTIPLE"
        Me.MultipleBox.Size = New System.Drawing.Size(48, 21)
        Me.MultipleBox.TabIndex = 27
        Me.MultipleBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MultipleLabel
        '
        Me.MultipleLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.MultipleLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MultipleLabel.ForeColor = System.Drawing.Color.Gray
        Me.MultipleLabel.Location = New System.Drawing.Point(361, 36)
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
        Me.SetWrongButton.Location = New System.Drawing.Point(291, 80)
        Me.SetWrongButton.Name = "btnSETW"
        Me.SetWrongButton.Size = New System.Drawing.Size(48, 23)
        Me.SetWrongButton.TabIndex = 25
        Me.SetWrongButton.Text = "Set"
        Me.SetWrongButton.UseVisualStyleBackColor = False
        '
        'WrongBox
        '
        Me.WrongBox.BackColor = System.Drawing.Color.Snow
        Me.WrongBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.WrongBox.Location = New System.Drawing.Point(291, 57)
        Me.WrongBox.Name = "txtWRONG"
        Me.WrongBox.Size = New System.Drawing.Size(48, 21)
        Me.WrongBox.TabIndex = 24
        Me.WrongBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'WrongLabel
        '
        Me.WrongLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.WrongLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WrongLabel.ForeColor = System.Drawing.Color.Gray
        Me.WrongLabel.Location = New System.Drawing.Point(288, 37)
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
        Me.SetCorrectButton.Location = New System.Drawing.Point(218, 80)
        Me.SetCorrectButton.Name = "btnSETC"
        Me.SetCorrectButton.Size = New System.Drawing.Size(48, 23)
        Me.SetCorrectButton.TabIndex = 22
        Me.SetCorrectButton.Text = "Set"
        Me.SetCorrectButton.UseVisualStyleBackColor = False
        '
        'CorrectBox
        '
        Me.CorrectBox.BackColor = System.Drawing.Color.Snow
        Me.CorrectBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.CorrectBox.Location = New System.Drawing.Point(218, 57)
        Me.CorrectBox.Name = "txtCORRECT"
        Me.CorrectBox.Size = New System.Drawing.Size(48, 21)
        Me.CorrectBox.TabIndex = 21
        Me.CorrectBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CorrectLabel
        '
        Me.CorrectLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.CorrectLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CorrectLabel.ForeColor = System.Drawing.Color.Gray
        Me.CorrectLabel.Location = New System.Drawing.Point(215, 37)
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
        Me.SetAnswerButton.Location = New System.Drawing.Point(147, 80)
        Me.SetAnswerButton.Name = "btnSETANS"
        Me.SetAnswerButton.Size = New System.Drawing.Size(48, 23)
        Me.SetAnswerButton.TabIndex = 19
        Me.SetAnswerButton.Text = "Set"
        Me.SetAnswerButton.UseVisualStyleBackColor = False
        '
        'AnswerBox
        '
        Me.AnswerBox.BackColor = System.Drawing.Color.Snow
        Me.AnswerBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.AnswerBox.Location = New System.Drawing.Point(147, 57)
        Me.AnswerBox.Name = "txtANS"
        Me.AnswerBox.Size = New System.Drawing.Size(48, 21)
        Me.AnswerBox.TabIndex = 18
        Me.AnswerBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AnswerLabel
        '
        Me.AnswerLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.AnswerLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerLabel.ForeColor = System.Drawing.Color.Gray
        Me.AnswerLabel.Location = New System.Drawing.Point(144, 37)
        Me.AnswerLabel.Name = "Label5"
        Me.AnswerLabel.Size = New System.Drawing.Size(57, 18)
        Me.AnswerLabel.TabIndex = 17
        Me.AnswerLabel.Text = "Answer"
        Me.AnswerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToQuestionCombo
        '
        Me.ToQuestionCombo.BackColor = System.Drawing.Color.Snow
        Me.ToQuestionCombo.FormattingEnabled = True
        Me.ToQuestionCombo.Location = New System.Drawing.Point(65, 79)
        Me.ToQuestionCombo.Name = "cboQNTO"
        Me.ToQuestionCombo.Size = New System.Drawing.Size(55, 23)
        Me.ToQuestionCombo.TabIndex = 14
        '
        'FromQuestionCombo
        '
        Me.FromQuestionCombo.BackColor = System.Drawing.Color.Snow
        Me.FromQuestionCombo.FormattingEnabled = True
        Me.FromQuestionCombo.Location = New System.Drawing.Point(65, 46)
        Me.FromQuestionCombo.Name = "cboQNFROM"
        Me.FromQuestionCombo.Size = New System.Drawing.Size(55, 23)
        Me.FromQuestionCombo.TabIndex = 13
        '
        'ToLabel
        '
        Me.ToLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ToLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToLabel.ForeColor = System.Drawing.Color.Gray
        Me.ToLabel.Location = New System.Drawing.Point(29, 81)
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
        Me.FromLabel.Location = New System.Drawing.Point(13, 48)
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
        Me.QuestionsLabel.Location = New System.Drawing.Point(31, 20)
        Me.QuestionsLabel.Name = "Label2"
        Me.QuestionsLabel.Size = New System.Drawing.Size(70, 21)
        Me.QuestionsLabel.TabIndex = 10
        Me.QuestionsLabel.Text = "Questions"
        '
        'SessionLabel
        '
        Me.SessionLabel.BackColor = System.Drawing.Color.Ivory
        Me.SessionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SessionLabel.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionLabel.ForeColor = System.Drawing.Color.Gray
        Me.SessionLabel.Location = New System.Drawing.Point(73, 5)
        Me.SessionLabel.Name = "lblSESSION"
        Me.SessionLabel.Size = New System.Drawing.Size(337, 22)
        Me.SessionLabel.TabIndex = 39
        Me.SessionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SessionCaptionLabel
        '
        Me.SessionCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.SessionCaptionLabel.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionCaptionLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SessionCaptionLabel.Location = New System.Drawing.Point(6, 6)
        Me.SessionCaptionLabel.Name = "Label6"
        Me.SessionCaptionLabel.Size = New System.Drawing.Size(65, 22)
        Me.SessionCaptionLabel.TabIndex = 40
        Me.SessionCaptionLabel.Text = "Session :"
        Me.SessionCaptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PaperNoLabel
        '
        Me.PaperNoLabel.BackColor = System.Drawing.Color.Transparent
        Me.PaperNoLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PaperNoLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PaperNoLabel.Location = New System.Drawing.Point(423, 6)
        Me.PaperNoLabel.Name = "Label1"
        Me.PaperNoLabel.Size = New System.Drawing.Size(81, 22)
        Me.PaperNoLabel.TabIndex = 41
        Me.PaperNoLabel.Text = "Paper No. :"
        Me.PaperNoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PaperCombo
        '
        Me.PaperCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PaperCombo.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PaperCombo.FormattingEnabled = True
        Me.PaperCombo.Items.AddRange(New Object() {"Paper 1", "Paper 2", "Others"})
        Me.PaperCombo.Location = New System.Drawing.Point(511, 6)
        Me.PaperCombo.Name = "cboPAPER"
        Me.PaperCombo.Size = New System.Drawing.Size(95, 24)
        Me.PaperCombo.TabIndex = 42
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Image = Global.ImageResources.insert35
        Me.CloseButton.Location = New System.Drawing.Point(520, 547)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(85, 31)
        Me.CloseButton.TabIndex = 38
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Image = Global.ImageResources.Save2
        Me.SaveButton.Location = New System.Drawing.Point(520, 510)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(85, 30)
        Me.SaveButton.TabIndex = 36
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'ScanButton
        '
        Me.ScanButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ScanButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ScanButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanButton.Image = Global.ImageResources.Search
        Me.ScanButton.Location = New System.Drawing.Point(520, 472)
        Me.ScanButton.Name = "btnSCAN"
        Me.ScanButton.Size = New System.Drawing.Size(85, 31)
        Me.ScanButton.TabIndex = 35
        Me.ScanButton.UseVisualStyleBackColor = False
        '
        'AnswerKeyForm3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(612, 585)
        Me.ControlBox = False
        Me.Controls.Add(Me.PaperCombo)
        Me.Controls.Add(Me.PaperNoLabel)
        Me.Controls.Add(Me.SessionCaptionLabel)
        Me.Controls.Add(Me.SessionLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.WeightageGroup)
        Me.Controls.Add(Me.AnswerList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnsKey"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Answer Key Setup"
        Me.WeightageGroup.ResumeLayout(False)
        Me.WeightageGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AnswerList As System.Windows.Forms.ListView
    Friend WithEvents WeightageGroup As System.Windows.Forms.GroupBox
    Friend WithEvents QuestionsLabel As System.Windows.Forms.Label
    Friend WithEvents AnswerBox As System.Windows.Forms.TextBox
    Friend WithEvents AnswerLabel As System.Windows.Forms.Label
    Friend WithEvents ToQuestionCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FromQuestionCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ToLabel As System.Windows.Forms.Label
    Friend WithEvents FromLabel As System.Windows.Forms.Label
    Friend WithEvents SetAnswerButton As System.Windows.Forms.Button
    Friend WithEvents CorrectBox As System.Windows.Forms.TextBox
    Friend WithEvents CorrectLabel As System.Windows.Forms.Label
    Friend WithEvents SetCorrectButton As System.Windows.Forms.Button
    Friend WithEvents SetBlankButton As System.Windows.Forms.Button
    Friend WithEvents BlankBox As System.Windows.Forms.TextBox
    Friend WithEvents BlankLabel As System.Windows.Forms.Label
    Friend WithEvents SetMultipleButton As System.Windows.Forms.Button
    Friend WithEvents MultipleBox As System.Windows.Forms.TextBox
    Friend WithEvents MultipleLabel As System.Windows.Forms.Label
    Friend WithEvents SetWrongButton As System.Windows.Forms.Button
    Friend WithEvents WrongBox As System.Windows.Forms.TextBox
    Friend WithEvents WrongLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents QuestionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents AnswerColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents CorrectColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents WrongColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents MultipleColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents BlankColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SessionLabel As System.Windows.Forms.Label
    Friend WithEvents SessionCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents MaxScoreLabel As System.Windows.Forms.Label
    Friend WithEvents PaperNoLabel As System.Windows.Forms.Label
    Friend WithEvents PaperCombo As System.Windows.Forms.ComboBox
End Class
