<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportMenuForm2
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
        Me.IndividualReportCheckBox = New System.Windows.Forms.CheckBox
        Me.ItemAnalysisCheckBox = New System.Windows.Forms.CheckBox
        Me.ClassReportCheckBox = New System.Windows.Forms.CheckBox
        Me.GenerateButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.IndividualImageCheckBox = New System.Windows.Forms.CheckBox
        Me.SelectAllButton = New System.Windows.Forms.Button
        Me.UncheckAllButton = New System.Windows.Forms.Button
        Me.ReportCheckedList = New System.Windows.Forms.CheckedListBox
        Me.FolderButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'IndividualReportCheckBox
        '
        Me.IndividualReportCheckBox.AutoSize = True
        Me.IndividualReportCheckBox.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.IndividualReportCheckBox.Location = New System.Drawing.Point(12, 76)
        Me.IndividualReportCheckBox.Name = "chkINDV"
        Me.IndividualReportCheckBox.Size = New System.Drawing.Size(189, 21)
        Me.IndividualReportCheckBox.TabIndex = 0
        Me.IndividualReportCheckBox.Text = " Individual Report"
        Me.IndividualReportCheckBox.UseVisualStyleBackColor = True
        '
        'ItemAnalysisCheckBox
        '
        Me.ItemAnalysisCheckBox.AutoSize = True
        Me.ItemAnalysisCheckBox.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ItemAnalysisCheckBox.Location = New System.Drawing.Point(12, 43)
        Me.ItemAnalysisCheckBox.Name = "chkIA"
        Me.ItemAnalysisCheckBox.Size = New System.Drawing.Size(216, 21)
        Me.ItemAnalysisCheckBox.TabIndex = 1
        Me.ItemAnalysisCheckBox.Text = " Item Analysis Report"
        Me.ItemAnalysisCheckBox.UseVisualStyleBackColor = True
        '
        'ClassReportCheckBox
        '
        Me.ClassReportCheckBox.AutoSize = True
        Me.ClassReportCheckBox.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ClassReportCheckBox.Location = New System.Drawing.Point(12, 10)
        Me.ClassReportCheckBox.Name = "chkCLASS"
        Me.ClassReportCheckBox.Size = New System.Drawing.Size(144, 21)
        Me.ClassReportCheckBox.TabIndex = 2
        Me.ClassReportCheckBox.Text = " Class Report"
        Me.ClassReportCheckBox.UseVisualStyleBackColor = True
        '
        'GenerateButton
        '
        Me.GenerateButton.BackColor = System.Drawing.Color.DarkOrange
        Me.GenerateButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GenerateButton.Font = New System.Drawing.Font("Century Gothic", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GenerateButton.ForeColor = System.Drawing.Color.DimGray
        Me.GenerateButton.Image = ImageResources.tblue24
        Me.GenerateButton.Location = New System.Drawing.Point(265, 2)
        Me.GenerateButton.Name = "btnGENERATE"
        Me.GenerateButton.Size = New System.Drawing.Size(75, 29)
        Me.GenerateButton.TabIndex = 3
        Me.GenerateButton.Text = "Generate"
        Me.GenerateButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.DarkOrange
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Font = New System.Drawing.Font("Century Gothic", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.DimGray
        Me.CloseButton.Image = ImageResources.tblue24
        Me.CloseButton.Location = New System.Drawing.Point(265, 68)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(75, 29)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'IndividualImageCheckBox
        '
        Me.IndividualImageCheckBox.AutoSize = True
        Me.IndividualImageCheckBox.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.IndividualImageCheckBox.Location = New System.Drawing.Point(12, 108)
        Me.IndividualImageCheckBox.Name = "chkINDVIMG"
        Me.IndividualImageCheckBox.Size = New System.Drawing.Size(243, 21)
        Me.IndividualImageCheckBox.TabIndex = 5
        Me.IndividualImageCheckBox.Text = " Individual Image Report"
        Me.IndividualImageCheckBox.UseVisualStyleBackColor = True
        '
        'SelectAllButton
        '
        Me.SelectAllButton.BackColor = System.Drawing.Color.White
        Me.SelectAllButton.Enabled = False
        Me.SelectAllButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.SelectAllButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.SelectAllButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SelectAllButton.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectAllButton.ForeColor = System.Drawing.Color.DimGray
        Me.SelectAllButton.Location = New System.Drawing.Point(42, 314)
        Me.SelectAllButton.Name = "btnSELECTALL"
        Me.SelectAllButton.Size = New System.Drawing.Size(74, 25)
        Me.SelectAllButton.TabIndex = 7
        Me.SelectAllButton.Text = "Select All"
        Me.SelectAllButton.UseVisualStyleBackColor = False
        '
        'UncheckAllButton
        '
        Me.UncheckAllButton.BackColor = System.Drawing.Color.White
        Me.UncheckAllButton.Enabled = False
        Me.UncheckAllButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.UncheckAllButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.UncheckAllButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UncheckAllButton.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UncheckAllButton.ForeColor = System.Drawing.Color.DimGray
        Me.UncheckAllButton.Location = New System.Drawing.Point(119, 314)
        Me.UncheckAllButton.Name = "btnUNCHECKALL"
        Me.UncheckAllButton.Size = New System.Drawing.Size(76, 25)
        Me.UncheckAllButton.TabIndex = 8
        Me.UncheckAllButton.Text = "Uncheck All"
        Me.UncheckAllButton.UseVisualStyleBackColor = False
        '
        'ReportCheckedList
        '
        Me.ReportCheckedList.BackColor = System.Drawing.Color.FloralWhite
        Me.ReportCheckedList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ReportCheckedList.CheckOnClick = True
        Me.ReportCheckedList.Enabled = False
        Me.ReportCheckedList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportCheckedList.ForeColor = System.Drawing.Color.Black
        Me.ReportCheckedList.FormattingEnabled = True
        Me.ReportCheckedList.IntegralHeight = False
        Me.ReportCheckedList.Location = New System.Drawing.Point(42, 133)
        Me.ReportCheckedList.Name = "chkLBSELECT"
        Me.ReportCheckedList.Size = New System.Drawing.Size(153, 179)
        Me.ReportCheckedList.TabIndex = 11
        '
        'FolderButton
        '
        Me.FolderButton.BackColor = System.Drawing.Color.DarkOrange
        Me.FolderButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.FolderButton.Font = New System.Drawing.Font("Century Gothic", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FolderButton.ForeColor = System.Drawing.Color.DimGray
        Me.FolderButton.Image = ImageResources.tblue24
        Me.FolderButton.Location = New System.Drawing.Point(265, 35)
        Me.FolderButton.Name = "btnFolder"
        Me.FolderButton.Size = New System.Drawing.Size(75, 29)
        Me.FolderButton.TabIndex = 12
        Me.FolderButton.Text = "Folder"
        Me.FolderButton.UseVisualStyleBackColor = False
        '
        'ReportMenuForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(351, 355)
        Me.ControlBox = False
        Me.Controls.Add(Me.FolderButton)
        Me.Controls.Add(Me.ReportCheckedList)
        Me.Controls.Add(Me.SelectAllButton)
        Me.Controls.Add(Me.UncheckAllButton)
        Me.Controls.Add(Me.IndividualImageCheckBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.GenerateButton)
        Me.Controls.Add(Me.ClassReportCheckBox)
        Me.Controls.Add(Me.ItemAnalysisCheckBox)
        Me.Controls.Add(Me.IndividualReportCheckBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptMenuSTA"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Generate Reports"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IndividualReportCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ItemAnalysisCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ClassReportCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GenerateButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents IndividualImageCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SelectAllButton As System.Windows.Forms.Button
    Friend WithEvents UncheckAllButton As System.Windows.Forms.Button
    Friend WithEvents ReportCheckedList As System.Windows.Forms.CheckedListBox
    Friend WithEvents FolderButton As System.Windows.Forms.Button
End Class
