<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanSurveyForm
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
        Me.SessionLabel = New System.Windows.Forms.Label
        Me.ScanListView = New System.Windows.Forms.ListView
        Me.SessionValueLabel = New System.Windows.Forms.Label
        Me.AcceptedLabel = New System.Windows.Forms.Label
        Me.LastSnoLabel = New System.Windows.Forms.Label
        Me.MaxQuestionLabel = New System.Windows.Forms.Label
        Me.QuestionCountCaption = New System.Windows.Forms.Label
        Me.ResponseTypeValue = New System.Windows.Forms.Label
        Me.ResponseTypeCaption = New System.Windows.Forms.Label
        Me.LastSerialLabel = New System.Windows.Forms.Label
        Me.RejectedLabel = New System.Windows.Forms.Label
        Me.BypassGroupBox = New System.Windows.Forms.GroupBox
        Me.MultipleCheckBox = New System.Windows.Forms.CheckBox
        Me.BlankCheckBox = New System.Windows.Forms.CheckBox
        Me.RejectCountLabel = New System.Windows.Forms.Label
        Me.AcceptCountLabel = New System.Windows.Forms.Label
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SaveButton = New System.Windows.Forms.Button
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.ScanButton = New System.Windows.Forms.Button
        Me.YearValueLabel = New System.Windows.Forms.Label
        Me.YearCaption = New System.Windows.Forms.Label
        Me.BypassGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.SessionLabel.BackColor = System.Drawing.Color.Transparent
        Me.SessionLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionLabel.ForeColor = System.Drawing.Color.Gray
        Me.SessionLabel.Location = New System.Drawing.Point(155, 6)
        Me.SessionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SessionLabel.Name = "Label1"
        Me.SessionLabel.Size = New System.Drawing.Size(116, 26)
        Me.SessionLabel.TabIndex = 0
        Me.SessionLabel.Text = "Session :"
        '
        'lvwSCAN
        '
        Me.ScanListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ScanListView.BackgroundImageTiled = True
        Me.ScanListView.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanListView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ScanListView.FullRowSelect = True
        Me.ScanListView.GridLines = True
        Me.ScanListView.HideSelection = False
        Me.ScanListView.Location = New System.Drawing.Point(7, 38)
        Me.ScanListView.Margin = New System.Windows.Forms.Padding(4)
        Me.ScanListView.Name = "lvwSCAN"
        Me.ScanListView.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ScanListView.Size = New System.Drawing.Size(1227, 659)
        Me.ScanListView.TabIndex = 0
        Me.ScanListView.UseCompatibleStateImageBehavior = False
        Me.ScanListView.View = System.Windows.Forms.View.Details
        '
        'lblSESSION
        '
        Me.SessionValueLabel.BackColor = System.Drawing.Color.MintCream
        Me.SessionValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SessionValueLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionValueLabel.ForeColor = System.Drawing.Color.Gray
        Me.SessionValueLabel.Image = ImageResources.MValue
        Me.SessionValueLabel.Location = New System.Drawing.Point(254, 2)
        Me.SessionValueLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SessionValueLabel.Name = "lblSESSION"
        Me.SessionValueLabel.Size = New System.Drawing.Size(384, 31)
        Me.SessionValueLabel.TabIndex = 8
        Me.SessionValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.AcceptedLabel.BackColor = System.Drawing.Color.Transparent
        Me.AcceptedLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptedLabel.ForeColor = System.Drawing.Color.Gray
        Me.AcceptedLabel.Location = New System.Drawing.Point(334, 714)
        Me.AcceptedLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AcceptedLabel.Name = "Label2"
        Me.AcceptedLabel.Size = New System.Drawing.Size(221, 26)
        Me.AcceptedLabel.TabIndex = 10
        Me.AcceptedLabel.Text = "Accepted Form(s)"
        '
        'Label4
        '
        Me.LastSnoLabel.BackColor = System.Drawing.Color.Transparent
        Me.LastSnoLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LastSnoLabel.ForeColor = System.Drawing.Color.Gray
        Me.LastSnoLabel.Location = New System.Drawing.Point(951, 6)
        Me.LastSnoLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LastSnoLabel.Name = "Label4"
        Me.LastSnoLabel.Size = New System.Drawing.Size(200, 26)
        Me.LastSnoLabel.TabIndex = 15
        Me.LastSnoLabel.Text = "Last Used S/No. :"
        '
        'lblMAXQN
        '
        Me.MaxQuestionLabel.BackColor = System.Drawing.Color.MintCream
        Me.MaxQuestionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MaxQuestionLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxQuestionLabel.ForeColor = System.Drawing.Color.Gray
        Me.MaxQuestionLabel.Location = New System.Drawing.Point(860, 3)
        Me.MaxQuestionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MaxQuestionLabel.Name = "lblMAXQN"
        Me.MaxQuestionLabel.Size = New System.Drawing.Size(83, 27)
        Me.MaxQuestionLabel.TabIndex = 18
        Me.MaxQuestionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.QuestionCountCaption.BackColor = System.Drawing.Color.Transparent
        Me.QuestionCountCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.QuestionCountCaption.ForeColor = System.Drawing.Color.Gray
        Me.QuestionCountCaption.Location = New System.Drawing.Point(646, 5)
        Me.QuestionCountCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.QuestionCountCaption.Name = "Label5"
        Me.QuestionCountCaption.Size = New System.Drawing.Size(224, 25)
        Me.QuestionCountCaption.TabIndex = 17
        Me.QuestionCountCaption.Text = "No. of Question(s) :"
        Me.QuestionCountCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRSPType
        '
        Me.ResponseTypeValue.BackColor = System.Drawing.Color.MintCream
        Me.ResponseTypeValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ResponseTypeValue.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResponseTypeValue.ForeColor = System.Drawing.Color.Gray
        Me.ResponseTypeValue.Location = New System.Drawing.Point(940, 811)
        Me.ResponseTypeValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ResponseTypeValue.Name = "lblRSPType"
        Me.ResponseTypeValue.Size = New System.Drawing.Size(124, 27)
        Me.ResponseTypeValue.TabIndex = 20
        Me.ResponseTypeValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.ResponseTypeCaption.BackColor = System.Drawing.Color.Transparent
        Me.ResponseTypeCaption.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResponseTypeCaption.ForeColor = System.Drawing.Color.Gray
        Me.ResponseTypeCaption.Location = New System.Drawing.Point(785, 812)
        Me.ResponseTypeCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ResponseTypeCaption.Name = "Label6"
        Me.ResponseTypeCaption.Size = New System.Drawing.Size(156, 26)
        Me.ResponseTypeCaption.TabIndex = 19
        Me.ResponseTypeCaption.Text = "Response Type  :"
        '
        'lblLASTSNO
        '
        Me.LastSerialLabel.BackColor = System.Drawing.Color.LightYellow
        Me.LastSerialLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LastSerialLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LastSerialLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LastSerialLabel.Location = New System.Drawing.Point(1133, 3)
        Me.LastSerialLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LastSerialLabel.Name = "lblLASTSNO"
        Me.LastSerialLabel.Size = New System.Drawing.Size(99, 27)
        Me.LastSerialLabel.TabIndex = 21
        Me.LastSerialLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.RejectedLabel.BackColor = System.Drawing.Color.Transparent
        Me.RejectedLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectedLabel.ForeColor = System.Drawing.Color.Gray
        Me.RejectedLabel.Location = New System.Drawing.Point(551, 714)
        Me.RejectedLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RejectedLabel.Name = "Label7"
        Me.RejectedLabel.Size = New System.Drawing.Size(214, 26)
        Me.RejectedLabel.TabIndex = 22
        Me.RejectedLabel.Text = "Rejected Form(s)"
        '
        'GroupBox1
        '
        Me.BypassGroupBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BypassGroupBox.Controls.Add(Me.MultipleCheckBox)
        Me.BypassGroupBox.Controls.Add(Me.BlankCheckBox)
        Me.BypassGroupBox.Font = New System.Drawing.Font("Courier New", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BypassGroupBox.Location = New System.Drawing.Point(7, 704)
        Me.BypassGroupBox.Margin = New System.Windows.Forms.Padding(4)
        Me.BypassGroupBox.Name = "GroupBox1"
        Me.BypassGroupBox.Padding = New System.Windows.Forms.Padding(4)
        Me.BypassGroupBox.Size = New System.Drawing.Size(323, 65)
        Me.BypassGroupBox.TabIndex = 24
        Me.BypassGroupBox.TabStop = False
        Me.BypassGroupBox.Text = "[ Bypass Check Setting ]"
        '
        'chkMULTIPLE
        '
        Me.MultipleCheckBox.AutoSize = True
        Me.MultipleCheckBox.Checked = True
        Me.MultipleCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MultipleCheckBox.Font = New System.Drawing.Font("Courier New", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MultipleCheckBox.Location = New System.Drawing.Point(164, 27)
        Me.MultipleCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.MultipleCheckBox.Name = "chkMULTIPLE"
        Me.MultipleCheckBox.Size = New System.Drawing.Size(93, 20)
        Me.MultipleCheckBox.TabIndex = 1
        Me.MultipleCheckBox.Text = " Multiple"
        Me.MultipleCheckBox.UseVisualStyleBackColor = True
        '
        'chkBLANK
        '
        Me.BlankCheckBox.AutoSize = True
        Me.BlankCheckBox.Checked = True
        Me.BlankCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BlankCheckBox.Font = New System.Drawing.Font("Courier New", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BlankCheckBox.Location = New System.Drawing.Point(17, 27)
        Me.BlankCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.BlankCheckBox.Name = "chkBLANK"
        Me.BlankCheckBox.Size = New System.Drawing.Size(72, 20)
        Me.BlankCheckBox.TabIndex = 0
        Me.BlankCheckBox.Text = " Blank"
        Me.BlankCheckBox.UseVisualStyleBackColor = True
        '
        'lblReject
        '
        Me.RejectCountLabel.BackColor = System.Drawing.Color.SeaShell
        Me.RejectCountLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectCountLabel.ForeColor = System.Drawing.Color.Red
        Me.RejectCountLabel.Image = ImageResources.LargeField
        Me.RejectCountLabel.Location = New System.Drawing.Point(553, 740)
        Me.RejectCountLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RejectCountLabel.Name = "lblReject"
        Me.RejectCountLabel.Size = New System.Drawing.Size(151, 28)
        Me.RejectCountLabel.TabIndex = 23
        Me.RejectCountLabel.Text = "0"
        Me.RejectCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAccept
        '
        Me.AcceptCountLabel.BackColor = System.Drawing.Color.SeaShell
        Me.AcceptCountLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptCountLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AcceptCountLabel.Image = ImageResources.LargeField
        Me.AcceptCountLabel.Location = New System.Drawing.Point(336, 740)
        Me.AcceptCountLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AcceptCountLabel.Name = "lblAccept"
        Me.AcceptCountLabel.Size = New System.Drawing.Size(151, 28)
        Me.AcceptCountLabel.TabIndex = 12
        Me.AcceptCountLabel.Text = "0"
        Me.AcceptCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCLOSE
        '
        Me.CloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CloseButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.CloseButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Image = ImageResources.sbCNC1
        Me.CloseButton.Location = New System.Drawing.Point(1121, 726)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(4)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(113, 37)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'btnSAVE
        '
        Me.SaveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Image = ImageResources.sbSaveEdit1
        Me.SaveButton.Location = New System.Drawing.Point(1002, 726)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(4)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(113, 37)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'btnDELETE
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteButton.Image = ImageResources.sbDelRecord1
        Me.DeleteButton.Location = New System.Drawing.Point(885, 726)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(4)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.Size = New System.Drawing.Size(112, 37)
        Me.DeleteButton.TabIndex = 2
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'btnSCAN
        '
        Me.ScanButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ScanButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ScanButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanButton.Image = ImageResources.sbStartScan1
        Me.ScanButton.Location = New System.Drawing.Point(764, 726)
        Me.ScanButton.Margin = New System.Windows.Forms.Padding(4)
        Me.ScanButton.Name = "btnSCAN"
        Me.ScanButton.Size = New System.Drawing.Size(115, 37)
        Me.ScanButton.TabIndex = 1
        Me.ScanButton.UseVisualStyleBackColor = False
        '
        'lblYEAR
        '
        Me.YearValueLabel.BackColor = System.Drawing.Color.MintCream
        Me.YearValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.YearValueLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearValueLabel.ForeColor = System.Drawing.Color.Gray
        Me.YearValueLabel.Image = ImageResources.MValue
        Me.YearValueLabel.Location = New System.Drawing.Point(75, 2)
        Me.YearValueLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.YearValueLabel.Name = "lblYEAR"
        Me.YearValueLabel.Size = New System.Drawing.Size(60, 30)
        Me.YearValueLabel.TabIndex = 25
        Me.YearValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.YearCaption.BackColor = System.Drawing.Color.Transparent
        Me.YearCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearCaption.ForeColor = System.Drawing.Color.Gray
        Me.YearCaption.Location = New System.Drawing.Point(12, 6)
        Me.YearCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.YearCaption.Name = "Label3"
        Me.YearCaption.Size = New System.Drawing.Size(84, 26)
        Me.YearCaption.TabIndex = 27
        Me.YearCaption.Text = "Year :"
        '
        'frmScanSurvey
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1243, 811)
        Me.ControlBox = False
        Me.Controls.Add(Me.YearValueLabel)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.RejectedLabel)
        Me.Controls.Add(Me.SessionValueLabel)
        Me.Controls.Add(Me.LastSerialLabel)
        Me.Controls.Add(Me.MaxQuestionLabel)
        Me.Controls.Add(Me.YearCaption)
        Me.Controls.Add(Me.BypassGroupBox)
        Me.Controls.Add(Me.RejectCountLabel)
        Me.Controls.Add(Me.ResponseTypeValue)
        Me.Controls.Add(Me.ResponseTypeCaption)
        Me.Controls.Add(Me.QuestionCountCaption)
        Me.Controls.Add(Me.LastSnoLabel)
        Me.Controls.Add(Me.AcceptCountLabel)
        Me.Controls.Add(Me.AcceptedLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.ScanListView)
        Me.Controls.Add(Me.SessionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScanSurvey"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form Scan"
        Me.BypassGroupBox.ResumeLayout(False)
        Me.BypassGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SessionLabel As System.Windows.Forms.Label
    Friend WithEvents ScanListView As System.Windows.Forms.ListView
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SessionValueLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptedLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptCountLabel As System.Windows.Forms.Label
    Friend WithEvents LastSnoLabel As System.Windows.Forms.Label
    Friend WithEvents MaxQuestionLabel As System.Windows.Forms.Label
    Friend WithEvents QuestionCountCaption As System.Windows.Forms.Label
    Friend WithEvents ResponseTypeValue As System.Windows.Forms.Label
    Friend WithEvents ResponseTypeCaption As System.Windows.Forms.Label
    Friend WithEvents LastSerialLabel As System.Windows.Forms.Label
    Friend WithEvents RejectCountLabel As System.Windows.Forms.Label
    Friend WithEvents RejectedLabel As System.Windows.Forms.Label
    Friend WithEvents BypassGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MultipleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BlankCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents YearValueLabel As System.Windows.Forms.Label
    Friend WithEvents YearCaption As System.Windows.Forms.Label
End Class
