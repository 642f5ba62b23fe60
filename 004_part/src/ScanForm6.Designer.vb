<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanForm6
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
        Me.SessionNameLabel = New System.Windows.Forms.Label
        Me.BypassMultipleCheckBox = New System.Windows.Forms.CheckBox
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SaveButton = New System.Windows.Forms.Button
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.ScanButton = New System.Windows.Forms.Button
        Me.BypassBlankCheckBox = New System.Windows.Forms.CheckBox
        Me.RejectedCaptionLabel = New System.Windows.Forms.Label
        Me.RejectedCountLabel = New System.Windows.Forms.Label
        Me.AcceptedCountLabel = New System.Windows.Forms.Label
        Me.AcceptedCaptionLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'SessionLabel
        '
        Me.SessionLabel.BackColor = System.Drawing.Color.Transparent
        Me.SessionLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionLabel.ForeColor = System.Drawing.Color.Gray
        Me.SessionLabel.Location = New System.Drawing.Point(6, 7)
        Me.SessionLabel.Name = "Label1"
        Me.SessionLabel.Size = New System.Drawing.Size(61, 21)
        Me.SessionLabel.TabIndex = 0
        Me.SessionLabel.Text = "Session :"
        '
        'ScanListView
        '
        Me.ScanListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ScanListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanListView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ScanListView.FullRowSelect = True
        Me.ScanListView.GridLines = True
        Me.ScanListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ScanListView.HideSelection = False
        Me.ScanListView.Location = New System.Drawing.Point(5, 32)
        Me.ScanListView.MultiSelect = False
        Me.ScanListView.Name = "lvwSCAN"
        Me.ScanListView.Size = New System.Drawing.Size(867, 506)
        Me.ScanListView.TabIndex = 0
        Me.ScanListView.UseCompatibleStateImageBehavior = False
        Me.ScanListView.View = System.Windows.Forms.View.Details
        '
        'SessionNameLabel
        '
        Me.SessionNameLabel.BackColor = System.Drawing.Color.Ivory
        Me.SessionNameLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SessionNameLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionNameLabel.ForeColor = System.Drawing.Color.Gray
        Me.SessionNameLabel.Location = New System.Drawing.Point(67, 4)
        Me.SessionNameLabel.Name = "lblSSNAME"
        Me.SessionNameLabel.Size = New System.Drawing.Size(804, 21)
        Me.SessionNameLabel.TabIndex = 8
        Me.SessionNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BypassMultipleCheckBox
        '
        Me.BypassMultipleCheckBox.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BypassMultipleCheckBox.ForeColor = System.Drawing.Color.Black
        Me.BypassMultipleCheckBox.Location = New System.Drawing.Point(10, 563)
        Me.BypassMultipleCheckBox.Name = "chkBYPASS"
        Me.BypassMultipleCheckBox.Size = New System.Drawing.Size(207, 22)
        Me.BypassMultipleCheckBox.TabIndex = 15
        Me.BypassMultipleCheckBox.Text = "  Bypass Multiple Checking"
        Me.BypassMultipleCheckBox.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.CloseButton.Image = CType(ImageResources.btnEXIT_1, System.Drawing.Image)
        Me.CloseButton.Location = New System.Drawing.Point(785, 561)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(84, 30)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.SaveButton.Image = CType(ImageResources.btnSAVE_ALL_1, System.Drawing.Image)
        Me.SaveButton.Location = New System.Drawing.Point(694, 561)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(87, 30)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.DeleteButton.Image = CType(ImageResources.btnDELETE_1, System.Drawing.Image)
        Me.DeleteButton.Location = New System.Drawing.Point(602, 561)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.Size = New System.Drawing.Size(87, 30)
        Me.DeleteButton.TabIndex = 2
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'ScanButton
        '
        Me.ScanButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ScanButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.ScanButton.Image = CType(ImageResources.btnSCAN_1, System.Drawing.Image)
        Me.ScanButton.Location = New System.Drawing.Point(510, 561)
        Me.ScanButton.Name = "btnSCAN"
        Me.ScanButton.Size = New System.Drawing.Size(87, 30)
        Me.ScanButton.TabIndex = 1
        Me.ScanButton.UseVisualStyleBackColor = True
        '
        'BypassBlankCheckBox
        '
        Me.BypassBlankCheckBox.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BypassBlankCheckBox.ForeColor = System.Drawing.Color.Gray
        Me.BypassBlankCheckBox.Location = New System.Drawing.Point(9, 656)
        Me.BypassBlankCheckBox.Name = "chkBLANK"
        Me.BypassBlankCheckBox.Size = New System.Drawing.Size(192, 22)
        Me.BypassBlankCheckBox.TabIndex = 22
        Me.BypassBlankCheckBox.Text = "  Bypass Blank Checking"
        Me.BypassBlankCheckBox.UseVisualStyleBackColor = True
        '
        'RejectedCaptionLabel
        '
        Me.RejectedCaptionLabel.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectedCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.RejectedCaptionLabel.Location = New System.Drawing.Point(249, 576)
        Me.RejectedCaptionLabel.Name = "Label4"
        Me.RejectedCaptionLabel.Size = New System.Drawing.Size(129, 21)
        Me.RejectedCaptionLabel.TabIndex = 26
        Me.RejectedCaptionLabel.Text = "Form (s) Rejected :"
        '
        'RejectedCountLabel
        '
        Me.RejectedCountLabel.BackColor = System.Drawing.Color.Ivory
        Me.RejectedCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RejectedCountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectedCountLabel.ForeColor = System.Drawing.Color.Red
        Me.RejectedCountLabel.Location = New System.Drawing.Point(382, 575)
        Me.RejectedCountLabel.Name = "lblREJECTED"
        Me.RejectedCountLabel.Size = New System.Drawing.Size(90, 21)
        Me.RejectedCountLabel.TabIndex = 25
        Me.RejectedCountLabel.Text = "0"
        Me.RejectedCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AcceptedCountLabel
        '
        Me.AcceptedCountLabel.BackColor = System.Drawing.Color.SeaShell
        Me.AcceptedCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AcceptedCountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptedCountLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AcceptedCountLabel.Location = New System.Drawing.Point(382, 548)
        Me.AcceptedCountLabel.Name = "lblACCEPTED"
        Me.AcceptedCountLabel.Size = New System.Drawing.Size(89, 21)
        Me.AcceptedCountLabel.TabIndex = 24
        Me.AcceptedCountLabel.Text = "0"
        Me.AcceptedCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AcceptedCaptionLabel
        '
        Me.AcceptedCaptionLabel.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptedCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.AcceptedCaptionLabel.Location = New System.Drawing.Point(238, 548)
        Me.AcceptedCaptionLabel.Name = "Label3"
        Me.AcceptedCaptionLabel.Size = New System.Drawing.Size(140, 21)
        Me.AcceptedCaptionLabel.TabIndex = 23
        Me.AcceptedCaptionLabel.Text = "Form (s) Accepted  :"
        '
        'ScanForm6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(877, 606)
        Me.ControlBox = False
        Me.Controls.Add(Me.RejectedCaptionLabel)
        Me.Controls.Add(Me.RejectedCountLabel)
        Me.Controls.Add(Me.AcceptedCountLabel)
        Me.Controls.Add(Me.AcceptedCaptionLabel)
        Me.Controls.Add(Me.BypassBlankCheckBox)
        Me.Controls.Add(Me.BypassMultipleCheckBox)
        Me.Controls.Add(Me.SessionNameLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.ScanListView)
        Me.Controls.Add(Me.SessionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScanSTA"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form Scan"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SessionLabel As System.Windows.Forms.Label
    Friend WithEvents ScanListView As System.Windows.Forms.ListView
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SessionNameLabel As System.Windows.Forms.Label
    Friend WithEvents BypassMultipleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BypassBlankCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RejectedCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents RejectedCountLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptedCountLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptedCaptionLabel As System.Windows.Forms.Label
End Class
