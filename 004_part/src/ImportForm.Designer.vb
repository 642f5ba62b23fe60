<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportForm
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
        Me.SessionCaptionLabel = New System.Windows.Forms.Label()
        Me.SessionValueLabel = New System.Windows.Forms.Label()
        Me.ImportExcelButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.StudentListView = New System.Windows.Forms.ListView()
        Me.TotalCountLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'SessionCaptionLabel
        '
        Me.SessionCaptionLabel.AutoSize = True
        Me.SessionCaptionLabel.Font = New System.Drawing.Font("Arial", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionCaptionLabel.Location = New System.Drawing.Point(10, 14)
        Me.SessionCaptionLabel.Name = "Label1"
        Me.SessionCaptionLabel.Size = New System.Drawing.Size(81, 19)
        Me.SessionCaptionLabel.TabIndex = 0
        Me.SessionCaptionLabel.Text = "Session :"
        '
        'SessionValueLabel
        '
        Me.SessionValueLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.SessionValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SessionValueLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionValueLabel.Location = New System.Drawing.Point(142, 9)
        Me.SessionValueLabel.Name = "lblSession"
        Me.SessionValueLabel.Size = New System.Drawing.Size(525, 26)
        Me.SessionValueLabel.TabIndex = 2
        '
        'ImportExcelButton
        '
        Me.ImportExcelButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImportExcelButton.Image = ImageResources.import_students
        Me.ImportExcelButton.Location = New System.Drawing.Point(13, 47)
        Me.ImportExcelButton.Name = "cmdIMPORT0"
        Me.ImportExcelButton.Size = New System.Drawing.Size(140, 45)
        Me.ImportExcelButton.TabIndex = 5
        Me.ImportExcelButton.UseVisualStyleBackColor = True
        '
        'ClearButton
        '
        Me.ClearButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClearButton.Image = ImageResources.clear_studlist
        Me.ClearButton.Location = New System.Drawing.Point(171, 47)
        Me.ClearButton.Name = "cmdIMPORT1"
        Me.ClearButton.Size = New System.Drawing.Size(140, 45)
        Me.ClearButton.TabIndex = 6
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.Image = ImageResources.exit_studentlist
        Me.CloseButton.Location = New System.Drawing.Point(330, 47)
        Me.CloseButton.Name = "cmdIMPORT2"
        Me.CloseButton.Size = New System.Drawing.Size(140, 45)
        Me.CloseButton.TabIndex = 7
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'StudentListView
        '
        Me.StudentListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StudentListView.FullRowSelect = True
        Me.StudentListView.GridLines = True
        Me.StudentListView.HideSelection = False
        Me.StudentListView.Location = New System.Drawing.Point(14, 101)
        Me.StudentListView.Name = "lvwImport"
        Me.StudentListView.Size = New System.Drawing.Size(653, 700)
        Me.StudentListView.TabIndex = 11
        Me.StudentListView.UseCompatibleStateImageBehavior = False
        Me.StudentListView.View = System.Windows.Forms.View.Details
        '
        'TotalCountLabel
        '
        Me.TotalCountLabel.AutoSize = True
        Me.TotalCountLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalCountLabel.Location = New System.Drawing.Point(12, 813)
        Me.TotalCountLabel.Name = "lblMsg"
        Me.TotalCountLabel.Size = New System.Drawing.Size(235, 18)
        Me.TotalCountLabel.TabIndex = 12
        Me.TotalCountLabel.Text = "Total No. of Student Record(s) : "
        Me.TotalCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(689, 875)
        Me.Controls.Add(Me.TotalCountLabel)
        Me.Controls.Add(Me.StudentListView)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.ImportExcelButton)
        Me.Controls.Add(Me.SessionValueLabel)
        Me.Controls.Add(Me.SessionCaptionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImport"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Student List"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SessionCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents SessionValueLabel As System.Windows.Forms.Label
    Friend WithEvents ImportExcelButton As System.Windows.Forms.Button
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents StudentListView As System.Windows.Forms.ListView
    Friend WithEvents TotalCountLabel As System.Windows.Forms.Label
End Class
