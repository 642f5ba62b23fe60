<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanForm2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScanForm2))
        Me.SessionLabel = New System.Windows.Forms.Label()
        Me.ScanListView = New System.Windows.Forms.ListView()
        Me.SessionNumberLabel = New System.Windows.Forms.Label()
        Me.TotalAcceptedCaptionLabel = New System.Windows.Forms.Label()
        Me.TotalCountLabel = New System.Windows.Forms.Label()
        Me.BypassCheckBox = New System.Windows.Forms.CheckBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ScanButton = New System.Windows.Forms.Button()
        Me.ViewScanButton = New System.Windows.Forms.Button()
        Me.RejectedCountLabel = New System.Windows.Forms.Label()
        Me.RejectedCaptionLabel = New System.Windows.Forms.Label()
        Me.AcceptedCountLabel = New System.Windows.Forms.Label()
        Me.AcceptedCaptionLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'SessionLabel
        '
        Me.SessionLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionLabel.ForeColor = System.Drawing.Color.Gray
        Me.SessionLabel.Location = New System.Drawing.Point(5, 6)
        Me.SessionLabel.Name = "Label1"
        Me.SessionLabel.Size = New System.Drawing.Size(69, 21)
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
        Me.ScanListView.Location = New System.Drawing.Point(5, 30)
        Me.ScanListView.MultiSelect = False
        Me.ScanListView.Name = "lvwSCAN"
        Me.ScanListView.Size = New System.Drawing.Size(867, 497)
        Me.ScanListView.TabIndex = 0
        Me.ScanListView.UseCompatibleStateImageBehavior = False
        Me.ScanListView.View = System.Windows.Forms.View.Details
        '
        'SessionNumberLabel
        '
        Me.SessionNumberLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.SessionNumberLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SessionNumberLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionNumberLabel.ForeColor = System.Drawing.Color.Gray
        Me.SessionNumberLabel.Location = New System.Drawing.Point(76, 4)
        Me.SessionNumberLabel.Name = "lblSSNo"
        Me.SessionNumberLabel.Size = New System.Drawing.Size(796, 21)
        Me.SessionNumberLabel.TabIndex = 8
        '
        'TotalAcceptedCaptionLabel
        '
        Me.TotalAcceptedCaptionLabel.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalAcceptedCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.TotalAcceptedCaptionLabel.Location = New System.Drawing.Point(12, 600)
        Me.TotalAcceptedCaptionLabel.Name = "Label2"
        Me.TotalAcceptedCaptionLabel.Size = New System.Drawing.Size(249, 21)
        Me.TotalAcceptedCaptionLabel.TabIndex = 10
        Me.TotalAcceptedCaptionLabel.Text = "Total Number of Form (s) Accepted  :"
        Me.TotalAcceptedCaptionLabel.Visible = False
        '
        'TotalCountLabel
        '
        Me.TotalCountLabel.BackColor = System.Drawing.Color.SeaShell
        Me.TotalCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TotalCountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalCountLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TotalCountLabel.Location = New System.Drawing.Point(263, 599)
        Me.TotalCountLabel.Name = "lblTotCnt"
        Me.TotalCountLabel.Size = New System.Drawing.Size(110, 21)
        Me.TotalCountLabel.TabIndex = 12
        Me.TotalCountLabel.Text = "0"
        Me.TotalCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TotalCountLabel.Visible = False
        '
        'BypassCheckBox
        '
        Me.BypassCheckBox.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BypassCheckBox.ForeColor = System.Drawing.Color.Gray
        Me.BypassCheckBox.Location = New System.Drawing.Point(15, 559)
        Me.BypassCheckBox.Name = "chkBYPASS"
        Me.BypassCheckBox.Size = New System.Drawing.Size(215, 22)
        Me.BypassCheckBox.TabIndex = 15
        Me.BypassCheckBox.Text = "  Bypass Multiple Checking"
        Me.BypassCheckBox.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.CloseButton.Image = CType(ImageResources._btnCLOSE2, System.Drawing.Image)
        Me.CloseButton.Location = New System.Drawing.Point(778, 570)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(84, 30)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.SaveButton.Image = CType(ImageResources._btnSAVE2, System.Drawing.Image)
        Me.SaveButton.Location = New System.Drawing.Point(683, 570)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(87, 30)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.DeleteButton.Image = CType(ImageResources._btnDELETE2, System.Drawing.Image)
        Me.DeleteButton.Location = New System.Drawing.Point(587, 570)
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
        Me.ScanButton.Image = CType(ImageResources._btnScan2, System.Drawing.Image)
        Me.ScanButton.Location = New System.Drawing.Point(491, 570)
        Me.ScanButton.Name = "btnSCAN"
        Me.ScanButton.Size = New System.Drawing.Size(87, 30)
        Me.ScanButton.TabIndex = 1
        Me.ScanButton.UseVisualStyleBackColor = True
        '
        'ViewScanButton
        '
        Me.ViewScanButton.BackColor = System.Drawing.Color.Gainsboro
        Me.ViewScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Bold)
        Me.ViewScanButton.ForeColor = System.Drawing.Color.Black
        Me.ViewScanButton.Location = New System.Drawing.Point(491, 532)
        Me.ViewScanButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ViewScanButton.Name = "btnViewScan"
        Me.ViewScanButton.Size = New System.Drawing.Size(87, 36)
        Me.ViewScanButton.TabIndex = 111
        Me.ViewScanButton.Text = "View Scan"
        Me.ViewScanButton.UseVisualStyleBackColor = False
        '
        'RejectedCountLabel
        '
        Me.RejectedCountLabel.BackColor = System.Drawing.Color.White
        Me.RejectedCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RejectedCountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectedCountLabel.ForeColor = System.Drawing.Color.Red
        Me.RejectedCountLabel.Image = CType(resources.GetObject("lblREJECT.Image"), System.Drawing.Image)
        Me.RejectedCountLabel.Location = New System.Drawing.Point(380, 575)
        Me.RejectedCountLabel.Name = "lblREJECT"
        Me.RejectedCountLabel.Size = New System.Drawing.Size(59, 25)
        Me.RejectedCountLabel.TabIndex = 115
        Me.RejectedCountLabel.Text = "0"
        Me.RejectedCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RejectedCaptionLabel
        '
        Me.RejectedCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.RejectedCaptionLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.RejectedCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.RejectedCaptionLabel.Location = New System.Drawing.Point(376, 544)
        Me.RejectedCaptionLabel.Name = "Label7"
        Me.RejectedCaptionLabel.Size = New System.Drawing.Size(99, 17)
        Me.RejectedCaptionLabel.TabIndex = 114
        Me.RejectedCaptionLabel.Text = "Rejected Form(s)"
        '
        'AcceptedCountLabel
        '
        Me.AcceptedCountLabel.BackColor = System.Drawing.Color.White
        Me.AcceptedCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AcceptedCountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptedCountLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AcceptedCountLabel.Image = CType(resources.GetObject("lblACCEPT.Image"), System.Drawing.Image)
        Me.AcceptedCountLabel.Location = New System.Drawing.Point(258, 575)
        Me.AcceptedCountLabel.Name = "lblACCEPT"
        Me.AcceptedCountLabel.Size = New System.Drawing.Size(61, 25)
        Me.AcceptedCountLabel.TabIndex = 113
        Me.AcceptedCountLabel.Text = "0"
        Me.AcceptedCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AcceptedCaptionLabel
        '
        Me.AcceptedCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.AcceptedCaptionLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.AcceptedCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.AcceptedCaptionLabel.Location = New System.Drawing.Point(256, 544)
        Me.AcceptedCaptionLabel.Name = "Label3"
        Me.AcceptedCaptionLabel.Size = New System.Drawing.Size(108, 17)
        Me.AcceptedCaptionLabel.TabIndex = 112
        Me.AcceptedCaptionLabel.Text = "Accepted Form(s)"
        '
        'ScanForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(877, 617)
        Me.ControlBox = False
        Me.Controls.Add(Me.RejectedCountLabel)
        Me.Controls.Add(Me.RejectedCaptionLabel)
        Me.Controls.Add(Me.AcceptedCountLabel)
        Me.Controls.Add(Me.AcceptedCaptionLabel)
        Me.Controls.Add(Me.ViewScanButton)
        Me.Controls.Add(Me.BypassCheckBox)
        Me.Controls.Add(Me.TotalCountLabel)
        Me.Controls.Add(Me.TotalAcceptedCaptionLabel)
        Me.Controls.Add(Me.SessionNumberLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.ScanListView)
        Me.Controls.Add(Me.SessionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScanTORRILIX"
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
    Friend WithEvents SessionNumberLabel As System.Windows.Forms.Label
    Friend WithEvents TotalAcceptedCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents TotalCountLabel As System.Windows.Forms.Label
    Friend WithEvents BypassCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ViewScanButton As System.Windows.Forms.Button
    Friend WithEvents RejectedCountLabel As System.Windows.Forms.Label
    Friend WithEvents RejectedCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptedCountLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptedCaptionLabel As System.Windows.Forms.Label

End Class
