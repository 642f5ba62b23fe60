<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutForm2))
        Me.DisclaimerLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.LicenseLabel = New System.Windows.Forms.Label()
        Me.InfoPanel = New System.Windows.Forms.Panel()
        Me.LicenseBox = New System.Windows.Forms.PictureBox()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.BuildLabel = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.InfoPanel.SuspendLayout()
        CType(Me.LicenseBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDisclaimer
        '
        Me.DisclaimerLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.DisclaimerLabel.ForeColor = System.Drawing.Color.Gray
        Me.DisclaimerLabel.Location = New System.Drawing.Point(7, 235)
        Me.DisclaimerLabel.Name = "lblDisclaimer"
        Me.DisclaimerLabel.Size = New System.Drawing.Size(397, 46)
        Me.DisclaimerLabel.TabIndex = 0
        Me.DisclaimerLabel.Text = "Warning: This computer program is protected by copyright law. Unauthorised reprod" & _
            "uction or distribution of this program, or any portion of this program is prohib" & _
            "ited."
        '
        'lblTitle
        '
        Me.TitleLabel.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.DimGray
        Me.TitleLabel.Location = New System.Drawing.Point(53, 2)
        Me.TitleLabel.Name = "lblTitle"
        Me.TitleLabel.Size = New System.Drawing.Size(400, 30)
        Me.TitleLabel.TabIndex = 3
        Me.TitleLabel.Text = "Application Title"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVersion
        '
        Me.VersionLabel.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLabel.ForeColor = System.Drawing.Color.DarkOrange
        Me.VersionLabel.Location = New System.Drawing.Point(171, 32)
        Me.VersionLabel.Name = "lblVersion"
        Me.VersionLabel.Size = New System.Drawing.Size(181, 25)
        Me.VersionLabel.TabIndex = 4
        Me.VersionLabel.Text = "Version"
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLicense
        '
        Me.LicenseLabel.AllowDrop = True
        Me.LicenseLabel.BackColor = System.Drawing.Color.Transparent
        Me.LicenseLabel.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicenseLabel.ForeColor = System.Drawing.Color.Gray
        Me.LicenseLabel.Location = New System.Drawing.Point(53, 88)
        Me.LicenseLabel.Name = "lblLicense"
        Me.LicenseLabel.Size = New System.Drawing.Size(276, 26)
        Me.LicenseLabel.TabIndex = 5
        Me.LicenseLabel.Text = "This product is licensed to:"
        Me.LicenseLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.InfoPanel.BackColor = System.Drawing.Color.Ivory
        Me.InfoPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.InfoPanel.Controls.Add(Me.LicenseBox)
        Me.InfoPanel.Controls.Add(Me.LicenseLabel)
        Me.InfoPanel.Controls.Add(Me.LogoPictureBox)
        Me.InfoPanel.Controls.Add(Me.TitleLabel)
        Me.InfoPanel.Controls.Add(Me.VersionLabel)
        Me.InfoPanel.Location = New System.Drawing.Point(2, 1)
        Me.InfoPanel.Name = "Panel1"
        Me.InfoPanel.Size = New System.Drawing.Size(500, 207)
        Me.InfoPanel.TabIndex = 7
        '
        'PictureBox2
        '
        Me.LicenseBox.BackColor = System.Drawing.Color.White
        Me.LicenseBox.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.LicenseBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.LicenseBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LicenseBox.InitialImage = Nothing
        Me.LicenseBox.Location = New System.Drawing.Point(53, 117)
        Me.LicenseBox.Name = "PictureBox2"
        Me.LicenseBox.Size = New System.Drawing.Size(440, 82)
        Me.LicenseBox.TabIndex = 2
        Me.LicenseBox.TabStop = False
        '
        'PictureBox1
        '
        Me.LogoPictureBox.BackgroundImage = ImageResources.STAAbout
        Me.LogoPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.LogoPictureBox.InitialImage = Nothing
        Me.LogoPictureBox.Location = New System.Drawing.Point(-2, 2)
        Me.LogoPictureBox.Name = "PictureBox1"
        Me.LogoPictureBox.Size = New System.Drawing.Size(49, 197)
        Me.LogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LogoPictureBox.TabIndex = 1
        Me.LogoPictureBox.TabStop = False
        '
        'Label1
        '
        Me.BuildLabel.Font = New System.Drawing.Font("Arial", 9.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.BuildLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BuildLabel.Location = New System.Drawing.Point(6, 213)
        Me.BuildLabel.Name = "Label1"
        Me.BuildLabel.Size = New System.Drawing.Size(488, 16)
        Me.BuildLabel.TabIndex = 8
        Me.BuildLabel.Text = "Build On ScanTools Plus SDK 8.3.13 Type Library"
        '
        'btnOK
        '
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.OkButton.FlatAppearance.BorderSize = 0
        Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OkButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.OkButton.Image = ImageResources.STACloseImage
        Me.OkButton.Location = New System.Drawing.Point(416, 244)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(80, 28)
        Me.OkButton.TabIndex = 6
        Me.OkButton.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'frmAboutSTA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LemonChiffon
        Me.ClientSize = New System.Drawing.Size(505, 283)
        Me.ControlBox = False
        Me.Controls.Add(Me.BuildLabel)
        Me.Controls.Add(Me.InfoPanel)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.DisclaimerLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAboutSTA"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " About"
        Me.InfoPanel.ResumeLayout(False)
        CType(Me.LicenseBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DisclaimerLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseBox As System.Windows.Forms.PictureBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents LicenseLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents InfoPanel As System.Windows.Forms.Panel
    Friend WithEvents BuildLabel As System.Windows.Forms.Label
End Class
