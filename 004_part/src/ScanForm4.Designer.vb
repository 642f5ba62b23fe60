<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanForm4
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
        Me.SessionCaptionLabel = New System.Windows.Forms.Label()
        Me.ScanListView = New System.Windows.Forms.ListView()
        Me.SessionValueLabel = New System.Windows.Forms.Label()
        Me.AcceptedCaptionLabel = New System.Windows.Forms.Label()
        Me.LastUsedCaptionLabel = New System.Windows.Forms.Label()
        Me.MaxQnLabel = New System.Windows.Forms.Label()
        Me.ProjectStartCaptionLabel = New System.Windows.Forms.Label()
        Me.RspTypeLabel = New System.Windows.Forms.Label()
        Me.ResponseTypeCaptionLabel = New System.Windows.Forms.Label()
        Me.LastSnoLabel = New System.Windows.Forms.Label()
        Me.RejectedCaptionLabel = New System.Windows.Forms.Label()
        Me.BypassCheckGroup = New System.Windows.Forms.GroupBox()
        Me.MultipleCheckBox = New System.Windows.Forms.CheckBox()
        Me.BlankCheckBox = New System.Windows.Forms.CheckBox()
        Me.RejectCountLabel = New System.Windows.Forms.Label()
        Me.AcceptCountLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ScanButton = New System.Windows.Forms.Button()
        Me.YearLabel = New System.Windows.Forms.Label()
        Me.YearCaptionLabel = New System.Windows.Forms.Label()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.BypassCheckGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.SessionCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.SessionCaptionLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.SessionCaptionLabel.Location = New System.Drawing.Point(9, 5)
        Me.SessionCaptionLabel.Name = "Label1"
        Me.SessionCaptionLabel.Size = New System.Drawing.Size(65, 21)
        Me.SessionCaptionLabel.TabIndex = 0
        Me.SessionCaptionLabel.Text = "Session :"
        '
        'lvwSCAN
        '
        Me.ScanListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ScanListView.BackgroundImageTiled = True
        Me.ScanListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanListView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ScanListView.FullRowSelect = True
        Me.ScanListView.GridLines = True
        Me.ScanListView.HideSelection = False
        Me.ScanListView.Location = New System.Drawing.Point(5, 31)
        Me.ScanListView.Name = "lvwSCAN"
        Me.ScanListView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ScanListView.Size = New System.Drawing.Size(914, 536)
        Me.ScanListView.TabIndex = 0
        Me.ScanListView.UseCompatibleStateImageBehavior = False
        Me.ScanListView.View = System.Windows.Forms.View.Details
        '
        'lblSESSION
        '
        Me.SessionValueLabel.BackColor = System.Drawing.Color.LightYellow
        Me.SessionValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SessionValueLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionValueLabel.ForeColor = System.Drawing.Color.Gray
        Me.SessionValueLabel.Location = New System.Drawing.Point(79, 2)
        Me.SessionValueLabel.Name = "lblSESSION"
        Me.SessionValueLabel.Size = New System.Drawing.Size(407, 25)
        Me.SessionValueLabel.TabIndex = 8
        Me.SessionValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.AcceptedCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.AcceptedCaptionLabel.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptedCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.AcceptedCaptionLabel.Location = New System.Drawing.Point(266, 580)
        Me.AcceptedCaptionLabel.Name = "Label2"
        Me.AcceptedCaptionLabel.Size = New System.Drawing.Size(124, 17)
        Me.AcceptedCaptionLabel.TabIndex = 10
        Me.AcceptedCaptionLabel.Text = "Accepted Form(s)"
        '
        'Label4
        '
        Me.LastUsedCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.LastUsedCaptionLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LastUsedCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.LastUsedCaptionLabel.Location = New System.Drawing.Point(725, 5)
        Me.LastUsedCaptionLabel.Name = "Label4"
        Me.LastUsedCaptionLabel.Size = New System.Drawing.Size(115, 21)
        Me.LastUsedCaptionLabel.TabIndex = 15
        Me.LastUsedCaptionLabel.Text = "Last Used S/No. :"
        '
        'lblMAXQN
        '
        Me.MaxQnLabel.BackColor = System.Drawing.Color.MintCream
        Me.MaxQnLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MaxQnLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxQnLabel.ForeColor = System.Drawing.Color.Gray
        Me.MaxQnLabel.Location = New System.Drawing.Point(957, 4)
        Me.MaxQnLabel.Name = "lblMAXQN"
        Me.MaxQnLabel.Size = New System.Drawing.Size(107, 22)
        Me.MaxQnLabel.TabIndex = 18
        Me.MaxQnLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MaxQnLabel.Visible = False
        '
        'Label5
        '
        Me.ProjectStartCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.ProjectStartCaptionLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProjectStartCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.ProjectStartCaptionLabel.Location = New System.Drawing.Point(492, 4)
        Me.ProjectStartCaptionLabel.Name = "Label5"
        Me.ProjectStartCaptionLabel.Size = New System.Drawing.Size(131, 20)
        Me.ProjectStartCaptionLabel.TabIndex = 17
        Me.ProjectStartCaptionLabel.Text = "Project Start Date :"
        Me.ProjectStartCaptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ProjectStartCaptionLabel.Visible = False
        '
        'lblRSPType
        '
        Me.RspTypeLabel.BackColor = System.Drawing.Color.MintCream
        Me.RspTypeLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RspTypeLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RspTypeLabel.ForeColor = System.Drawing.Color.Gray
        Me.RspTypeLabel.Location = New System.Drawing.Point(705, 659)
        Me.RspTypeLabel.Name = "lblRSPType"
        Me.RspTypeLabel.Size = New System.Drawing.Size(93, 22)
        Me.RspTypeLabel.TabIndex = 20
        Me.RspTypeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.ResponseTypeCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.ResponseTypeCaptionLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResponseTypeCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.ResponseTypeCaptionLabel.Location = New System.Drawing.Point(589, 660)
        Me.ResponseTypeCaptionLabel.Name = "Label6"
        Me.ResponseTypeCaptionLabel.Size = New System.Drawing.Size(117, 21)
        Me.ResponseTypeCaptionLabel.TabIndex = 19
        Me.ResponseTypeCaptionLabel.Text = "Response Type  :"
        '
        'lblLASTSNO
        '
        Me.LastSnoLabel.BackColor = System.Drawing.Color.LightYellow
        Me.LastSnoLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LastSnoLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LastSnoLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LastSnoLabel.Image = ImageResources.red
        Me.LastSnoLabel.Location = New System.Drawing.Point(844, 3)
        Me.LastSnoLabel.Name = "lblLASTSNO"
        Me.LastSnoLabel.Size = New System.Drawing.Size(74, 22)
        Me.LastSnoLabel.TabIndex = 21
        Me.LastSnoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.RejectedCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.RejectedCaptionLabel.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectedCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.RejectedCaptionLabel.Location = New System.Drawing.Point(416, 580)
        Me.RejectedCaptionLabel.Name = "Label7"
        Me.RejectedCaptionLabel.Size = New System.Drawing.Size(118, 21)
        Me.RejectedCaptionLabel.TabIndex = 22
        Me.RejectedCaptionLabel.Text = "Rejected Form(s)"
        '
        'GroupBox1
        '
        Me.BypassCheckGroup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BypassCheckGroup.Controls.Add(Me.MultipleCheckBox)
        Me.BypassCheckGroup.Controls.Add(Me.BlankCheckBox)
        Me.BypassCheckGroup.Font = New System.Drawing.Font("Courier New", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BypassCheckGroup.Location = New System.Drawing.Point(5, 573)
        Me.BypassCheckGroup.Name = "GroupBox1"
        Me.BypassCheckGroup.Size = New System.Drawing.Size(226, 53)
        Me.BypassCheckGroup.TabIndex = 24
        Me.BypassCheckGroup.TabStop = False
        Me.BypassCheckGroup.Text = "[ Bypass Check Setting ]"
        Me.BypassCheckGroup.Visible = False
        '
        'chkMULTIPLE
        '
        Me.MultipleCheckBox.AutoSize = True
        Me.MultipleCheckBox.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MultipleCheckBox.Location = New System.Drawing.Point(113, 22)
        Me.MultipleCheckBox.Name = "chkMULTIPLE"
        Me.MultipleCheckBox.Size = New System.Drawing.Size(99, 20)
        Me.MultipleCheckBox.TabIndex = 1
        Me.MultipleCheckBox.Text = " Multiple"
        Me.MultipleCheckBox.UseVisualStyleBackColor = True
        Me.MultipleCheckBox.Visible = False
        '
        'chkBLANK
        '
        Me.BlankCheckBox.AutoSize = True
        Me.BlankCheckBox.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BlankCheckBox.Location = New System.Drawing.Point(22, 22)
        Me.BlankCheckBox.Name = "chkBLANK"
        Me.BlankCheckBox.Size = New System.Drawing.Size(75, 20)
        Me.BlankCheckBox.TabIndex = 0
        Me.BlankCheckBox.Text = " Blank"
        Me.BlankCheckBox.UseVisualStyleBackColor = True
        Me.BlankCheckBox.Visible = False
        '
        'lblReject
        '
        Me.RejectCountLabel.BackColor = System.Drawing.Color.SeaShell
        Me.RejectCountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectCountLabel.ForeColor = System.Drawing.Color.Red
        Me.RejectCountLabel.Image = ImageResources.red_small
        Me.RejectCountLabel.Location = New System.Drawing.Point(415, 601)
        Me.RejectCountLabel.Name = "lblReject"
        Me.RejectCountLabel.Size = New System.Drawing.Size(113, 23)
        Me.RejectCountLabel.TabIndex = 23
        Me.RejectCountLabel.Text = "0"
        Me.RejectCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAccept
        '
        Me.AcceptCountLabel.BackColor = System.Drawing.Color.SeaShell
        Me.AcceptCountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptCountLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AcceptCountLabel.Image = ImageResources.red_small
        Me.AcceptCountLabel.Location = New System.Drawing.Point(268, 601)
        Me.AcceptCountLabel.Name = "lblAccept"
        Me.AcceptCountLabel.Size = New System.Drawing.Size(113, 23)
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
        Me.CloseButton.Image = ImageResources.close_tiny
        Me.CloseButton.Location = New System.Drawing.Point(834, 590)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(85, 30)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'btnSAVE
        '
        Me.SaveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Image = ImageResources.save_tiny
        Me.SaveButton.Location = New System.Drawing.Point(745, 590)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(85, 30)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'btnDELETE
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteButton.Image = ImageResources.delete_iconwave
        Me.DeleteButton.Location = New System.Drawing.Point(657, 590)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.Size = New System.Drawing.Size(84, 30)
        Me.DeleteButton.TabIndex = 2
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'btnSCAN
        '
        Me.ScanButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ScanButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ScanButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanButton.Image = ImageResources.scan
        Me.ScanButton.Location = New System.Drawing.Point(566, 590)
        Me.ScanButton.Name = "btnSCAN"
        Me.ScanButton.Size = New System.Drawing.Size(86, 30)
        Me.ScanButton.TabIndex = 1
        Me.ScanButton.UseVisualStyleBackColor = False
        '
        'lblYEAR
        '
        Me.YearLabel.BackColor = System.Drawing.Color.MintCream
        Me.YearLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.YearLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearLabel.ForeColor = System.Drawing.Color.Gray
        Me.YearLabel.Image = ImageResources.red
        Me.YearLabel.Location = New System.Drawing.Point(56, 2)
        Me.YearLabel.Name = "lblYEAR"
        Me.YearLabel.Size = New System.Drawing.Size(45, 24)
        Me.YearLabel.TabIndex = 25
        Me.YearLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.YearLabel.Visible = False
        '
        'Label3
        '
        Me.YearCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.YearCaptionLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.YearCaptionLabel.Location = New System.Drawing.Point(9, 5)
        Me.YearCaptionLabel.Name = "Label3"
        Me.YearCaptionLabel.Size = New System.Drawing.Size(47, 21)
        Me.YearCaptionLabel.TabIndex = 27
        Me.YearCaptionLabel.Text = "Year :"
        Me.YearCaptionLabel.Visible = False
        '
        'lblStartDate
        '
        Me.StartDateLabel.BackColor = System.Drawing.Color.MintCream
        Me.StartDateLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.StartDateLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartDateLabel.ForeColor = System.Drawing.Color.Gray
        Me.StartDateLabel.Location = New System.Drawing.Point(629, 2)
        Me.StartDateLabel.Name = "lblStartDate"
        Me.StartDateLabel.Size = New System.Drawing.Size(90, 22)
        Me.StartDateLabel.TabIndex = 28
        Me.StartDateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.StartDateLabel.Visible = False
        '
        'frmScanSCAF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(924, 640)
        Me.ControlBox = False
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.YearCaptionLabel)
        Me.Controls.Add(Me.YearLabel)
        Me.Controls.Add(Me.BypassCheckGroup)
        Me.Controls.Add(Me.RejectCountLabel)
        Me.Controls.Add(Me.RejectedCaptionLabel)
        Me.Controls.Add(Me.LastSnoLabel)
        Me.Controls.Add(Me.RspTypeLabel)
        Me.Controls.Add(Me.ResponseTypeCaptionLabel)
        Me.Controls.Add(Me.MaxQnLabel)
        Me.Controls.Add(Me.ProjectStartCaptionLabel)
        Me.Controls.Add(Me.LastUsedCaptionLabel)
        Me.Controls.Add(Me.AcceptCountLabel)
        Me.Controls.Add(Me.AcceptedCaptionLabel)
        Me.Controls.Add(Me.SessionValueLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.ScanListView)
        Me.Controls.Add(Me.SessionCaptionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScanSCAF"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form Scan"
        Me.BypassCheckGroup.ResumeLayout(False)
        Me.BypassCheckGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SessionCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents ScanListView As System.Windows.Forms.ListView
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SessionValueLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptedCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptCountLabel As System.Windows.Forms.Label
    Friend WithEvents LastUsedCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents MaxQnLabel As System.Windows.Forms.Label
    Friend WithEvents ProjectStartCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents RspTypeLabel As System.Windows.Forms.Label
    Friend WithEvents ResponseTypeCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents LastSnoLabel As System.Windows.Forms.Label
    Friend WithEvents RejectCountLabel As System.Windows.Forms.Label
    Friend WithEvents RejectedCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents BypassCheckGroup As System.Windows.Forms.GroupBox
    Friend WithEvents MultipleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BlankCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents YearLabel As System.Windows.Forms.Label
    Friend WithEvents YearCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
End Class
