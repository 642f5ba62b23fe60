<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanSchemeForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScanSchemeForm))
        Me.ScanListView = New System.Windows.Forms.ListView()
        Me.MultipleCheckBox = New System.Windows.Forms.CheckBox()
        Me.BlankCheckBox = New System.Windows.Forms.CheckBox()
        Me.FirstFormOnlyRadio = New System.Windows.Forms.RadioButton()
        Me.AllFormsRadio = New System.Windows.Forms.RadioButton()
        Me.SchemeLabel = New System.Windows.Forms.Label()
        Me.PaperLabel = New System.Windows.Forms.Label()
        Me.SessionTitleLabel = New System.Windows.Forms.Label()
        Me.SessionLabel = New System.Windows.Forms.Label()
        Me.BypassGroup = New System.Windows.Forms.GroupBox()
        Me.ResetBypassButton = New System.Windows.Forms.Button()
        Me.RejectCountLabel = New System.Windows.Forms.Label()
        Me.RejectCaptionLabel = New System.Windows.Forms.Label()
        Me.AcceptCountLabel = New System.Windows.Forms.Label()
        Me.AcceptCaptionLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ScanButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.BypassGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ScanListView
        '
        Me.ScanListView.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanListView.FullRowSelect = True
        Me.ScanListView.GridLines = True
        Me.ScanListView.HideSelection = False
        Me.ScanListView.Location = New System.Drawing.Point(10, 46)
        Me.ScanListView.Name = "lvwScan"
        Me.ScanListView.Size = New System.Drawing.Size(1243, 670)
        Me.ScanListView.TabIndex = 9
        Me.ScanListView.UseCompatibleStateImageBehavior = False
        Me.ScanListView.View = System.Windows.Forms.View.Details
        '
        'MultipleCheckBox
        '
        Me.MultipleCheckBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MultipleCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MultipleCheckBox.Location = New System.Drawing.Point(14, 61)
        Me.MultipleCheckBox.Name = "chkByPass1"
        Me.MultipleCheckBox.Size = New System.Drawing.Size(125, 22)
        Me.MultipleCheckBox.TabIndex = 6
        Me.MultipleCheckBox.Text = " Multiple"
        Me.MultipleCheckBox.UseVisualStyleBackColor = True
        '
        'BlankCheckBox
        '
        Me.BlankCheckBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BlankCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BlankCheckBox.Location = New System.Drawing.Point(153, 61)
        Me.BlankCheckBox.Name = "chkByPass2"
        Me.BlankCheckBox.Size = New System.Drawing.Size(107, 22)
        Me.BlankCheckBox.TabIndex = 7
        Me.BlankCheckBox.Text = " Blank "
        Me.BlankCheckBox.UseVisualStyleBackColor = True
        '
        'FirstFormOnlyRadio
        '
        Me.FirstFormOnlyRadio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirstFormOnlyRadio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FirstFormOnlyRadio.Location = New System.Drawing.Point(180, 28)
        Me.FirstFormOnlyRadio.Name = "optByPass2"
        Me.FirstFormOnlyRadio.Size = New System.Drawing.Size(169, 22)
        Me.FirstFormOnlyRadio.TabIndex = 5
        Me.FirstFormOnlyRadio.TabStop = True
        Me.FirstFormOnlyRadio.Text = "  First Form Only"
        Me.FirstFormOnlyRadio.UseVisualStyleBackColor = True
        Me.FirstFormOnlyRadio.Visible = False
        '
        'AllFormsRadio
        '
        Me.AllFormsRadio.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AllFormsRadio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AllFormsRadio.Location = New System.Drawing.Point(14, 28)
        Me.AllFormsRadio.Name = "optByPass1"
        Me.AllFormsRadio.Size = New System.Drawing.Size(139, 22)
        Me.AllFormsRadio.TabIndex = 4
        Me.AllFormsRadio.TabStop = True
        Me.AllFormsRadio.Text = "  All Forms"
        Me.AllFormsRadio.UseVisualStyleBackColor = True
        Me.AllFormsRadio.Visible = False
        '
        'SchemeLabel
        '
        Me.SchemeLabel.BackColor = System.Drawing.SystemColors.Info
        Me.SchemeLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SchemeLabel.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SchemeLabel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SchemeLabel.Location = New System.Drawing.Point(1184, 10)
        Me.SchemeLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SchemeLabel.Name = "lblScheme"
        Me.SchemeLabel.Size = New System.Drawing.Size(67, 26)
        Me.SchemeLabel.TabIndex = 16
        Me.SchemeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PaperLabel
        '
        Me.PaperLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PaperLabel.ForeColor = System.Drawing.Color.Black
        Me.PaperLabel.Location = New System.Drawing.Point(1088, 10)
        Me.PaperLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PaperLabel.Name = "label3"
        Me.PaperLabel.Size = New System.Drawing.Size(91, 26)
        Me.PaperLabel.TabIndex = 17
        Me.PaperLabel.Text = "Paper:"
        Me.PaperLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.SessionTitleLabel.Size = New System.Drawing.Size(945, 26)
        Me.SessionTitleLabel.TabIndex = 15
        Me.SessionTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SessionLabel
        '
        Me.SessionLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionLabel.ForeColor = System.Drawing.Color.Black
        Me.SessionLabel.Location = New System.Drawing.Point(10, 13)
        Me.SessionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SessionLabel.Name = "Label1"
        Me.SessionLabel.Size = New System.Drawing.Size(103, 23)
        Me.SessionLabel.TabIndex = 14
        Me.SessionLabel.Text = "Session :"
        '
        'BypassGroup
        '
        Me.BypassGroup.Controls.Add(Me.AllFormsRadio)
        Me.BypassGroup.Controls.Add(Me.FirstFormOnlyRadio)
        Me.BypassGroup.Controls.Add(Me.BlankCheckBox)
        Me.BypassGroup.Controls.Add(Me.MultipleCheckBox)
        Me.BypassGroup.Controls.Add(Me.ResetBypassButton)
        Me.BypassGroup.Font = New System.Drawing.Font("Arial", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BypassGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BypassGroup.Location = New System.Drawing.Point(11, 726)
        Me.BypassGroup.Name = "Frame2"
        Me.BypassGroup.Size = New System.Drawing.Size(367, 105)
        Me.BypassGroup.TabIndex = 18
        Me.BypassGroup.TabStop = False
        Me.BypassGroup.Text = "[ Bypass Check Setting ]"
        '
        'ResetBypassButton
        '
        Me.ResetBypassButton.BackColor = System.Drawing.SystemColors.Info
        Me.ResetBypassButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetBypassButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ResetBypassButton.Location = New System.Drawing.Point(266, 54)
        Me.ResetBypassButton.Name = "cmdBTNReset0"
        Me.ResetBypassButton.Size = New System.Drawing.Size(90, 35)
        Me.ResetBypassButton.TabIndex = 8
        Me.ResetBypassButton.Text = "Reset"
        Me.ResetBypassButton.UseVisualStyleBackColor = False
        Me.ResetBypassButton.Visible = False
        '
        'RejectCountLabel
        '
        Me.RejectCountLabel.BackColor = System.Drawing.Color.Ivory
        Me.RejectCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RejectCountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectCountLabel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RejectCountLabel.Location = New System.Drawing.Point(612, 784)
        Me.RejectCountLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RejectCountLabel.Name = "lblReject"
        Me.RejectCountLabel.Size = New System.Drawing.Size(84, 26)
        Me.RejectCountLabel.TabIndex = 11
        Me.RejectCountLabel.Text = "0"
        Me.RejectCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RejectCaptionLabel
        '
        Me.RejectCaptionLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectCaptionLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RejectCaptionLabel.Location = New System.Drawing.Point(584, 745)
        Me.RejectCaptionLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RejectCaptionLabel.Name = "lblReject0"
        Me.RejectCaptionLabel.Size = New System.Drawing.Size(186, 26)
        Me.RejectCaptionLabel.TabIndex = 13
        Me.RejectCaptionLabel.Text = "Rejected Form(s)"
        '
        'AcceptCountLabel
        '
        Me.AcceptCountLabel.BackColor = System.Drawing.Color.Ivory
        Me.AcceptCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AcceptCountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptCountLabel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AcceptCountLabel.Location = New System.Drawing.Point(421, 785)
        Me.AcceptCountLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AcceptCountLabel.Name = "lblAccept"
        Me.AcceptCountLabel.Size = New System.Drawing.Size(84, 26)
        Me.AcceptCountLabel.TabIndex = 10
        Me.AcceptCountLabel.Text = "0"
        Me.AcceptCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AcceptCaptionLabel
        '
        Me.AcceptCaptionLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptCaptionLabel.ForeColor = System.Drawing.Color.Teal
        Me.AcceptCaptionLabel.Location = New System.Drawing.Point(387, 745)
        Me.AcceptCaptionLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.AcceptCaptionLabel.Name = "Label2"
        Me.AcceptCaptionLabel.Size = New System.Drawing.Size(193, 26)
        Me.AcceptCaptionLabel.TabIndex = 12
        Me.AcceptCaptionLabel.Text = "Accepted Form(s)"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.Image = ImageResources.Close
        Me.CloseButton.Location = New System.Drawing.Point(1138, 745)
        Me.CloseButton.Name = "cmdBTNClose3"
        Me.CloseButton.Size = New System.Drawing.Size(115, 37)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DeleteButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteButton.Image = ImageResources.Delete
        Me.DeleteButton.Location = New System.Drawing.Point(896, 745)
        Me.DeleteButton.Name = "cmdBTNDelete2"
        Me.DeleteButton.Size = New System.Drawing.Size(115, 37)
        Me.DeleteButton.TabIndex = 2
        Me.DeleteButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'ScanButton
        '
        Me.ScanButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ScanButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanButton.Image = ImageResources.Start
        Me.ScanButton.Location = New System.Drawing.Point(775, 745)
        Me.ScanButton.Name = "cmdBTNScan1"
        Me.ScanButton.Size = New System.Drawing.Size(115, 37)
        Me.ScanButton.TabIndex = 1
        Me.ScanButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ScanButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SaveButton.Image = ImageResources.save
        Me.SaveButton.Location = New System.Drawing.Point(1018, 745)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(4)
        Me.SaveButton.Name = "cmdBTNSave"
        Me.SaveButton.Size = New System.Drawing.Size(113, 37)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'ScanSchemeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1263, 861)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.SessionTitleLabel)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.RejectCountLabel)
        Me.Controls.Add(Me.RejectCaptionLabel)
        Me.Controls.Add(Me.AcceptCountLabel)
        Me.Controls.Add(Me.AcceptCaptionLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.SchemeLabel)
        Me.Controls.Add(Me.PaperLabel)
        Me.Controls.Add(Me.SessionLabel)
        Me.Controls.Add(Me.BypassGroup)
        Me.Controls.Add(Me.ScanListView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScanScheme"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Scan Forms"
        Me.BypassGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ScanListView As System.Windows.Forms.ListView
    Friend WithEvents MultipleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BlankCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FirstFormOnlyRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AllFormsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents SchemeLabel As System.Windows.Forms.Label
    Friend WithEvents PaperLabel As System.Windows.Forms.Label
    Friend WithEvents SessionTitleLabel As System.Windows.Forms.Label
    Friend WithEvents SessionLabel As System.Windows.Forms.Label
    Friend WithEvents BypassGroup As System.Windows.Forms.GroupBox
    Friend WithEvents RejectCountLabel As System.Windows.Forms.Label
    Friend WithEvents RejectCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptCountLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents ResetBypassButton As System.Windows.Forms.Button
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
End Class
