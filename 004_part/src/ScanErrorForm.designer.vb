<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanErrorForm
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
        Me.MessageBox = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.HeaderPanel = New System.Windows.Forms.Panel()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.PreviousButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.PageTextLabel = New System.Windows.Forms.Label()
        Me.PagePanel = New System.Windows.Forms.Panel()
        Me.ZoomViewer = New ZPBlib.ZoomPictureBox()
        Me.HeaderPanel.SuspendLayout()
        Me.PagePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MessageBox
        '
        Me.MessageBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MessageBox.Cursor = System.Windows.Forms.Cursors.No
        Me.MessageBox.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.MessageBox.Location = New System.Drawing.Point(5, 491)
        Me.MessageBox.Margin = New System.Windows.Forms.Padding(4)
        Me.MessageBox.Multiline = True
        Me.MessageBox.Name = "txtMSG"
        Me.MessageBox.ReadOnly = True
        Me.MessageBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.MessageBox.Size = New System.Drawing.Size(571, 184)
        Me.MessageBox.TabIndex = 2
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TitleLabel.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.IndianRed
        Me.TitleLabel.Image = ImageResources.about
        Me.TitleLabel.Location = New System.Drawing.Point(5, 5)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TitleLabel.Name = "Label1"
        Me.TitleLabel.Size = New System.Drawing.Size(310, 30)
        Me.TitleLabel.TabIndex = 4
        Me.TitleLabel.Text = "  Scan Errors :-"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HeaderPanel
        '
        Me.HeaderPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.HeaderPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HeaderPanel.Controls.Add(Me.MessageBox)
        Me.HeaderPanel.Controls.Add(Me.TitleLabel)
        Me.HeaderPanel.Controls.Add(Me.OkButton)
        Me.HeaderPanel.Controls.Add(Me.PreviousButton)
        Me.HeaderPanel.Controls.Add(Me.NextButton)
        Me.HeaderPanel.Controls.Add(Me.PageTextLabel)
        Me.HeaderPanel.Controls.Add(Me.PagePanel)
        Me.HeaderPanel.Location = New System.Drawing.Point(3, 2)
        Me.HeaderPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.HeaderPanel.Name = "Panel1"
        Me.HeaderPanel.Size = New System.Drawing.Size(587, 684)
        Me.HeaderPanel.TabIndex = 5
        '
        'OkButton
        '
        Me.OkButton.BackColor = System.Drawing.Color.Salmon
        Me.OkButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OkButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.OkButton.Location = New System.Drawing.Point(544, 5)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(4)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(33, 31)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = "X"
        Me.OkButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'PreviousButton
        '
        Me.PreviousButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PreviousButton.BackgroundImage = ImageResources.btmUP_8
        Me.PreviousButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PreviousButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.PreviousButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.PreviousButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.PreviousButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PreviousButton.ForeColor = System.Drawing.Color.Black
        Me.PreviousButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.PreviousButton.Location = New System.Drawing.Point(504, 5)
        Me.PreviousButton.Margin = New System.Windows.Forms.Padding(4)
        Me.PreviousButton.Name = "btnPREVIOUS"
        Me.PreviousButton.Size = New System.Drawing.Size(37, 30)
        Me.PreviousButton.TabIndex = 7
        Me.PreviousButton.Text = "<"
        Me.PreviousButton.UseVisualStyleBackColor = False
        '
        'NextButton
        '
        Me.NextButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NextButton.BackgroundImage = ImageResources.btmUP_8
        Me.NextButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.NextButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.NextButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.NextButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.NextButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NextButton.ForeColor = System.Drawing.Color.Black
        Me.NextButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.NextButton.Location = New System.Drawing.Point(319, 5)
        Me.NextButton.Margin = New System.Windows.Forms.Padding(4)
        Me.NextButton.Name = "btnNEXT"
        Me.NextButton.Size = New System.Drawing.Size(39, 30)
        Me.NextButton.TabIndex = 6
        Me.NextButton.Text = ">"
        Me.NextButton.UseVisualStyleBackColor = False
        '
        'PageTextLabel
        '
        Me.PageTextLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PageTextLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PageTextLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.PageTextLabel.ForeColor = System.Drawing.Color.Black
        Me.PageTextLabel.Location = New System.Drawing.Point(319, 5)
        Me.PageTextLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PageTextLabel.Name = "lblPAGETEXT"
        Me.PageTextLabel.Size = New System.Drawing.Size(223, 30)
        Me.PageTextLabel.TabIndex = 8
        Me.PageTextLabel.Text = "Page 0 of 0"
        Me.PageTextLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PagePanel
        '
        Me.PagePanel.BackColor = System.Drawing.SystemColors.Control
        Me.PagePanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PagePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PagePanel.Controls.Add(Me.ZoomViewer)
        Me.PagePanel.Location = New System.Drawing.Point(5, 37)
        Me.PagePanel.Margin = New System.Windows.Forms.Padding(4)
        Me.PagePanel.MaximumSize = New System.Drawing.Size(571, 450)
        Me.PagePanel.Name = "pnlFormPage"
        Me.PagePanel.Size = New System.Drawing.Size(571, 450)
        Me.PagePanel.TabIndex = 5
        '
        'ZoomViewer
        '
        Me.ZoomViewer.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ZoomViewer.EnableMouseDragging = True
        Me.ZoomViewer.EnableMouseWheelZooming = True
        Me.ZoomViewer.Image = Nothing
        Me.ZoomViewer.ImagePosition = New System.Drawing.Point(0, 0)
        Me.ZoomViewer.Location = New System.Drawing.Point(3, 3)
        Me.ZoomViewer.Margin = New System.Windows.Forms.Padding(4)
        Me.ZoomViewer.MaximumZoomFactor = 64.0R
        Me.ZoomViewer.MinimumImageHeight = 100
        Me.ZoomViewer.MinimumImageWidth = 100
        Me.ZoomViewer.MouseWheelDivisor = 4000
        Me.ZoomViewer.Name = "ZoomPicForm"
        Me.ZoomViewer.Size = New System.Drawing.Size(563, 442)
        Me.ZoomViewer.TabIndex = 30
        Me.ZoomViewer.ZoomFactor = 0.0R
        '
        'ScanErrorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(595, 693)
        Me.Controls.Add(Me.HeaderPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIError"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scan Errors"
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.PagePanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MessageBox As System.Windows.Forms.TextBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderPanel As System.Windows.Forms.Panel
    Friend WithEvents PagePanel As System.Windows.Forms.Panel
    Friend WithEvents PreviousButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents PageTextLabel As System.Windows.Forms.Label
    Friend WithEvents ZoomViewer As ZPBlib.ZoomPictureBox
End Class
