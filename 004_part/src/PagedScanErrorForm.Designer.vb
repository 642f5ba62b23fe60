<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PagedScanErrorForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScanErrorForm2))
        Me.MessageBox = New System.Windows.Forms.TextBox
        Me.CaptionLabel = New System.Windows.Forms.Label
        Me.MainPanel = New System.Windows.Forms.Panel
        Me.PreviousButton = New System.Windows.Forms.Button
        Me.NextButton = New System.Windows.Forms.Button
        Me.PagePanel = New System.Windows.Forms.Panel
        Me.OkButton = New System.Windows.Forms.Button
        Me.MainPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MessageBox
        '
        Me.MessageBox.BackColor = System.Drawing.Color.Ivory
        Me.MessageBox.Cursor = System.Windows.Forms.Cursors.No
        Me.MessageBox.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.MessageBox.Location = New System.Drawing.Point(4, 367)
        Me.MessageBox.Multiline = True
        Me.MessageBox.Name = "txtMsg"
        Me.MessageBox.ReadOnly = True
        Me.MessageBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.MessageBox.Size = New System.Drawing.Size(429, 185)
        Me.MessageBox.TabIndex = 2
        '
        'CaptionLabel
        '
        Me.CaptionLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CaptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CaptionLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CaptionLabel.ForeColor = System.Drawing.Color.Red
        Me.CaptionLabel.Image = ImageResources.calendar_empty_512x512
        Me.CaptionLabel.Location = New System.Drawing.Point(4, 4)
        Me.CaptionLabel.Name = "Label1"
        Me.CaptionLabel.Size = New System.Drawing.Size(261, 25)
        Me.CaptionLabel.TabIndex = 4
        Me.CaptionLabel.Text = " Scan Errors :-"
        Me.CaptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainPanel
        '
        Me.MainPanel.BackColor = System.Drawing.Color.Honeydew
        Me.MainPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MainPanel.Controls.Add(Me.MessageBox)
        Me.MainPanel.Controls.Add(Me.PreviousButton)
        Me.MainPanel.Controls.Add(Me.NextButton)
        Me.MainPanel.Controls.Add(Me.PagePanel)
        Me.MainPanel.Controls.Add(Me.CaptionLabel)
        Me.MainPanel.Controls.Add(Me.OkButton)
        Me.MainPanel.Location = New System.Drawing.Point(5, 5)
        Me.MainPanel.Name = "Panel1"
        Me.MainPanel.Size = New System.Drawing.Size(438, 557)
        Me.MainPanel.TabIndex = 5
        '
        'PreviousButton
        '
        Me.PreviousButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PreviousButton.BackgroundImage = CType(resources.GetObject("btnPREVIOUS.BackgroundImage"), System.Drawing.Image)
        Me.PreviousButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PreviousButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.PreviousButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.PreviousButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.PreviousButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PreviousButton.ForeColor = System.Drawing.Color.Black
        Me.PreviousButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.PreviousButton.Location = New System.Drawing.Point(311, 4)
        Me.PreviousButton.Name = "btnPREVIOUS"
        Me.PreviousButton.Size = New System.Drawing.Size(36, 25)
        Me.PreviousButton.TabIndex = 7
        Me.PreviousButton.Text = "<"
        Me.PreviousButton.UseVisualStyleBackColor = False
        '
        'NextButton
        '
        Me.NextButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NextButton.BackgroundImage = CType(resources.GetObject("btnNEXT.BackgroundImage"), System.Drawing.Image)
        Me.NextButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.NextButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.NextButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.NextButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.NextButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NextButton.ForeColor = System.Drawing.Color.Black
        Me.NextButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NextButton.Location = New System.Drawing.Point(269, 4)
        Me.NextButton.Name = "btnNEXT"
        Me.NextButton.Size = New System.Drawing.Size(37, 25)
        Me.NextButton.TabIndex = 6
        Me.NextButton.Text = ">"
        Me.NextButton.UseVisualStyleBackColor = False
        '
        'PagePanel
        '
        Me.PagePanel.BackColor = System.Drawing.Color.GhostWhite
        Me.PagePanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PagePanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PagePanel.Location = New System.Drawing.Point(4, 31)
        Me.PagePanel.Name = "pnlFormPage"
        Me.PagePanel.Size = New System.Drawing.Size(429, 330)
        Me.PagePanel.TabIndex = 5
        '
        'OkButton
        '
        Me.OkButton.BackColor = System.Drawing.Color.Yellow
        Me.OkButton.BackgroundImage = ImageResources.calendar_empty_512x512
        Me.OkButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OkButton.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.DimGray
        Me.OkButton.Location = New System.Drawing.Point(349, 4)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(84, 25)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = "CLOSE"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'PagedScanErrorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(452, 569)
        Me.Controls.Add(Me.MainPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmError"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scan Errors"
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MessageBox As System.Windows.Forms.TextBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Friend WithEvents PagePanel As System.Windows.Forms.Panel
    Friend WithEvents PreviousButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
End Class
