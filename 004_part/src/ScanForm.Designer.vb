<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScanForm))
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ScanListView = New System.Windows.Forms.ListView()
        Me.SsNoLabel = New System.Windows.Forms.Label()
        Me.StudNoTypeLabel = New System.Windows.Forms.Label()
        Me.KeyComboBox = New System.Windows.Forms.ComboBox()
        Me.BypassGroupBox = New System.Windows.Forms.GroupBox()
        Me.MultipleCheckBox = New System.Windows.Forms.CheckBox()
        Me.BlankCheckBox = New System.Windows.Forms.CheckBox()
        Me.RejectedCaptionLabel = New System.Windows.Forms.Label()
        Me.AcceptedCaptionLabel = New System.Windows.Forms.Label()
        Me.ButtonTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ScanButton = New System.Windows.Forms.Button()
        Me.SkipLabel = New System.Windows.Forms.Label()
        Me.RejectCountLabel = New System.Windows.Forms.Label()
        Me.AcceptCountLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SkipCheckBox = New System.Windows.Forms.CheckBox()
        Me.SkipPanel = New System.Windows.Forms.Panel()
        Me.ViewScanButton = New System.Windows.Forms.Button()
        Me.BypassGroupBox.SuspendLayout()
        Me.SkipPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TitleLabel.ForeColor = System.Drawing.Color.Gray
        Me.TitleLabel.Location = New System.Drawing.Point(7, 6)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TitleLabel.Name = "Label1"
        Me.TitleLabel.Size = New System.Drawing.Size(123, 26)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "Test Title :"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lvwSCAN
        '
        Me.ScanListView.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.ScanListView.BackgroundImageTiled = True
        Me.ScanListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanListView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ScanListView.FullRowSelect = True
        Me.ScanListView.GridLines = True
        Me.ScanListView.HideSelection = False
        Me.ScanListView.Location = New System.Drawing.Point(7, 39)
        Me.ScanListView.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ScanListView.Name = "lvwSCAN"
        Me.ScanListView.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ScanListView.Size = New System.Drawing.Size(1193, 600)
        Me.ScanListView.TabIndex = 0
        Me.ScanListView.UseCompatibleStateImageBehavior = False
        Me.ScanListView.View = System.Windows.Forms.View.Details
        '
        'lblSSNo
        '
        Me.SsNoLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.SsNoLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SsNoLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SsNoLabel.ForeColor = System.Drawing.Color.Gray
        Me.SsNoLabel.Location = New System.Drawing.Point(135, 5)
        Me.SsNoLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SsNoLabel.Name = "lblSSNo"
        Me.SsNoLabel.Size = New System.Drawing.Size(560, 26)
        Me.SsNoLabel.TabIndex = 8
        Me.SsNoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.StudNoTypeLabel.BackColor = System.Drawing.Color.Transparent
        Me.StudNoTypeLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.StudNoTypeLabel.ForeColor = System.Drawing.Color.Gray
        Me.StudNoTypeLabel.Location = New System.Drawing.Point(701, 7)
        Me.StudNoTypeLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.StudNoTypeLabel.Name = "Label4"
        Me.StudNoTypeLabel.Size = New System.Drawing.Size(216, 26)
        Me.StudNoTypeLabel.TabIndex = 15
        Me.StudNoTypeLabel.Text = "Student No. Type :"
        Me.StudNoTypeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboKEY
        '
        Me.KeyComboBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.KeyComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KeyComboBox.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.KeyComboBox.FormattingEnabled = True
        Me.KeyComboBox.IntegralHeight = False
        Me.KeyComboBox.Items.AddRange(New Object() {"R - Registration Number", "I - Index Number", "N - NRIC Number"})
        Me.KeyComboBox.Location = New System.Drawing.Point(933, 5)
        Me.KeyComboBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.KeyComboBox.Name = "cboKEY"
        Me.KeyComboBox.Size = New System.Drawing.Size(267, 25)
        Me.KeyComboBox.TabIndex = 16
        '
        'GroupBox1
        '
        Me.BypassGroupBox.Controls.Add(Me.MultipleCheckBox)
        Me.BypassGroupBox.Controls.Add(Me.BlankCheckBox)
        Me.BypassGroupBox.Font = New System.Drawing.Font("Courier New", 8.2!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.BypassGroupBox.ForeColor = System.Drawing.Color.Black
        Me.BypassGroupBox.Location = New System.Drawing.Point(8, 655)
        Me.BypassGroupBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BypassGroupBox.Name = "GroupBox1"
        Me.BypassGroupBox.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BypassGroupBox.Size = New System.Drawing.Size(304, 70)
        Me.BypassGroupBox.TabIndex = 25
        Me.BypassGroupBox.TabStop = False
        Me.BypassGroupBox.Text = "[ Bypass Check Setting ]"
        '
        'chkMULTIPLE
        '
        Me.MultipleCheckBox.AutoSize = True
        Me.MultipleCheckBox.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MultipleCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.MultipleCheckBox.Location = New System.Drawing.Point(136, 30)
        Me.MultipleCheckBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MultipleCheckBox.Name = "chkMULTIPLE"
        Me.MultipleCheckBox.Size = New System.Drawing.Size(102, 20)
        Me.MultipleCheckBox.TabIndex = 1
        Me.MultipleCheckBox.Text = " Multiple"
        Me.MultipleCheckBox.UseVisualStyleBackColor = True
        '
        'chkBLANK
        '
        Me.BlankCheckBox.AutoSize = True
        Me.BlankCheckBox.Checked = True
        Me.BlankCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BlankCheckBox.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BlankCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BlankCheckBox.Location = New System.Drawing.Point(15, 30)
        Me.BlankCheckBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BlankCheckBox.Name = "chkBLANK"
        Me.BlankCheckBox.Size = New System.Drawing.Size(78, 20)
        Me.BlankCheckBox.TabIndex = 0
        Me.BlankCheckBox.Text = " Blank"
        Me.BlankCheckBox.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.RejectedCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.RejectedCaptionLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.RejectedCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.RejectedCaptionLabel.Location = New System.Drawing.Point(536, 655)
        Me.RejectedCaptionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RejectedCaptionLabel.Name = "Label7"
        Me.RejectedCaptionLabel.Size = New System.Drawing.Size(192, 21)
        Me.RejectedCaptionLabel.TabIndex = 28
        Me.RejectedCaptionLabel.Text = "Rejected Form(s)"
        '
        'Label3
        '
        Me.AcceptedCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.AcceptedCaptionLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.AcceptedCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.AcceptedCaptionLabel.Location = New System.Drawing.Point(323, 655)
        Me.AcceptedCaptionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AcceptedCaptionLabel.Name = "Label3"
        Me.AcceptedCaptionLabel.Size = New System.Drawing.Size(209, 21)
        Me.AcceptedCaptionLabel.TabIndex = 26
        Me.AcceptedCaptionLabel.Text = "Accepted Form(s)"
        '
        'btnSAVE
        '
        Me.SaveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Image = ImageResources.save32x32
        Me.SaveButton.Location = New System.Drawing.Point(961, 689)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(113, 37)
        Me.SaveButton.TabIndex = 3
        Me.ButtonTips.SetToolTip(Me.SaveButton, "Save Scan Record")
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'btnDELETE
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteButton.Image = ImageResources.deleteRecord48x48
        Me.DeleteButton.Location = New System.Drawing.Point(843, 689)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.Size = New System.Drawing.Size(112, 37)
        Me.DeleteButton.TabIndex = 2
        Me.ButtonTips.SetToolTip(Me.DeleteButton, "Delete Record")
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'btnSCAN
        '
        Me.ScanButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ScanButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ScanButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanButton.Image = ImageResources.scanFLD16
        Me.ScanButton.Location = New System.Drawing.Point(721, 689)
        Me.ScanButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ScanButton.Name = "btnSCAN"
        Me.ScanButton.Size = New System.Drawing.Size(115, 37)
        Me.ScanButton.TabIndex = 1
        Me.ButtonTips.SetToolTip(Me.ScanButton, "Activate Scan Process")
        Me.ScanButton.UseVisualStyleBackColor = False
        '
        'lblSKIPSTUDNOTYPE
        '
        Me.SkipLabel.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold)
        Me.SkipLabel.ForeColor = System.Drawing.Color.DarkGray
        Me.SkipLabel.Location = New System.Drawing.Point(29, 6)
        Me.SkipLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SkipLabel.Name = "lblSKIPSTUDNOTYPE"
        Me.SkipLabel.Size = New System.Drawing.Size(300, 23)
        Me.SkipLabel.TabIndex = 32
        Me.SkipLabel.Text = "Skip Student No. Type Check"
        Me.SkipLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonTips.SetToolTip(Me.SkipLabel, "By checking this option all validation checks including Student No. will be skipp" & _
                "ed.")
        '
        'lblREJECT
        '
        Me.RejectCountLabel.BackColor = System.Drawing.Color.White
        Me.RejectCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RejectCountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectCountLabel.ForeColor = System.Drawing.Color.Red
        Me.RejectCountLabel.Image = CType(resources.GetObject("lblREJECT.Image"), System.Drawing.Image)
        Me.RejectCountLabel.Location = New System.Drawing.Point(536, 693)
        Me.RejectCountLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RejectCountLabel.Name = "lblREJECT"
        Me.RejectCountLabel.Size = New System.Drawing.Size(151, 31)
        Me.RejectCountLabel.TabIndex = 29
        Me.RejectCountLabel.Text = "0"
        Me.RejectCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblACCEPT
        '
        Me.AcceptCountLabel.BackColor = System.Drawing.Color.White
        Me.AcceptCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AcceptCountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptCountLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AcceptCountLabel.Image = CType(resources.GetObject("lblACCEPT.Image"), System.Drawing.Image)
        Me.AcceptCountLabel.Location = New System.Drawing.Point(325, 693)
        Me.AcceptCountLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AcceptCountLabel.Name = "lblACCEPT"
        Me.AcceptCountLabel.Size = New System.Drawing.Size(157, 31)
        Me.AcceptCountLabel.TabIndex = 27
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
        Me.CloseButton.Image = ImageResources.exitNoBlue
        Me.CloseButton.Location = New System.Drawing.Point(1080, 689)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(113, 37)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'chkSKIPSTUDNOTYPE
        '
        Me.SkipCheckBox.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SkipCheckBox.ForeColor = System.Drawing.Color.DarkGray
        Me.SkipCheckBox.Location = New System.Drawing.Point(5, 4)
        Me.SkipCheckBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SkipCheckBox.Name = "chkSKIPSTUDNOTYPE"
        Me.SkipCheckBox.Size = New System.Drawing.Size(24, 27)
        Me.SkipCheckBox.TabIndex = 30
        Me.SkipCheckBox.UseVisualStyleBackColor = False
        '
        'pnlSKIPSTUDNOTYPE
        '
        Me.SkipPanel.BackColor = System.Drawing.Color.Transparent
        Me.SkipPanel.Controls.Add(Me.SkipLabel)
        Me.SkipPanel.Controls.Add(Me.SkipCheckBox)
        Me.SkipPanel.Location = New System.Drawing.Point(861, 645)
        Me.SkipPanel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SkipPanel.Name = "pnlSKIPSTUDNOTYPE"
        Me.SkipPanel.Size = New System.Drawing.Size(340, 34)
        Me.SkipPanel.TabIndex = 31
        '
        'btnViewScan
        '
        Me.ViewScanButton.BackColor = System.Drawing.Color.Gainsboro
        Me.ViewScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Bold)
        Me.ViewScanButton.Location = New System.Drawing.Point(721, 645)
        Me.ViewScanButton.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ViewScanButton.Name = "btnViewScan"
        Me.ViewScanButton.Size = New System.Drawing.Size(120, 38)
        Me.ViewScanButton.TabIndex = 32
        Me.ViewScanButton.Text = "View Scan"
        Me.ViewScanButton.UseVisualStyleBackColor = False
        '
        'frmScan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(1211, 774)
        Me.ControlBox = False
        Me.Controls.Add(Me.ViewScanButton)
        Me.Controls.Add(Me.RejectCountLabel)
        Me.Controls.Add(Me.RejectedCaptionLabel)
        Me.Controls.Add(Me.AcceptCountLabel)
        Me.Controls.Add(Me.AcceptedCaptionLabel)
        Me.Controls.Add(Me.BypassGroupBox)
        Me.Controls.Add(Me.KeyComboBox)
        Me.Controls.Add(Me.StudNoTypeLabel)
        Me.Controls.Add(Me.SsNoLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.ScanListView)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.SkipPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScan"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form Scan"
        Me.BypassGroupBox.ResumeLayout(False)
        Me.BypassGroupBox.PerformLayout()
        Me.SkipPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ScanListView As System.Windows.Forms.ListView
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SsNoLabel As System.Windows.Forms.Label
    Friend WithEvents StudNoTypeLabel As System.Windows.Forms.Label
    Friend WithEvents KeyComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents BypassGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MultipleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BlankCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RejectCountLabel As System.Windows.Forms.Label
    Friend WithEvents RejectedCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptCountLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptedCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents ButtonTips As System.Windows.Forms.ToolTip
    Friend WithEvents SkipCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SkipPanel As System.Windows.Forms.Panel
    Friend WithEvents SkipLabel As System.Windows.Forms.Label
    Friend WithEvents ViewScanButton As System.Windows.Forms.Button

End Class
