<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanAnsKeyForm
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
        Me.components = New System.ComponentModel.Container()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ScanButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SessionTitleLabel = New System.Windows.Forms.Label()
        Me.AnswerKeyList = New System.Windows.Forms.ListView()
        Me.QuestionHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.AnswerHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CorrectScoreHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.WrongScoreHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MultipleScoreHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BlankScoreHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.WeightageGroup = New System.Windows.Forms.GroupBox()
        Me.AnswerHeaderLabel = New System.Windows.Forms.Label()
        Me.SetAnswerButton = New System.Windows.Forms.Button()
        Me.AnswerBox = New System.Windows.Forms.TextBox()
        Me.BlankLabel = New System.Windows.Forms.Label()
        Me.MultipleLabel = New System.Windows.Forms.Label()
        Me.WrongLabel = New System.Windows.Forms.Label()
        Me.CorrectLabel = New System.Windows.Forms.Label()
        Me.AllowMultipleCheck = New System.Windows.Forms.CheckBox()
        Me.BasePercentageLabel = New System.Windows.Forms.Label()
        Me.SetBlankButton = New System.Windows.Forms.Button()
        Me.SetMultipleButton = New System.Windows.Forms.Button()
        Me.SetWrongButton = New System.Windows.Forms.Button()
        Me.SetCorrectButton = New System.Windows.Forms.Button()
        Me.BlankScoreBox = New System.Windows.Forms.TextBox()
        Me.MultipleScoreBox = New System.Windows.Forms.TextBox()
        Me.WrongScoreBox = New System.Windows.Forms.TextBox()
        Me.ToQuestionLabel = New System.Windows.Forms.Label()
        Me.CorrectScoreBox = New System.Windows.Forms.TextBox()
        Me.ToQuestionBox = New System.Windows.Forms.ComboBox()
        Me.FromQuestionLabel = New System.Windows.Forms.Label()
        Me.FromQuestionBox = New System.Windows.Forms.ComboBox()
        Me.BlankCheck = New System.Windows.Forms.CheckBox()
        Me.MultipleCheck = New System.Windows.Forms.CheckBox()
        Me.BasePercentBox = New System.Windows.Forms.TextBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SessionLabel = New System.Windows.Forms.Label()
        Me.MaxScoreLabel = New System.Windows.Forms.Label()
        Me.WeightageGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.Image = ImageResources.Exit4
        Me.CloseButton.Location = New System.Drawing.Point(672, 600)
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
        Me.ScanButton.Image = ImageResources.scan
        Me.ScanButton.Location = New System.Drawing.Point(672, 441)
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
        Me.SaveButton.Image = ImageResources.Save
        Me.SaveButton.Location = New System.Drawing.Point(672, 520)
        Me.SaveButton.Name = "cmdBTNSave1"
        Me.SaveButton.Size = New System.Drawing.Size(89, 75)
        Me.SaveButton.TabIndex = 15
        Me.SaveButton.Text = "&Save"
        Me.SaveButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SaveButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'SessionTitleLabel
        '
        Me.SessionTitleLabel.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionTitleLabel.ForeColor = System.Drawing.Color.Teal
        Me.SessionTitleLabel.Location = New System.Drawing.Point(11, 10)
        Me.SessionTitleLabel.Name = "lbl"
        Me.SessionTitleLabel.Size = New System.Drawing.Size(102, 18)
        Me.SessionTitleLabel.TabIndex = 28
        Me.SessionTitleLabel.Text = "Session:"
        Me.SessionTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.SessionTitleLabel, "Subject ")
        '
        'AnswerKeyList
        '
        Me.AnswerKeyList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.QuestionHeader, Me.AnswerHeader, Me.CorrectScoreHeader, Me.WrongScoreHeader, Me.MultipleScoreHeader, Me.BlankScoreHeader})
        Me.AnswerKeyList.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerKeyList.FullRowSelect = True
        Me.AnswerKeyList.GridLines = True
        Me.AnswerKeyList.HideSelection = False
        Me.AnswerKeyList.Location = New System.Drawing.Point(12, 41)
        Me.AnswerKeyList.Name = "lvwAnsKey"
        Me.AnswerKeyList.Size = New System.Drawing.Size(748, 385)
        Me.AnswerKeyList.TabIndex = 0
        Me.AnswerKeyList.UseCompatibleStateImageBehavior = False
        Me.AnswerKeyList.View = System.Windows.Forms.View.Details
        '
        'QuestionHeader
        '
        Me.QuestionHeader.Text = "Question"
        Me.QuestionHeader.Width = 85
        '
        'AnswerHeader
        '
        Me.AnswerHeader.Text = "Answer"
        Me.AnswerHeader.Width = 70
        '
        'CorrectScoreHeader
        '
        Me.CorrectScoreHeader.Text = "Correct Score"
        Me.CorrectScoreHeader.Width = 120
        '
        'WrongScoreHeader
        '
        Me.WrongScoreHeader.Text = "Wrong Score"
        Me.WrongScoreHeader.Width = 120
        '
        'MultipleScoreHeader
        '
        Me.MultipleScoreHeader.Text = "Multiple Score"
        Me.MultipleScoreHeader.Width = 120
        '
        'BlankScoreHeader
        '
        Me.BlankScoreHeader.Text = "Blank Score"
        Me.BlankScoreHeader.Width = 150
        '
        'WeightageGroup
        '
        Me.WeightageGroup.Controls.Add(Me.AnswerHeaderLabel)
        Me.WeightageGroup.Controls.Add(Me.SetAnswerButton)
        Me.WeightageGroup.Controls.Add(Me.AnswerBox)
        Me.WeightageGroup.Controls.Add(Me.BlankLabel)
        Me.WeightageGroup.Controls.Add(Me.MultipleLabel)
        Me.WeightageGroup.Controls.Add(Me.WrongLabel)
        Me.WeightageGroup.Controls.Add(Me.CorrectLabel)
        Me.WeightageGroup.Controls.Add(Me.AllowMultipleCheck)
        Me.WeightageGroup.Controls.Add(Me.BasePercentageLabel)
        Me.WeightageGroup.Controls.Add(Me.SetBlankButton)
        Me.WeightageGroup.Controls.Add(Me.SetMultipleButton)
        Me.WeightageGroup.Controls.Add(Me.SetWrongButton)
        Me.WeightageGroup.Controls.Add(Me.SetCorrectButton)
        Me.WeightageGroup.Controls.Add(Me.BlankScoreBox)
        Me.WeightageGroup.Controls.Add(Me.MultipleScoreBox)
        Me.WeightageGroup.Controls.Add(Me.WrongScoreBox)
        Me.WeightageGroup.Controls.Add(Me.ToQuestionLabel)
        Me.WeightageGroup.Controls.Add(Me.CorrectScoreBox)
        Me.WeightageGroup.Controls.Add(Me.ToQuestionBox)
        Me.WeightageGroup.Controls.Add(Me.FromQuestionLabel)
        Me.WeightageGroup.Controls.Add(Me.FromQuestionBox)
        Me.WeightageGroup.Controls.Add(Me.BlankCheck)
        Me.WeightageGroup.Controls.Add(Me.MultipleCheck)
        Me.WeightageGroup.Controls.Add(Me.BasePercentBox)
        Me.WeightageGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WeightageGroup.Location = New System.Drawing.Point(13, 435)
        Me.WeightageGroup.Name = "fraWeightage"
        Me.WeightageGroup.Size = New System.Drawing.Size(652, 239)
        Me.WeightageGroup.TabIndex = 17
        Me.WeightageGroup.TabStop = False
        Me.WeightageGroup.Text = "[ Weightage ]"
        '
        'AnswerHeaderLabel
        '
        Me.AnswerHeaderLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerHeaderLabel.Location = New System.Drawing.Point(132, 126)
        Me.AnswerHeaderLabel.Name = "lblScoreName"
        Me.AnswerHeaderLabel.Size = New System.Drawing.Size(75, 25)
        Me.AnswerHeaderLabel.TabIndex = 24
        Me.AnswerHeaderLabel.Text = "Answer"
        Me.AnswerHeaderLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SetAnswerButton
        '
        Me.SetAnswerButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetAnswerButton.Location = New System.Drawing.Point(142, 190)
        Me.SetAnswerButton.Name = "cmdSETAnswer"
        Me.SetAnswerButton.Size = New System.Drawing.Size(55, 28)
        Me.SetAnswerButton.TabIndex = 6
        Me.SetAnswerButton.Text = "Set"
        Me.ToolTip.SetToolTip(Me.SetAnswerButton, "Click Set will replace the answer for the selected/range of questions")
        Me.SetAnswerButton.UseVisualStyleBackColor = True
        '
        'AnswerBox
        '
        Me.AnswerBox.Location = New System.Drawing.Point(140, 159)
        Me.AnswerBox.MaxLength = 5
        Me.AnswerBox.Name = "txtScoreAnswer"
        Me.AnswerBox.Size = New System.Drawing.Size(58, 24)
        Me.AnswerBox.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.AnswerBox, "Current Answer")
        '
        'BlankLabel
        '
        Me.BlankLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BlankLabel.Location = New System.Drawing.Point(511, 126)
        Me.BlankLabel.Name = "lblScoreName3"
        Me.BlankLabel.Size = New System.Drawing.Size(63, 25)
        Me.BlankLabel.TabIndex = 20
        Me.BlankLabel.Text = "Blank"
        Me.BlankLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MultipleLabel
        '
        Me.MultipleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MultipleLabel.Location = New System.Drawing.Point(416, 126)
        Me.MultipleLabel.Name = "lblScoreName2"
        Me.MultipleLabel.Size = New System.Drawing.Size(73, 25)
        Me.MultipleLabel.TabIndex = 21
        Me.MultipleLabel.Text = "Multiple"
        Me.MultipleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'WrongLabel
        '
        Me.WrongLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WrongLabel.Location = New System.Drawing.Point(321, 126)
        Me.WrongLabel.Name = "lblScoreName1"
        Me.WrongLabel.Size = New System.Drawing.Size(76, 25)
        Me.WrongLabel.TabIndex = 22
        Me.WrongLabel.Text = "Wrong"
        Me.WrongLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CorrectLabel
        '
        Me.CorrectLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CorrectLabel.Location = New System.Drawing.Point(227, 126)
        Me.CorrectLabel.Name = "lblScoreName0"
        Me.CorrectLabel.Size = New System.Drawing.Size(75, 25)
        Me.CorrectLabel.TabIndex = 23
        Me.CorrectLabel.Text = "Correct"
        Me.CorrectLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'AllowMultipleCheck
        '
        Me.AllowMultipleCheck.AutoSize = True
        Me.AllowMultipleCheck.Location = New System.Drawing.Point(180, 97)
        Me.AllowMultipleCheck.Name = "chkAllowMultiple"
        Me.AllowMultipleCheck.Size = New System.Drawing.Size(154, 22)
        Me.AllowMultipleCheck.TabIndex = 27
        Me.AllowMultipleCheck.Text = "Allow Multiple Input"
        Me.AllowMultipleCheck.UseVisualStyleBackColor = True
        Me.AllowMultipleCheck.Visible = False
        '
        'BasePercentageLabel
        '
        Me.BasePercentageLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BasePercentageLabel.Location = New System.Drawing.Point(464, 18)
        Me.BasePercentageLabel.Name = "lblScoreName4"
        Me.BasePercentageLabel.Size = New System.Drawing.Size(125, 42)
        Me.BasePercentageLabel.TabIndex = 31
        Me.BasePercentageLabel.Text = "Base Percentage"
        Me.BasePercentageLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SetBlankButton
        '
        Me.SetBlankButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetBlankButton.Location = New System.Drawing.Point(516, 190)
        Me.SetBlankButton.Name = "cmdSETBlank3"
        Me.SetBlankButton.Size = New System.Drawing.Size(55, 28)
        Me.SetBlankButton.TabIndex = 14
        Me.SetBlankButton.Text = "Set"
        Me.ToolTip.SetToolTip(Me.SetBlankButton, "Set Mark For Empty Answer Button")
        Me.SetBlankButton.UseVisualStyleBackColor = True
        '
        'SetMultipleButton
        '
        Me.SetMultipleButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetMultipleButton.Location = New System.Drawing.Point(424, 190)
        Me.SetMultipleButton.Name = "cmdSETMulti2"
        Me.SetMultipleButton.Size = New System.Drawing.Size(55, 28)
        Me.SetMultipleButton.TabIndex = 12
        Me.SetMultipleButton.Text = "Set"
        Me.ToolTip.SetToolTip(Me.SetMultipleButton, "Set Mark for Multiple Answer Button")
        Me.SetMultipleButton.UseVisualStyleBackColor = True
        '
        'SetWrongButton
        '
        Me.SetWrongButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetWrongButton.Location = New System.Drawing.Point(330, 190)
        Me.SetWrongButton.Name = "cmdSETWrong1"
        Me.SetWrongButton.Size = New System.Drawing.Size(55, 28)
        Me.SetWrongButton.TabIndex = 10
        Me.SetWrongButton.Text = "Set"
        Me.ToolTip.SetToolTip(Me.SetWrongButton, "Set Mark For Wrong Answer Button")
        Me.SetWrongButton.UseVisualStyleBackColor = True
        '
        'SetCorrectButton
        '
        Me.SetCorrectButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetCorrectButton.Location = New System.Drawing.Point(237, 190)
        Me.SetCorrectButton.Name = "cmdSETCorrect0"
        Me.SetCorrectButton.Size = New System.Drawing.Size(55, 28)
        Me.SetCorrectButton.TabIndex = 8
        Me.SetCorrectButton.Text = "Set"
        Me.ToolTip.SetToolTip(Me.SetCorrectButton, "Set Mark  for Correct Answer Button")
        Me.SetCorrectButton.UseVisualStyleBackColor = True
        '
        'BlankScoreBox
        '
        Me.BlankScoreBox.Location = New System.Drawing.Point(515, 159)
        Me.BlankScoreBox.Name = "txtScoreBlank3"
        Me.BlankScoreBox.Size = New System.Drawing.Size(58, 24)
        Me.BlankScoreBox.TabIndex = 13
        Me.ToolTip.SetToolTip(Me.BlankScoreBox, "Mark given for Empty Answer")
        '
        'MultipleScoreBox
        '
        Me.MultipleScoreBox.Location = New System.Drawing.Point(422, 159)
        Me.MultipleScoreBox.Name = "txtScoreMulti2"
        Me.MultipleScoreBox.Size = New System.Drawing.Size(58, 24)
        Me.MultipleScoreBox.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.MultipleScoreBox, "Mark given for Multiple Answer Shaded")
        '
        'WrongScoreBox
        '
        Me.WrongScoreBox.Location = New System.Drawing.Point(328, 159)
        Me.WrongScoreBox.Name = "txtScoreWrong1"
        Me.WrongScoreBox.Size = New System.Drawing.Size(58, 24)
        Me.WrongScoreBox.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.WrongScoreBox, "Mark given for Wrong Answer")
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
        'CorrectScoreBox
        '
        Me.CorrectScoreBox.Location = New System.Drawing.Point(235, 159)
        Me.CorrectScoreBox.Name = "txtScoreCorrect0"
        Me.CorrectScoreBox.Size = New System.Drawing.Size(58, 24)
        Me.CorrectScoreBox.TabIndex = 7
        Me.ToolTip.SetToolTip(Me.CorrectScoreBox, "Mark given for Correct Answer")
        '
        'ToQuestionBox
        '
        Me.ToQuestionBox.FormattingEnabled = True
        Me.ToQuestionBox.Location = New System.Drawing.Point(27, 136)
        Me.ToQuestionBox.Name = "cboQNTo"
        Me.ToQuestionBox.Size = New System.Drawing.Size(73, 26)
        Me.ToQuestionBox.TabIndex = 4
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
        'FromQuestionBox
        '
        Me.FromQuestionBox.FormattingEnabled = True
        Me.FromQuestionBox.Location = New System.Drawing.Point(27, 65)
        Me.FromQuestionBox.Name = "cboQNFrom"
        Me.FromQuestionBox.Size = New System.Drawing.Size(73, 26)
        Me.FromQuestionBox.TabIndex = 3
        '
        'BlankCheck
        '
        Me.BlankCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BlankCheck.Location = New System.Drawing.Point(180, 16)
        Me.BlankCheck.Name = "chkBlank"
        Me.BlankCheck.Size = New System.Drawing.Size(232, 34)
        Me.BlankCheck.TabIndex = 1
        Me.BlankCheck.Text = "Treat Blank as Wrong "
        Me.BlankCheck.UseVisualStyleBackColor = True
        '
        'MultipleCheck
        '
        Me.MultipleCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MultipleCheck.Location = New System.Drawing.Point(180, 57)
        Me.MultipleCheck.Name = "chkMultiple"
        Me.MultipleCheck.Size = New System.Drawing.Size(258, 30)
        Me.MultipleCheck.TabIndex = 2
        Me.MultipleCheck.Text = "Treat Multiple as Wrong "
        Me.MultipleCheck.UseVisualStyleBackColor = True
        '
        'BasePercentBox
        '
        Me.BasePercentBox.BackColor = System.Drawing.SystemColors.Info
        Me.BasePercentBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BasePercentBox.Location = New System.Drawing.Point(495, 70)
        Me.BasePercentBox.Name = "txtBasePercent"
        Me.BasePercentBox.Size = New System.Drawing.Size(58, 24)
        Me.BasePercentBox.TabIndex = 13
        Me.BasePercentBox.Text = "100"
        Me.BasePercentBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.BasePercentBox, "Adjustable Base Percentage")
        '
        'SessionLabel
        '
        Me.SessionLabel.BackColor = System.Drawing.SystemColors.Info
        Me.SessionLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SessionLabel.Enabled = False
        Me.SessionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SessionLabel.Location = New System.Drawing.Point(113, 6)
        Me.SessionLabel.Name = "lblSession"
        Me.SessionLabel.Size = New System.Drawing.Size(468, 25)
        Me.SessionLabel.TabIndex = 18
        Me.SessionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MaxScoreLabel
        '
        Me.MaxScoreLabel.BackColor = System.Drawing.Color.Transparent
        Me.MaxScoreLabel.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxScoreLabel.ForeColor = System.Drawing.Color.Teal
        Me.MaxScoreLabel.Location = New System.Drawing.Point(591, 6)
        Me.MaxScoreLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MaxScoreLabel.Name = "lblMAXSCORE"
        Me.MaxScoreLabel.Size = New System.Drawing.Size(162, 27)
        Me.MaxScoreLabel.TabIndex = 45
        Me.MaxScoreLabel.Text = "Max Score : 0"
        Me.MaxScoreLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ScanAnsKeyForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 707)
        Me.Controls.Add(Me.MaxScoreLabel)
        Me.Controls.Add(Me.SessionLabel)
        Me.Controls.Add(Me.WeightageGroup)
        Me.Controls.Add(Me.AnswerKeyList)
        Me.Controls.Add(Me.SessionTitleLabel)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScanAnsKey"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.WeightageGroup.ResumeLayout(False)
        Me.WeightageGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents SessionTitleLabel As System.Windows.Forms.Label
    Friend WithEvents AnswerKeyList As System.Windows.Forms.ListView
    Friend WithEvents WeightageGroup As System.Windows.Forms.GroupBox
    Friend WithEvents QuestionHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents AnswerHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents CorrectScoreHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents WrongScoreHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents MultipleScoreHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents BlankScoreHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents FromQuestionLabel As System.Windows.Forms.Label
    Friend WithEvents FromQuestionBox As System.Windows.Forms.ComboBox
    Friend WithEvents BlankCheck As System.Windows.Forms.CheckBox
    Friend WithEvents MultipleCheck As System.Windows.Forms.CheckBox
    Friend WithEvents BlankScoreBox As System.Windows.Forms.TextBox
    Friend WithEvents MultipleScoreBox As System.Windows.Forms.TextBox
    Friend WithEvents WrongScoreBox As System.Windows.Forms.TextBox
    Friend WithEvents ToQuestionLabel As System.Windows.Forms.Label
    Friend WithEvents CorrectScoreBox As System.Windows.Forms.TextBox
    Friend WithEvents ToQuestionBox As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents SetBlankButton As System.Windows.Forms.Button
    Friend WithEvents SetMultipleButton As System.Windows.Forms.Button
    Friend WithEvents SetWrongButton As System.Windows.Forms.Button
    Friend WithEvents SetCorrectButton As System.Windows.Forms.Button
    Friend WithEvents BlankLabel As System.Windows.Forms.Label
    Friend WithEvents MultipleLabel As System.Windows.Forms.Label
    Friend WithEvents WrongLabel As System.Windows.Forms.Label
    Friend WithEvents CorrectLabel As System.Windows.Forms.Label
    Friend WithEvents BasePercentageLabel As System.Windows.Forms.Label
    Friend WithEvents BasePercentBox As System.Windows.Forms.TextBox
    Friend WithEvents AllowMultipleCheck As System.Windows.Forms.CheckBox
    Friend WithEvents SessionLabel As System.Windows.Forms.Label
    Friend WithEvents MaxScoreLabel As System.Windows.Forms.Label
    Friend WithEvents AnswerHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents SetAnswerButton As System.Windows.Forms.Button
    Friend WithEvents AnswerBox As System.Windows.Forms.TextBox
End Class
