<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnswerKeySchemeForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ScanButton = New System.Windows.Forms.Button
        Me.SaveButton = New System.Windows.Forms.Button
        Me.SessionLabel = New System.Windows.Forms.Label
        Me.AnswerListView = New System.Windows.Forms.ListView
        Me.QuestionColumn = New System.Windows.Forms.ColumnHeader
        Me.AnswerColumn = New System.Windows.Forms.ColumnHeader
        Me.CorrectColumn = New System.Windows.Forms.ColumnHeader
        Me.WrongColumn = New System.Windows.Forms.ColumnHeader
        Me.MultipleColumn = New System.Windows.Forms.ColumnHeader
        Me.BlankColumn = New System.Windows.Forms.ColumnHeader
        Me.SectionColumn = New System.Windows.Forms.ColumnHeader
        Me.WeightageGroup = New System.Windows.Forms.GroupBox
        Me.SectionComboBox = New System.Windows.Forms.ComboBox
        Me.SectionLabel = New System.Windows.Forms.Label
        Me.SectionButton = New System.Windows.Forms.Button
        Me.AnswerLabel = New System.Windows.Forms.Label
        Me.SetAnswerButton = New System.Windows.Forms.Button
        Me.AnswerTextBox = New System.Windows.Forms.TextBox
        Me.BlankLabel = New System.Windows.Forms.Label
        Me.MultipleLabel = New System.Windows.Forms.Label
        Me.WrongLabel = New System.Windows.Forms.Label
        Me.CorrectLabel = New System.Windows.Forms.Label
        Me.AllowMultipleCheckBox = New System.Windows.Forms.CheckBox
        Me.BasePercentageLabel = New System.Windows.Forms.Label
        Me.SetBlankButton = New System.Windows.Forms.Button
        Me.SetMultipleButton = New System.Windows.Forms.Button
        Me.SetWrongButton = New System.Windows.Forms.Button
        Me.SetCorrectButton = New System.Windows.Forms.Button
        Me.BlankScoreTextBox = New System.Windows.Forms.TextBox
        Me.MultipleScoreTextBox = New System.Windows.Forms.TextBox
        Me.WrongScoreTextBox = New System.Windows.Forms.TextBox
        Me.ToQuestionLabel = New System.Windows.Forms.Label
        Me.CorrectScoreTextBox = New System.Windows.Forms.TextBox
        Me.ToQuestionComboBox = New System.Windows.Forms.ComboBox
        Me.FromQuestionLabel = New System.Windows.Forms.Label
        Me.FromQuestionComboBox = New System.Windows.Forms.ComboBox
        Me.TreatBlankAsWrongCheckBox = New System.Windows.Forms.CheckBox
        Me.TreatMultipleAsWrongCheckBox = New System.Windows.Forms.CheckBox
        Me.BasePercentTextBox = New System.Windows.Forms.TextBox
        Me.ToolTipHelper = New System.Windows.Forms.ToolTip(Me.components)
        Me.SessionInfoLabel = New System.Windows.Forms.Label
        Me.PaperLabel = New System.Windows.Forms.Label
        Me.SchemeTextBox = New System.Windows.Forms.TextBox
        Me.SchemeGroup = New System.Windows.Forms.GroupBox
        Me.Paper3RadioButton = New System.Windows.Forms.RadioButton
        Me.Paper2RadioButton = New System.Windows.Forms.RadioButton
        Me.WeightageGroup.SuspendLayout()
        Me.SchemeGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.Image = ImageResources.btnClose32x32
        Me.CloseButton.Location = New System.Drawing.Point(672, 679)
        Me.CloseButton.Name = "cmdBTNClose2"
        Me.CloseButton.Size = New System.Drawing.Size(89, 75)
        Me.CloseButton.TabIndex = 16
        Me.CloseButton.Text = "&Close"
        Me.CloseButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CloseButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ScanButton
        '
        Me.ScanButton.FlatAppearance.BorderSize = 5
        Me.ScanButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanButton.Image = ImageResources.btnScan
        Me.ScanButton.Location = New System.Drawing.Point(672, 520)
        Me.ScanButton.Name = "cmdBTNScan0"
        Me.ScanButton.Size = New System.Drawing.Size(89, 75)
        Me.ScanButton.TabIndex = 14
        Me.ScanButton.Text = "S&can"
        Me.ScanButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ScanButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ScanButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.Image = ImageResources.btnSave
        Me.SaveButton.Location = New System.Drawing.Point(672, 599)
        Me.SaveButton.Name = "cmdBTNSave1"
        Me.SaveButton.Size = New System.Drawing.Size(89, 75)
        Me.SaveButton.TabIndex = 15
        Me.SaveButton.Text = "&Save"
        Me.SaveButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SaveButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'SessionLabel
        '
        Me.SessionLabel.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionLabel.ForeColor = System.Drawing.Color.Teal
        Me.SessionLabel.Location = New System.Drawing.Point(11, 10)
        Me.SessionLabel.Name = "lbl"
        Me.SessionLabel.Size = New System.Drawing.Size(102, 18)
        Me.SessionLabel.TabIndex = 28
        Me.SessionLabel.Text = "Session:"
        Me.SessionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTipHelper.SetToolTip(Me.SessionLabel, "Subject ")
        '
        'AnswerListView
        '
        Me.AnswerListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.QuestionColumn, Me.AnswerColumn, Me.CorrectColumn, Me.WrongColumn, Me.MultipleColumn, Me.BlankColumn, Me.SectionColumn})
        Me.AnswerListView.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerListView.FullRowSelect = True
        Me.AnswerListView.GridLines = True
        Me.AnswerListView.HideSelection = False
        Me.AnswerListView.Location = New System.Drawing.Point(12, 41)
        Me.AnswerListView.MultiSelect = False
        Me.AnswerListView.Name = "lvwAnsKey"
        Me.AnswerListView.Size = New System.Drawing.Size(748, 385)
        Me.AnswerListView.TabIndex = 0
        Me.AnswerListView.UseCompatibleStateImageBehavior = False
        Me.AnswerListView.View = System.Windows.Forms.View.Details
        '
        'QuestionColumn
        '
        Me.QuestionColumn.Text = "Question"
        Me.QuestionColumn.Width = 85
        '
        'AnswerColumn
        '
        Me.AnswerColumn.Text = "Answer"
        Me.AnswerColumn.Width = 70
        '
        'CorrectColumn
        '
        Me.CorrectColumn.Text = "Correct"
        Me.CorrectColumn.Width = 120
        '
        'WrongColumn
        '
        Me.WrongColumn.Text = "Wrong"
        Me.WrongColumn.Width = 120
        '
        'MultipleColumn
        '
        Me.MultipleColumn.Text = "Multiple"
        Me.MultipleColumn.Width = 120
        '
        'BlankColumn
        '
        Me.BlankColumn.Text = "Blank"
        Me.BlankColumn.Width = 120
        '
        'SectionColumn
        '
        Me.SectionColumn.Text = "Section"
        Me.SectionColumn.Width = 120
        '
        'WeightageGroup
        '
        Me.WeightageGroup.Controls.Add(Me.SectionComboBox)
        Me.WeightageGroup.Controls.Add(Me.SectionLabel)
        Me.WeightageGroup.Controls.Add(Me.SectionButton)
        Me.WeightageGroup.Controls.Add(Me.AnswerLabel)
        Me.WeightageGroup.Controls.Add(Me.SetAnswerButton)
        Me.WeightageGroup.Controls.Add(Me.AnswerTextBox)
        Me.WeightageGroup.Controls.Add(Me.BlankLabel)
        Me.WeightageGroup.Controls.Add(Me.MultipleLabel)
        Me.WeightageGroup.Controls.Add(Me.WrongLabel)
        Me.WeightageGroup.Controls.Add(Me.CorrectLabel)
        Me.WeightageGroup.Controls.Add(Me.AllowMultipleCheckBox)
        Me.WeightageGroup.Controls.Add(Me.BasePercentageLabel)
        Me.WeightageGroup.Controls.Add(Me.SetBlankButton)
        Me.WeightageGroup.Controls.Add(Me.SetMultipleButton)
        Me.WeightageGroup.Controls.Add(Me.SetWrongButton)
        Me.WeightageGroup.Controls.Add(Me.SetCorrectButton)
        Me.WeightageGroup.Controls.Add(Me.BlankScoreTextBox)
        Me.WeightageGroup.Controls.Add(Me.MultipleScoreTextBox)
        Me.WeightageGroup.Controls.Add(Me.WrongScoreTextBox)
        Me.WeightageGroup.Controls.Add(Me.ToQuestionLabel)
        Me.WeightageGroup.Controls.Add(Me.CorrectScoreTextBox)
        Me.WeightageGroup.Controls.Add(Me.ToQuestionComboBox)
        Me.WeightageGroup.Controls.Add(Me.FromQuestionLabel)
        Me.WeightageGroup.Controls.Add(Me.FromQuestionComboBox)
        Me.WeightageGroup.Controls.Add(Me.TreatBlankAsWrongCheckBox)
        Me.WeightageGroup.Controls.Add(Me.TreatMultipleAsWrongCheckBox)
        Me.WeightageGroup.Controls.Add(Me.BasePercentTextBox)
        Me.WeightageGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WeightageGroup.Location = New System.Drawing.Point(12, 515)
        Me.WeightageGroup.Name = "fraWeightage"
        Me.WeightageGroup.Size = New System.Drawing.Size(652, 239)
        Me.WeightageGroup.TabIndex = 17
        Me.WeightageGroup.TabStop = False
        Me.WeightageGroup.Text = "[ Weightage ]"
        '
        'SectionComboBox
        '
        Me.SectionComboBox.FormattingEnabled = True
        Me.SectionComboBox.Location = New System.Drawing.Point(180, 158)
        Me.SectionComboBox.Name = "cboSect"
        Me.SectionComboBox.Size = New System.Drawing.Size(72, 26)
        Me.SectionComboBox.TabIndex = 35
        '
        'SectionLabel
        '
        Me.SectionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SectionLabel.Location = New System.Drawing.Point(179, 127)
        Me.SectionLabel.Name = "lblSection"
        Me.SectionLabel.Size = New System.Drawing.Size(75, 25)
        Me.SectionLabel.TabIndex = 34
        Me.SectionLabel.Text = "Section"
        Me.SectionLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SectionButton
        '
        Me.SectionButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SectionButton.Location = New System.Drawing.Point(188, 192)
        Me.SectionButton.Name = "btnSection"
        Me.SectionButton.Size = New System.Drawing.Size(55, 28)
        Me.SectionButton.TabIndex = 33
        Me.SectionButton.Text = "Set"
        Me.ToolTipHelper.SetToolTip(Me.SectionButton, "Click Set will replace the answer for the selected/range of questions")
        Me.SectionButton.UseVisualStyleBackColor = True
        '
        'AnswerLabel
        '
        Me.AnswerLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerLabel.Location = New System.Drawing.Point(106, 126)
        Me.AnswerLabel.Name = "lblScoreName"
        Me.AnswerLabel.Size = New System.Drawing.Size(75, 25)
        Me.AnswerLabel.TabIndex = 24
        Me.AnswerLabel.Text = "Answer"
        Me.AnswerLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.AnswerLabel.Visible = False
        '
        'SetAnswerButton
        '
        Me.SetAnswerButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetAnswerButton.Location = New System.Drawing.Point(116, 192)
        Me.SetAnswerButton.Name = "cmdSETAnswer"
        Me.SetAnswerButton.Size = New System.Drawing.Size(55, 28)
        Me.SetAnswerButton.TabIndex = 6
        Me.SetAnswerButton.Text = "Set"
        Me.ToolTipHelper.SetToolTip(Me.SetAnswerButton, "Click Set will replace the answer for the selected/range of questions")
        Me.SetAnswerButton.UseVisualStyleBackColor = True
        Me.SetAnswerButton.Visible = False
        '
        'AnswerTextBox
        '
        Me.AnswerTextBox.Location = New System.Drawing.Point(114, 159)
        Me.AnswerTextBox.MaxLength = 5
        Me.AnswerTextBox.Name = "txtScoreAnswer"
        Me.AnswerTextBox.Size = New System.Drawing.Size(58, 24)
        Me.AnswerTextBox.TabIndex = 5
        Me.ToolTipHelper.SetToolTip(Me.AnswerTextBox, "Current Answer")
        Me.AnswerTextBox.Visible = False
        '
        'BlankLabel
        '
        Me.BlankLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BlankLabel.Location = New System.Drawing.Point(560, 126)
        Me.BlankLabel.Name = "lblScoreName3"
        Me.BlankLabel.Size = New System.Drawing.Size(63, 25)
        Me.BlankLabel.TabIndex = 20
        Me.BlankLabel.Text = "Blank"
        Me.BlankLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MultipleLabel
        '
        Me.MultipleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MultipleLabel.Location = New System.Drawing.Point(465, 126)
        Me.MultipleLabel.Name = "lblScoreName2"
        Me.MultipleLabel.Size = New System.Drawing.Size(73, 25)
        Me.MultipleLabel.TabIndex = 21
        Me.MultipleLabel.Text = "Multiple"
        Me.MultipleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'WrongLabel
        '
        Me.WrongLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WrongLabel.Location = New System.Drawing.Point(370, 126)
        Me.WrongLabel.Name = "lblScoreName1"
        Me.WrongLabel.Size = New System.Drawing.Size(76, 25)
        Me.WrongLabel.TabIndex = 22
        Me.WrongLabel.Text = "Wrong"
        Me.WrongLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CorrectLabel
        '
        Me.CorrectLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CorrectLabel.Location = New System.Drawing.Point(275, 126)
        Me.CorrectLabel.Name = "lblScoreName0"
        Me.CorrectLabel.Size = New System.Drawing.Size(75, 25)
        Me.CorrectLabel.TabIndex = 23
        Me.CorrectLabel.Text = "Correct"
        Me.CorrectLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'AllowMultipleCheckBox
        '
        Me.AllowMultipleCheckBox.AutoSize = True
        Me.AllowMultipleCheckBox.Location = New System.Drawing.Point(180, 97)
        Me.AllowMultipleCheckBox.Name = "chkAllowMultiple"
        Me.AllowMultipleCheckBox.Size = New System.Drawing.Size(154, 22)
        Me.AllowMultipleCheckBox.TabIndex = 27
        Me.AllowMultipleCheckBox.Text = "Allow Multiple Input"
        Me.AllowMultipleCheckBox.UseVisualStyleBackColor = True
        Me.AllowMultipleCheckBox.Visible = False
        '
        'BasePercentageLabel
        '
        Me.BasePercentageLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BasePercentageLabel.Location = New System.Drawing.Point(551, 20)
        Me.BasePercentageLabel.Name = "lblScoreName4"
        Me.BasePercentageLabel.Size = New System.Drawing.Size(94, 42)
        Me.BasePercentageLabel.TabIndex = 31
        Me.BasePercentageLabel.Text = "Base Percentage"
        Me.BasePercentageLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BasePercentageLabel.Visible = False
        '
        'SetBlankButton
        '
        Me.SetBlankButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetBlankButton.Location = New System.Drawing.Point(565, 191)
        Me.SetBlankButton.Name = "cmdSETBlank3"
        Me.SetBlankButton.Size = New System.Drawing.Size(55, 28)
        Me.SetBlankButton.TabIndex = 14
        Me.SetBlankButton.Text = "Set"
        Me.ToolTipHelper.SetToolTip(Me.SetBlankButton, "Set Mark For Empty Answer Button")
        Me.SetBlankButton.UseVisualStyleBackColor = True
        '
        'SetMultipleButton
        '
        Me.SetMultipleButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetMultipleButton.Location = New System.Drawing.Point(473, 191)
        Me.SetMultipleButton.Name = "cmdSETMulti2"
        Me.SetMultipleButton.Size = New System.Drawing.Size(55, 28)
        Me.SetMultipleButton.TabIndex = 12
        Me.SetMultipleButton.Text = "Set"
        Me.ToolTipHelper.SetToolTip(Me.SetMultipleButton, "Set Mark for Multiple Answer Button")
        Me.SetMultipleButton.UseVisualStyleBackColor = True
        '
        'SetWrongButton
        '
        Me.SetWrongButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetWrongButton.Location = New System.Drawing.Point(379, 191)
        Me.SetWrongButton.Name = "cmdSETWrong1"
        Me.SetWrongButton.Size = New System.Drawing.Size(55, 28)
        Me.SetWrongButton.TabIndex = 10
        Me.SetWrongButton.Text = "Set"
        Me.ToolTipHelper.SetToolTip(Me.SetWrongButton, "Set Mark For Wrong Answer Button")
        Me.SetWrongButton.UseVisualStyleBackColor = True
        '
        'SetCorrectButton
        '
        Me.SetCorrectButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetCorrectButton.Location = New System.Drawing.Point(286, 191)
        Me.SetCorrectButton.Name = "cmdSETCorrect0"
        Me.SetCorrectButton.Size = New System.Drawing.Size(55, 28)
        Me.SetCorrectButton.TabIndex = 8
        Me.SetCorrectButton.Text = "Set"
        Me.ToolTipHelper.SetToolTip(Me.SetCorrectButton, "Set Mark  for Correct Answer Button")
        Me.SetCorrectButton.UseVisualStyleBackColor = True
        '
        'BlankScoreTextBox
        '
        Me.BlankScoreTextBox.Location = New System.Drawing.Point(564, 159)
        Me.BlankScoreTextBox.Name = "txtScoreBlank3"
        Me.BlankScoreTextBox.Size = New System.Drawing.Size(58, 24)
        Me.BlankScoreTextBox.TabIndex = 13
        Me.ToolTipHelper.SetToolTip(Me.BlankScoreTextBox, "Mark given for Empty Answer")
        '
        'MultipleScoreTextBox
        '
        Me.MultipleScoreTextBox.Location = New System.Drawing.Point(471, 159)
        Me.MultipleScoreTextBox.Name = "txtScoreMulti2"
        Me.MultipleScoreTextBox.Size = New System.Drawing.Size(58, 24)
        Me.MultipleScoreTextBox.TabIndex = 11
        Me.ToolTipHelper.SetToolTip(Me.MultipleScoreTextBox, "Mark given for Multiple Answer Shaded")
        '
        'WrongScoreTextBox
        '
        Me.WrongScoreTextBox.Location = New System.Drawing.Point(377, 159)
        Me.WrongScoreTextBox.Name = "txtScoreWrong1"
        Me.WrongScoreTextBox.Size = New System.Drawing.Size(58, 24)
        Me.WrongScoreTextBox.TabIndex = 9
        Me.ToolTipHelper.SetToolTip(Me.WrongScoreTextBox, "Mark given for Wrong Answer")
        '
        'ToQuestionLabel
        '
        Me.ToQuestionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToQuestionLabel.Location = New System.Drawing.Point(5, 112)
        Me.ToQuestionLabel.Name = "lblQNTo"
        Me.ToQuestionLabel.Size = New System.Drawing.Size(118, 18)
        Me.ToQuestionLabel.TabIndex = 18
        Me.ToQuestionLabel.Text = "To Question"
        Me.ToQuestionLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CorrectScoreTextBox
        '
        Me.CorrectScoreTextBox.Location = New System.Drawing.Point(284, 159)
        Me.CorrectScoreTextBox.Name = "txtScoreCorrect0"
        Me.CorrectScoreTextBox.Size = New System.Drawing.Size(58, 24)
        Me.CorrectScoreTextBox.TabIndex = 7
        Me.ToolTipHelper.SetToolTip(Me.CorrectScoreTextBox, "Mark given for Correct Answer")
        '
        'ToQuestionComboBox
        '
        Me.ToQuestionComboBox.FormattingEnabled = True
        Me.ToQuestionComboBox.Location = New System.Drawing.Point(27, 136)
        Me.ToQuestionComboBox.Name = "cboQNTo"
        Me.ToQuestionComboBox.Size = New System.Drawing.Size(73, 26)
        Me.ToQuestionComboBox.TabIndex = 4
        '
        'FromQuestionLabel
        '
        Me.FromQuestionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FromQuestionLabel.Location = New System.Drawing.Point(5, 42)
        Me.FromQuestionLabel.Name = "lblQNFrom"
        Me.FromQuestionLabel.Size = New System.Drawing.Size(135, 18)
        Me.FromQuestionLabel.TabIndex = 19
        Me.FromQuestionLabel.Text = "From Question "
        Me.FromQuestionLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'FromQuestionComboBox
        '
        Me.FromQuestionComboBox.FormattingEnabled = True
        Me.FromQuestionComboBox.Location = New System.Drawing.Point(27, 65)
        Me.FromQuestionComboBox.Name = "cboQNFrom"
        Me.FromQuestionComboBox.Size = New System.Drawing.Size(73, 26)
        Me.FromQuestionComboBox.TabIndex = 3
        '
        'TreatBlankAsWrongCheckBox
        '
        Me.TreatBlankAsWrongCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreatBlankAsWrongCheckBox.Location = New System.Drawing.Point(180, 16)
        Me.TreatBlankAsWrongCheckBox.Name = "chkBlank"
        Me.TreatBlankAsWrongCheckBox.Size = New System.Drawing.Size(232, 34)
        Me.TreatBlankAsWrongCheckBox.TabIndex = 1
        Me.TreatBlankAsWrongCheckBox.Text = "Treat Blank as Wrong "
        Me.TreatBlankAsWrongCheckBox.UseVisualStyleBackColor = True
        '
        'TreatMultipleAsWrongCheckBox
        '
        Me.TreatMultipleAsWrongCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreatMultipleAsWrongCheckBox.Location = New System.Drawing.Point(180, 57)
        Me.TreatMultipleAsWrongCheckBox.Name = "chkMultiple"
        Me.TreatMultipleAsWrongCheckBox.Size = New System.Drawing.Size(258, 30)
        Me.TreatMultipleAsWrongCheckBox.TabIndex = 2
        Me.TreatMultipleAsWrongCheckBox.Text = "Treat Multiple as Wrong "
        Me.TreatMultipleAsWrongCheckBox.UseVisualStyleBackColor = True
        '
        'BasePercentTextBox
        '
        Me.BasePercentTextBox.BackColor = System.Drawing.SystemColors.Info
        Me.BasePercentTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BasePercentTextBox.Location = New System.Drawing.Point(571, 72)
        Me.BasePercentTextBox.Name = "txtBasePercent"
        Me.BasePercentTextBox.Size = New System.Drawing.Size(58, 24)
        Me.BasePercentTextBox.TabIndex = 13
        Me.BasePercentTextBox.Text = "100"
        Me.BasePercentTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTipHelper.SetToolTip(Me.BasePercentTextBox, "Adjustable Base Percentage")
        Me.BasePercentTextBox.Visible = False
        '
        'SessionInfoLabel
        '
        Me.SessionInfoLabel.BackColor = System.Drawing.Color.Lavender
        Me.SessionInfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SessionInfoLabel.Enabled = False
        Me.SessionInfoLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionInfoLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SessionInfoLabel.Location = New System.Drawing.Point(113, 6)
        Me.SessionInfoLabel.Name = "lblSession"
        Me.SessionInfoLabel.Size = New System.Drawing.Size(468, 25)
        Me.SessionInfoLabel.TabIndex = 18
        Me.SessionInfoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PaperLabel
        '
        Me.PaperLabel.BackColor = System.Drawing.Color.Transparent
        Me.PaperLabel.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PaperLabel.ForeColor = System.Drawing.Color.Teal
        Me.PaperLabel.Location = New System.Drawing.Point(590, 6)
        Me.PaperLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PaperLabel.Name = "lblMAXSCORE"
        Me.PaperLabel.Size = New System.Drawing.Size(77, 26)
        Me.PaperLabel.TabIndex = 45
        Me.PaperLabel.Text = "Paper:"
        Me.PaperLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SchemeTextBox
        '
        Me.SchemeTextBox.BackColor = System.Drawing.SystemColors.Info
        Me.SchemeTextBox.Enabled = False
        Me.SchemeTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SchemeTextBox.Location = New System.Drawing.Point(685, 7)
        Me.SchemeTextBox.Margin = New System.Windows.Forms.Padding(1)
        Me.SchemeTextBox.MaxLength = 10
        Me.SchemeTextBox.Name = "lblScheme"
        Me.SchemeTextBox.Size = New System.Drawing.Size(75, 23)
        Me.SchemeTextBox.TabIndex = 19
        Me.SchemeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SchemeGroup
        '
        Me.SchemeGroup.Controls.Add(Me.Paper3RadioButton)
        Me.SchemeGroup.Controls.Add(Me.Paper2RadioButton)
        Me.SchemeGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SchemeGroup.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.SchemeGroup.Location = New System.Drawing.Point(12, 434)
        Me.SchemeGroup.Name = "GroupBox1"
        Me.SchemeGroup.Size = New System.Drawing.Size(749, 65)
        Me.SchemeGroup.TabIndex = 46
        Me.SchemeGroup.TabStop = False
        Me.SchemeGroup.Text = "[Scheme]"
        '
        'Paper3RadioButton
        '
        Me.Paper3RadioButton.AutoSize = True
        Me.Paper3RadioButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Paper3RadioButton.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Paper3RadioButton.Location = New System.Drawing.Point(188, 28)
        Me.Paper3RadioButton.Name = "rdbPaper3"
        Me.Paper3RadioButton.Size = New System.Drawing.Size(79, 21)
        Me.Paper3RadioButton.TabIndex = 1
        Me.Paper3RadioButton.TabStop = True
        Me.Paper3RadioButton.Text = "Paper 3"
        Me.Paper3RadioButton.UseVisualStyleBackColor = True
        '
        'Paper2RadioButton
        '
        Me.Paper2RadioButton.AutoSize = True
        Me.Paper2RadioButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Paper2RadioButton.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Paper2RadioButton.Location = New System.Drawing.Point(28, 28)
        Me.Paper2RadioButton.Name = "rdbPaper2"
        Me.Paper2RadioButton.Size = New System.Drawing.Size(79, 21)
        Me.Paper2RadioButton.TabIndex = 0
        Me.Paper2RadioButton.TabStop = True
        Me.Paper2RadioButton.Text = "Paper 2"
        Me.Paper2RadioButton.UseVisualStyleBackColor = True
        '
        'AnswerKeySchemeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 779)
        Me.Controls.Add(Me.SchemeGroup)
        Me.Controls.Add(Me.SchemeTextBox)
        Me.Controls.Add(Me.PaperLabel)
        Me.Controls.Add(Me.SessionInfoLabel)
        Me.Controls.Add(Me.WeightageGroup)
        Me.Controls.Add(Me.AnswerListView)
        Me.Controls.Add(Me.SessionLabel)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScanAnsKeyScheme"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.WeightageGroup.ResumeLayout(False)
        Me.WeightageGroup.PerformLayout()
        Me.SchemeGroup.ResumeLayout(False)
        Me.SchemeGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents SessionLabel As System.Windows.Forms.Label
    Friend WithEvents AnswerListView As System.Windows.Forms.ListView
    Friend WithEvents WeightageGroup As System.Windows.Forms.GroupBox
    Friend WithEvents QuestionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents AnswerColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents CorrectColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents WrongColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents MultipleColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents BlankColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents FromQuestionLabel As System.Windows.Forms.Label
    Friend WithEvents FromQuestionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TreatBlankAsWrongCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TreatMultipleAsWrongCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BlankScoreTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MultipleScoreTextBox As System.Windows.Forms.TextBox
    Friend WithEvents WrongScoreTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ToQuestionLabel As System.Windows.Forms.Label
    Friend WithEvents CorrectScoreTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ToQuestionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTipHelper As System.Windows.Forms.ToolTip
    Friend WithEvents SetBlankButton As System.Windows.Forms.Button
    Friend WithEvents SetMultipleButton As System.Windows.Forms.Button
    Friend WithEvents SetWrongButton As System.Windows.Forms.Button
    Friend WithEvents SetCorrectButton As System.Windows.Forms.Button
    Friend WithEvents BlankLabel As System.Windows.Forms.Label
    Friend WithEvents MultipleLabel As System.Windows.Forms.Label
    Friend WithEvents WrongLabel As System.Windows.Forms.Label
    Friend WithEvents CorrectLabel As System.Windows.Forms.Label
    Friend WithEvents BasePercentageLabel As System.Windows.Forms.Label
    Friend WithEvents BasePercentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AllowMultipleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SessionInfoLabel As System.Windows.Forms.Label
    Friend WithEvents PaperLabel As System.Windows.Forms.Label
    Friend WithEvents SchemeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents AnswerLabel As System.Windows.Forms.Label
    Friend WithEvents SetAnswerButton As System.Windows.Forms.Button
    Friend WithEvents AnswerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SectionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SchemeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents Paper3RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Paper2RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SectionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SectionLabel As System.Windows.Forms.Label
    Friend WithEvents SectionButton As System.Windows.Forms.Button
End Class
