<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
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
        Me.DisclaimerLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.LicenseLabel = New System.Windows.Forms.Label()
        Me.InfoPanel = New System.Windows.Forms.Panel()
        Me.SchoolLabel = New System.Windows.Forms.Label()
        Me.BuildLabel = New System.Windows.Forms.Label()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.InfoPanel.SuspendLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DisclaimerLabel
        '
        Me.DisclaimerLabel.BackColor = System.Drawing.Color.Transparent
        Me.DisclaimerLabel.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.DisclaimerLabel.ForeColor = System.Drawing.Color.Gray
        Me.DisclaimerLabel.Location = New System.Drawing.Point(9, 300)
        Me.DisclaimerLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DisclaimerLabel.Name = "lblDisclaimer"
        Me.DisclaimerLabel.Size = New System.Drawing.Size(539, 98)
        Me.DisclaimerLabel.TabIndex = 0
        Me.DisclaimerLabel.Text = "Warning: This computer program is protected by copyright law. Unauthorised reprod" & _
            "uction or distribution of this program, or any portion of this program is prohib" & _
            "ited."
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.Font = New System.Drawing.Font("Century Gothic", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.TitleLabel.ForeColor = System.Drawing.Color.DarkGray
        Me.TitleLabel.Location = New System.Drawing.Point(12, 5)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TitleLabel.Name = "lblTitle"
        Me.TitleLabel.Size = New System.Drawing.Size(511, 68)
        Me.TitleLabel.TabIndex = 3
        Me.TitleLabel.Text = "Application Title"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'VersionLabel
        '
        Me.VersionLabel.BackColor = System.Drawing.Color.Transparent
        Me.VersionLabel.Font = New System.Drawing.Font("Century Gothic", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLabel.ForeColor = System.Drawing.Color.DarkOrange
        Me.VersionLabel.Location = New System.Drawing.Point(12, 76)
        Me.VersionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.VersionLabel.Name = "lblVersion"
        Me.VersionLabel.Size = New System.Drawing.Size(515, 31)
        Me.VersionLabel.TabIndex = 4
        Me.VersionLabel.Text = "Version"
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LicenseLabel
        '
        Me.LicenseLabel.AllowDrop = True
        Me.LicenseLabel.BackColor = System.Drawing.Color.Transparent
        Me.LicenseLabel.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicenseLabel.ForeColor = System.Drawing.Color.Gray
        Me.LicenseLabel.Location = New System.Drawing.Point(12, 118)
        Me.LicenseLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LicenseLabel.Name = "lblLicense"
        Me.LicenseLabel.Size = New System.Drawing.Size(508, 22)
        Me.LicenseLabel.TabIndex = 5
        Me.LicenseLabel.Text = "This product is licensed to:"
        Me.LicenseLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'InfoPanel
        '
        Me.InfoPanel.BackColor = System.Drawing.Color.Ivory
        Me.InfoPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.InfoPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.InfoPanel.Controls.Add(Me.SchoolLabel)
        Me.InfoPanel.Controls.Add(Me.LicenseLabel)
        Me.InfoPanel.Controls.Add(Me.TitleLabel)
        Me.InfoPanel.Controls.Add(Me.VersionLabel)
        Me.InfoPanel.Location = New System.Drawing.Point(120, 6)
        Me.InfoPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.InfoPanel.Name = "Panel1"
        Me.InfoPanel.Size = New System.Drawing.Size(545, 253)
        Me.InfoPanel.TabIndex = 7
        '
        'SchoolLabel
        '
        Me.SchoolLabel.BackColor = System.Drawing.Color.White
        Me.SchoolLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SchoolLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SchoolLabel.Font = New System.Drawing.Font("Arial", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SchoolLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.SchoolLabel.Location = New System.Drawing.Point(16, 149)
        Me.SchoolLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SchoolLabel.Name = "lblSCHOOL"
        Me.SchoolLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SchoolLabel.Size = New System.Drawing.Size(516, 87)
        Me.SchoolLabel.TabIndex = 34
        Me.SchoolLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SchoolLabel.UseMnemonic = False
        '
        'BuildLabel
        '
        Me.BuildLabel.BackColor = System.Drawing.Color.Transparent
        Me.BuildLabel.Font = New System.Drawing.Font("Arial", 7.5!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                        Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.BuildLabel.ForeColor = System.Drawing.Color.SandyBrown
        Me.BuildLabel.Location = New System.Drawing.Point(8, 270)
        Me.BuildLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.BuildLabel.Name = "Label1"
        Me.BuildLabel.Size = New System.Drawing.Size(653, 20)
        Me.BuildLabel.TabIndex = 8
        Me.BuildLabel.Text = "Build On ScanTools Plus SDK 8.3.13 Type Library"
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.BackColor = System.Drawing.Color.White
        Me.LogoPictureBox.BackgroundImage = ImageResources.AboutBackground
        Me.LogoPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.LogoPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LogoPictureBox.Image = ImageResources.AboutLogo
        Me.LogoPictureBox.Location = New System.Drawing.Point(7, 6)
        Me.LogoPictureBox.Margin = New System.Windows.Forms.Padding(4)
        Me.LogoPictureBox.Name = "PictureBox1"
        Me.LogoPictureBox.Size = New System.Drawing.Size(109, 253)
        Me.LogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPictureBox.TabIndex = 1
        Me.LogoPictureBox.TabStop = False
        '
        'OkButton
        '
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.BackColor = System.Drawing.Color.Orange
        Me.OkButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.OkButton.FlatAppearance.BorderSize = 0
        Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OkButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.OkButton.Image = ImageResources.Login
        Me.OkButton.Location = New System.Drawing.Point(551, 306)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(4)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(111, 37)
        Me.OkButton.TabIndex = 6
        Me.OkButton.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'AboutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(672, 436)
        Me.ControlBox = False
        Me.Controls.Add(Me.BuildLabel)
        Me.Controls.Add(Me.InfoPanel)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.DisclaimerLabel)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " About"
        Me.InfoPanel.ResumeLayout(False)
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DisclaimerLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents InfoPanel As System.Windows.Forms.Panel
    Friend WithEvents BuildLabel As System.Windows.Forms.Label
    Public WithEvents SchoolLabel As System.Windows.Forms.Label
End Class
