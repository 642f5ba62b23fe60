<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PageViewerForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PageViewerForm))
        Me.DownButton = New System.Windows.Forms.Button()
        Me.UpButton = New System.Windows.Forms.Button()
        Me.BottomButton = New System.Windows.Forms.Button()
        Me.TopButton = New System.Windows.Forms.Button()
        Me.FormIdTextBox = New System.Windows.Forms.TextBox()
        Me.FormNoLabel = New System.Windows.Forms.Label()
        Me.ActualButton = New System.Windows.Forms.Button()
        Me.FullViewButton = New System.Windows.Forms.Button()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ImageViewer = New ZPBlib.ZoomPictureBox()
        Me.SuspendLayout()
        '
        'DownButton
        '
        Me.DownButton.BackColor = System.Drawing.Color.Snow
        Me.DownButton.BackgroundImage = CType(resources.GetObject("btnDOWN.BackgroundImage"), System.Drawing.Image)
        Me.DownButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.DownButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DownButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.DownButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSalmon
        Me.DownButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DownButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DownButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.DownButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DownButton.Location = New System.Drawing.Point(489, 4)
        Me.DownButton.Margin = New System.Windows.Forms.Padding(4)
        Me.DownButton.Name = "btnDOWN"
        Me.DownButton.Size = New System.Drawing.Size(37, 28)
        Me.DownButton.TabIndex = 23
        Me.DownButton.Text = ">"
        Me.DownButton.UseVisualStyleBackColor = False
        '
        'UpButton
        '
        Me.UpButton.BackColor = System.Drawing.Color.Snow
        Me.UpButton.BackgroundImage = CType(resources.GetObject("btnUP.BackgroundImage"), System.Drawing.Image)
        Me.UpButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.UpButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UpButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.UpButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSalmon
        Me.UpButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UpButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UpButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.UpButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.UpButton.Location = New System.Drawing.Point(449, 4)
        Me.UpButton.Margin = New System.Windows.Forms.Padding(4)
        Me.UpButton.Name = "btnUP"
        Me.UpButton.Size = New System.Drawing.Size(37, 28)
        Me.UpButton.TabIndex = 22
        Me.UpButton.Text = "<"
        Me.UpButton.UseVisualStyleBackColor = False
        '
        'BottomButton
        '
        Me.BottomButton.BackColor = System.Drawing.Color.Snow
        Me.BottomButton.BackgroundImage = CType(resources.GetObject("btnBOTTOM.BackgroundImage"), System.Drawing.Image)
        Me.BottomButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BottomButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BottomButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.BottomButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSalmon
        Me.BottomButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BottomButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BottomButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BottomButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BottomButton.Location = New System.Drawing.Point(528, 4)
        Me.BottomButton.Margin = New System.Windows.Forms.Padding(4)
        Me.BottomButton.Name = "btnBOTTOM"
        Me.BottomButton.Size = New System.Drawing.Size(40, 28)
        Me.BottomButton.TabIndex = 21
        Me.BottomButton.Text = ">|"
        Me.BottomButton.UseVisualStyleBackColor = False
        '
        'TopButton
        '
        Me.TopButton.BackColor = System.Drawing.Color.Snow
        Me.TopButton.BackgroundImage = CType(resources.GetObject("btnTOP.BackgroundImage"), System.Drawing.Image)
        Me.TopButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TopButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TopButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.TopButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSalmon
        Me.TopButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TopButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TopButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TopButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TopButton.Location = New System.Drawing.Point(407, 4)
        Me.TopButton.Margin = New System.Windows.Forms.Padding(4)
        Me.TopButton.Name = "btnTOP"
        Me.TopButton.Size = New System.Drawing.Size(40, 28)
        Me.TopButton.TabIndex = 20
        Me.TopButton.Text = "|<"
        Me.TopButton.UseVisualStyleBackColor = False
        '
        'FormIdTextBox
        '
        Me.FormIdTextBox.BackColor = System.Drawing.Color.Gray
        Me.FormIdTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormIdTextBox.ForeColor = System.Drawing.Color.Yellow
        Me.FormIdTextBox.Location = New System.Drawing.Point(119, 7)
        Me.FormIdTextBox.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.FormIdTextBox.Name = "lblFormID"
        Me.FormIdTextBox.ReadOnly = True
        Me.FormIdTextBox.Size = New System.Drawing.Size(280, 26)
        Me.FormIdTextBox.TabIndex = 19
        '
        'FormNoLabel
        '
        Me.FormNoLabel.BackColor = System.Drawing.Color.Transparent
        Me.FormNoLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.FormNoLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FormNoLabel.Location = New System.Drawing.Point(8, 7)
        Me.FormNoLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.FormNoLabel.Name = "Label3"
        Me.FormNoLabel.Size = New System.Drawing.Size(108, 25)
        Me.FormNoLabel.TabIndex = 18
        Me.FormNoLabel.Text = "Form No. :"
        '
        'ActualButton
        '
        Me.ActualButton.BackColor = System.Drawing.Color.Snow
        Me.ActualButton.BackgroundImage = CType(resources.GetObject("btnACTUAL.BackgroundImage"), System.Drawing.Image)
        Me.ActualButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ActualButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ActualButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.ActualButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSalmon
        Me.ActualButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ActualButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ActualButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ActualButton.ForeColor = System.Drawing.Color.Black
        Me.ActualButton.Location = New System.Drawing.Point(572, 4)
        Me.ActualButton.Margin = New System.Windows.Forms.Padding(4)
        Me.ActualButton.Name = "btnACTUAL"
        Me.ActualButton.Size = New System.Drawing.Size(91, 30)
        Me.ActualButton.TabIndex = 24
        Me.ActualButton.Text = "Actual"
        Me.ActualButton.UseVisualStyleBackColor = False
        '
        'FullViewButton
        '
        Me.FullViewButton.BackColor = System.Drawing.Color.Snow
        Me.FullViewButton.BackgroundImage = CType(resources.GetObject("btnFULLVIEW.BackgroundImage"), System.Drawing.Image)
        Me.FullViewButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FullViewButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FullViewButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.FullViewButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSalmon
        Me.FullViewButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FullViewButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FullViewButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FullViewButton.ForeColor = System.Drawing.Color.Black
        Me.FullViewButton.Location = New System.Drawing.Point(665, 4)
        Me.FullViewButton.Margin = New System.Windows.Forms.Padding(4)
        Me.FullViewButton.Name = "btnFULLVIEW"
        Me.FullViewButton.Size = New System.Drawing.Size(125, 30)
        Me.FullViewButton.TabIndex = 25
        Me.FullViewButton.Text = "Full View"
        Me.FullViewButton.UseVisualStyleBackColor = False
        '
        'MessageLabel
        '
        Me.MessageLabel.BackColor = System.Drawing.Color.Transparent
        Me.MessageLabel.Font = New System.Drawing.Font("Courier New", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.MessageLabel.ForeColor = System.Drawing.Color.DarkRed
        Me.MessageLabel.Location = New System.Drawing.Point(84, 345)
        Me.MessageLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MessageLabel.Name = "lblMSG"
        Me.MessageLabel.Size = New System.Drawing.Size(589, 79)
        Me.MessageLabel.TabIndex = 27
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MessageLabel.Visible = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Yellow
        Me.CloseButton.BackgroundImage = ImageResources.itx
        Me.CloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CloseButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CloseButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.CloseButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSalmon
        Me.CloseButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Khaki
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.Chocolate
        Me.CloseButton.Location = New System.Drawing.Point(793, 6)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(4)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(24, 23)
        Me.CloseButton.TabIndex = 26
        Me.CloseButton.UseVisualStyleBackColor = False
        Me.CloseButton.Visible = False
        '
        'ImageViewer
        '
        Me.ImageViewer.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ImageViewer.EnableMouseDragging = True
        Me.ImageViewer.EnableMouseWheelZooming = True
        Me.ImageViewer.Image = Nothing
        Me.ImageViewer.ImagePosition = New System.Drawing.Point(0, 0)
        Me.ImageViewer.Location = New System.Drawing.Point(5, 40)
        Me.ImageViewer.Margin = New System.Windows.Forms.Padding(4)
        Me.ImageViewer.MaximumZoomFactor = 64.0R
        Me.ImageViewer.MinimumImageHeight = 100
        Me.ImageViewer.MinimumImageWidth = 100
        Me.ImageViewer.MouseWheelDivisor = 4000
        Me.ImageViewer.Name = "ZoomPicForm"
        Me.ImageViewer.Size = New System.Drawing.Size(812, 798)
        Me.ImageViewer.TabIndex = 29
        Me.ImageViewer.ZoomFactor = 0.0R
        '
        'PageViewerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Beige
        Me.BackgroundImage = ImageResources.logo_blue_big
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(823, 844)
        Me.Controls.Add(Me.ImageViewer)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.FullViewButton)
        Me.Controls.Add(Me.ActualButton)
        Me.Controls.Add(Me.DownButton)
        Me.Controls.Add(Me.UpButton)
        Me.Controls.Add(Me.BottomButton)
        Me.Controls.Add(Me.TopButton)
        Me.Controls.Add(Me.FormIdTextBox)
        Me.Controls.Add(Me.FormNoLabel)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPageViewer"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "  Page Viewer"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DownButton As System.Windows.Forms.Button
    Friend WithEvents UpButton As System.Windows.Forms.Button
    Friend WithEvents BottomButton As System.Windows.Forms.Button
    Friend WithEvents TopButton As System.Windows.Forms.Button
    Friend WithEvents FormIdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FormNoLabel As System.Windows.Forms.Label
    Friend WithEvents ActualButton As System.Windows.Forms.Button
    Friend WithEvents FullViewButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents ImageViewer As ZPBlib.ZoomPictureBox
End Class
