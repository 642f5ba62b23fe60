<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanForm5
    Inherits System.Windows.Forms.Form

#Region "WindowsFormDesigner"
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScanForm5))
        Me.ScanListView = New System.Windows.Forms.ListView()
        Me.MultipleShadingBox = New System.Windows.Forms.CheckBox()
        Me.BlankBox = New System.Windows.Forms.CheckBox()
        Me.FirstFormOnlyRadio = New System.Windows.Forms.RadioButton()
        Me.AllFormsRadio = New System.Windows.Forms.RadioButton()
        Me.RoundLabel = New System.Windows.Forms.Label()
        Me.RoundCaption = New System.Windows.Forms.Label()
        Me.SessionTitleLabel = New System.Windows.Forms.Label()
        Me.SessionCaption = New System.Windows.Forms.Label()
        Me.BypassGroupBox = New System.Windows.Forms.GroupBox()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.RejectLabel = New System.Windows.Forms.Label()
        Me.RejectedCaption = New System.Windows.Forms.Label()
        Me.AcceptLabel = New System.Windows.Forms.Label()
        Me.AcceptedCaption = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ScanButton = New System.Windows.Forms.Button()
        Me.BypassGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ScanListView
        '
        Me.ScanListView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanListView.FullRowSelect = True
        Me.ScanListView.GridLines = True
        Me.ScanListView.Location = New System.Drawing.Point(10, 46)
        Me.ScanListView.Name = "lvwScan"
        Me.ScanListView.Size = New System.Drawing.Size(1230, 670)
        Me.ScanListView.TabIndex = 9
        Me.ScanListView.UseCompatibleStateImageBehavior = False
        Me.ScanListView.View = System.Windows.Forms.View.Details
        '
        'MultipleShadingBox
        '
        Me.MultipleShadingBox.Enabled = False
        Me.MultipleShadingBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MultipleShadingBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MultipleShadingBox.Location = New System.Drawing.Point(14, 61)
        Me.MultipleShadingBox.Name = "chkByPass1"
        Me.MultipleShadingBox.Size = New System.Drawing.Size(125, 49)
        Me.MultipleShadingBox.TabIndex = 6
        Me.MultipleShadingBox.Text = " Multiple Shading"
        Me.MultipleShadingBox.UseVisualStyleBackColor = True
        '
        'BlankBox
        '
        Me.BlankBox.Enabled = False
        Me.BlankBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BlankBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BlankBox.Location = New System.Drawing.Point(187, 74)
        Me.BlankBox.Name = "chkByPass2"
        Me.BlankBox.Size = New System.Drawing.Size(107, 22)
        Me.BlankBox.TabIndex = 7
        Me.BlankBox.Text = " Blank "
        Me.BlankBox.UseVisualStyleBackColor = True
        '
        'FirstFormOnlyRadio
        '
        Me.FirstFormOnlyRadio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstFormOnlyRadio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FirstFormOnlyRadio.Location = New System.Drawing.Point(187, 28)
        Me.FirstFormOnlyRadio.Name = "optByPass2"
        Me.FirstFormOnlyRadio.Size = New System.Drawing.Size(214, 22)
        Me.FirstFormOnlyRadio.TabIndex = 5
        Me.FirstFormOnlyRadio.TabStop = True
        Me.FirstFormOnlyRadio.Text = "  First Form Only"
        Me.FirstFormOnlyRadio.UseVisualStyleBackColor = True
        '
        'AllFormsRadio
        '
        Me.AllFormsRadio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AllFormsRadio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AllFormsRadio.Location = New System.Drawing.Point(14, 28)
        Me.AllFormsRadio.Name = "optByPass1"
        Me.AllFormsRadio.Size = New System.Drawing.Size(159, 22)
        Me.AllFormsRadio.TabIndex = 4
        Me.AllFormsRadio.TabStop = True
        Me.AllFormsRadio.Text = "  All Forms"
        Me.AllFormsRadio.UseVisualStyleBackColor = True
        '
        'RoundLabel
        '
        Me.RoundLabel.BackColor = System.Drawing.SystemColors.Info
        Me.RoundLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RoundLabel.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RoundLabel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RoundLabel.Location = New System.Drawing.Point(1169, 10)
        Me.RoundLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RoundLabel.Name = "lblRound"
        Me.RoundLabel.Size = New System.Drawing.Size(67, 26)
        Me.RoundLabel.TabIndex = 16
        Me.RoundLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RoundCaption
        '
        Me.RoundCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RoundCaption.ForeColor = System.Drawing.Color.Black
        Me.RoundCaption.Location = New System.Drawing.Point(1069, 10)
        Me.RoundCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RoundCaption.Name = "label3"
        Me.RoundCaption.Size = New System.Drawing.Size(91, 26)
        Me.RoundCaption.TabIndex = 17
        Me.RoundCaption.Text = "Round :"
        Me.RoundCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SessionTitleLabel
        '
        Me.SessionTitleLabel.BackColor = System.Drawing.SystemColors.Info
        Me.SessionTitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SessionTitleLabel.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionTitleLabel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SessionTitleLabel.Location = New System.Drawing.Point(121, 10)
        Me.SessionTitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SessionTitleLabel.Name = "lblSSTitle"
        Me.SessionTitleLabel.Size = New System.Drawing.Size(930, 26)
        Me.SessionTitleLabel.TabIndex = 15
        Me.SessionTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SessionCaption
        '
        Me.SessionCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionCaption.ForeColor = System.Drawing.Color.Black
        Me.SessionCaption.Location = New System.Drawing.Point(10, 13)
        Me.SessionCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SessionCaption.Name = "Label1"
        Me.SessionCaption.Size = New System.Drawing.Size(103, 23)
        Me.SessionCaption.TabIndex = 14
        Me.SessionCaption.Text = "Session :"
        '
        'BypassGroupBox
        '
        Me.BypassGroupBox.Controls.Add(Me.AllFormsRadio)
        Me.BypassGroupBox.Controls.Add(Me.FirstFormOnlyRadio)
        Me.BypassGroupBox.Controls.Add(Me.BlankBox)
        Me.BypassGroupBox.Controls.Add(Me.MultipleShadingBox)
        Me.BypassGroupBox.Controls.Add(Me.ResetButton)
        Me.BypassGroupBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BypassGroupBox.ForeColor = System.Drawing.Color.FromArgb(128, 128, 255)
        Me.BypassGroupBox.Location = New System.Drawing.Point(11, 726)
        Me.BypassGroupBox.Name = "Frame2"
        Me.BypassGroupBox.Size = New System.Drawing.Size(420, 123)
        Me.BypassGroupBox.TabIndex = 18
        Me.BypassGroupBox.TabStop = False
        Me.BypassGroupBox.Text = "[ Bypass Check Setting ]"
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.Info
        Me.ResetButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ResetButton.Location = New System.Drawing.Point(311, 70)
        Me.ResetButton.Name = "cmdBTNReset0"
        Me.ResetButton.Size = New System.Drawing.Size(90, 35)
        Me.ResetButton.TabIndex = 8
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'RejectLabel
        '
        Me.RejectLabel.BackColor = System.Drawing.Color.Ivory
        Me.RejectLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RejectLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectLabel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RejectLabel.Location = New System.Drawing.Point(675, 784)
        Me.RejectLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RejectLabel.Name = "lblReject"
        Me.RejectLabel.Size = New System.Drawing.Size(84, 26)
        Me.RejectLabel.TabIndex = 11
        Me.RejectLabel.Text = "0"
        Me.RejectLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RejectedCaption
        '
        Me.RejectedCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectedCaption.ForeColor = System.Drawing.Color.FromArgb(192, 64, 0)
        Me.RejectedCaption.Location = New System.Drawing.Point(647, 745)
        Me.RejectedCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RejectedCaption.Name = "lblReject0"
        Me.RejectedCaption.Size = New System.Drawing.Size(178, 26)
        Me.RejectedCaption.TabIndex = 13
        Me.RejectedCaption.Text = "Rejected Form(s)"
        '
        'AcceptLabel
        '
        Me.AcceptLabel.BackColor = System.Drawing.Color.Ivory
        Me.AcceptLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AcceptLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptLabel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AcceptLabel.Location = New System.Drawing.Point(485, 785)
        Me.AcceptLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AcceptLabel.Name = "lblAccept"
        Me.AcceptLabel.Size = New System.Drawing.Size(84, 26)
        Me.AcceptLabel.TabIndex = 10
        Me.AcceptLabel.Text = "0"
        Me.AcceptLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AcceptedCaption
        '
        Me.AcceptedCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptedCaption.ForeColor = System.Drawing.Color.Teal
        Me.AcceptedCaption.Location = New System.Drawing.Point(448, 745)
        Me.AcceptedCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AcceptedCaption.Name = "Label2"
        Me.AcceptedCaption.Size = New System.Drawing.Size(188, 26)
        Me.AcceptedCaption.TabIndex = 12
        Me.AcceptedCaption.Text = "Accepted Form(s)"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.FromArgb(192, 192, 0)
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.Image = CType(ImageResources.CloseImage, System.Drawing.Image)
        Me.CloseButton.Location = New System.Drawing.Point(1104, 745)
        Me.CloseButton.Name = "cmdBTNClose3"
        Me.CloseButton.Size = New System.Drawing.Size(115, 37)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.FromArgb(192, 192, 0)
        Me.DeleteButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteButton.Image = CType(ImageResources.DeleteImage, System.Drawing.Image)
        Me.DeleteButton.Location = New System.Drawing.Point(970, 745)
        Me.DeleteButton.Name = "cmdBTNDelete2"
        Me.DeleteButton.Size = New System.Drawing.Size(115, 37)
        Me.DeleteButton.TabIndex = 2
        Me.DeleteButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'ScanButton
        '
        Me.ScanButton.BackColor = System.Drawing.Color.FromArgb(192, 192, 0)
        Me.ScanButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanButton.Image = CType(ImageResources.ScanImage, System.Drawing.Image)
        Me.ScanButton.Location = New System.Drawing.Point(837, 745)
        Me.ScanButton.Name = "cmdBTNScan1"
        Me.ScanButton.Size = New System.Drawing.Size(115, 37)
        Me.ScanButton.TabIndex = 1
        Me.ScanButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ScanButton.UseVisualStyleBackColor = False
        '
        'ScanForm5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1250, 906)
        Me.Controls.Add(Me.SessionTitleLabel)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.RejectLabel)
        Me.Controls.Add(Me.RejectedCaption)
        Me.Controls.Add(Me.AcceptLabel)
        Me.Controls.Add(Me.AcceptedCaption)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.RoundLabel)
        Me.Controls.Add(Me.RoundCaption)
        Me.Controls.Add(Me.SessionCaption)
        Me.Controls.Add(Me.BypassGroupBox)
        Me.Controls.Add(Me.ScanListView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScanSsn"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Scan Forms"
        Me.BypassGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents ScanListView As System.Windows.Forms.ListView
    Friend WithEvents MultipleShadingBox As System.Windows.Forms.CheckBox
    Friend WithEvents BlankBox As System.Windows.Forms.CheckBox
    Friend WithEvents FirstFormOnlyRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AllFormsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RoundLabel As System.Windows.Forms.Label
    Friend WithEvents RoundCaption As System.Windows.Forms.Label
    Friend WithEvents SessionTitleLabel As System.Windows.Forms.Label
    Friend WithEvents SessionCaption As System.Windows.Forms.Label
    Friend WithEvents BypassGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents RejectLabel As System.Windows.Forms.Label
    Friend WithEvents RejectedCaption As System.Windows.Forms.Label
    Friend WithEvents AcceptLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptedCaption As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents ScanButton As System.Windows.Forms.Button
#End Region
End Class
