<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StudentImportForm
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
        Me.ImportButton = New System.Windows.Forms.Button()
        Me.DeleteSelectedButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.StudentListView = New System.Windows.Forms.ListView()
        Me.TotalRecordsLabel = New System.Windows.Forms.Label()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.cbxPages = New System.Windows.Forms.ComboBox()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.btnFirs = New System.Windows.Forms.Button()
        Me.PageSizeLabel = New System.Windows.Forms.Label()
        Me.PageSizeTextBox = New System.Windows.Forms.TextBox()
        Me.RecordRangeLabel = New System.Windows.Forms.Label()
        Me.OldPageSizeLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ImportButton
        '
        Me.ImportButton.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ImportButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImportButton.Image = ImageResources.GetAll
        Me.ImportButton.Location = New System.Drawing.Point(15, 14)
        Me.ImportButton.Name = "cmdIMPORT0"
        Me.ImportButton.Size = New System.Drawing.Size(140, 47)
        Me.ImportButton.TabIndex = 5
        Me.ImportButton.UseVisualStyleBackColor = False
        '
        'DeleteSelectedButton
        '
        Me.DeleteSelectedButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteSelectedButton.Image = ImageResources.ClearAll
        Me.DeleteSelectedButton.Location = New System.Drawing.Point(504, 14)
        Me.DeleteSelectedButton.Name = "cmdIMPORT1"
        Me.DeleteSelectedButton.Size = New System.Drawing.Size(140, 47)
        Me.DeleteSelectedButton.TabIndex = 20
        Me.DeleteSelectedButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.Image = ImageResources.Exit1
        Me.CloseButton.Location = New System.Drawing.Point(668, 14)
        Me.CloseButton.Name = "cmdIMPORT2"
        Me.CloseButton.Size = New System.Drawing.Size(140, 47)
        Me.CloseButton.TabIndex = 25
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'StudentListView
        '
        Me.StudentListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StudentListView.FullRowSelect = True
        Me.StudentListView.GridLines = True
        Me.StudentListView.HideSelection = False
        Me.StudentListView.Location = New System.Drawing.Point(14, 78)
        Me.StudentListView.Name = "lvwImport"
        Me.StudentListView.Size = New System.Drawing.Size(1238, 723)
        Me.StudentListView.TabIndex = 30
        Me.StudentListView.UseCompatibleStateImageBehavior = False
        Me.StudentListView.View = System.Windows.Forms.View.Details
        '
        'TotalRecordsLabel
        '
        Me.TotalRecordsLabel.AutoSize = True
        Me.TotalRecordsLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalRecordsLabel.Location = New System.Drawing.Point(12, 814)
        Me.TotalRecordsLabel.Name = "lblMsg"
        Me.TotalRecordsLabel.Size = New System.Drawing.Size(235, 18)
        Me.TotalRecordsLabel.TabIndex = 35
        Me.TotalRecordsLabel.Text = "Total No. of Student Record(s) : "
        Me.TotalRecordsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AddButton
        '
        Me.AddButton.BackColor = System.Drawing.SystemColors.ControlLight
        Me.AddButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddButton.Image = ImageResources.add
        Me.AddButton.Location = New System.Drawing.Point(177, 14)
        Me.AddButton.Name = "btnAdd"
        Me.AddButton.Size = New System.Drawing.Size(140, 47)
        Me.AddButton.TabIndex = 10
        Me.AddButton.UseVisualStyleBackColor = False
        '
        'EditButton
        '
        Me.EditButton.BackColor = System.Drawing.SystemColors.ControlLight
        Me.EditButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditButton.Image = ImageResources.Edit
        Me.EditButton.Location = New System.Drawing.Point(340, 14)
        Me.EditButton.Name = "btnEdit"
        Me.EditButton.Size = New System.Drawing.Size(140, 47)
        Me.EditButton.TabIndex = 15
        Me.EditButton.UseVisualStyleBackColor = False
        '
        'cbxPages
        '
        Me.cbxPages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPages.DropDownWidth = 120
        Me.cbxPages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxPages.FormattingEnabled = True
        Me.cbxPages.Location = New System.Drawing.Point(950, 814)
        Me.cbxPages.Name = "cbxPages"
        Me.cbxPages.Size = New System.Drawing.Size(85, 24)
        Me.cbxPages.TabIndex = 48
        '
        'btnNext
        '
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Location = New System.Drawing.Point(1045, 812)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(100, 30)
        Me.btnNext.TabIndex = 49
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnPrev
        '
        Me.btnPrev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrev.Location = New System.Drawing.Point(840, 812)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(100, 30)
        Me.btnPrev.TabIndex = 47
        Me.btnPrev.Text = "Previous"
        Me.btnPrev.UseVisualStyleBackColor = True
        '
        'btnLast
        '
        Me.btnLast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLast.Location = New System.Drawing.Point(1153, 812)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(100, 30)
        Me.btnLast.TabIndex = 50
        Me.btnLast.Text = "Last"
        Me.btnLast.UseVisualStyleBackColor = True
        '
        'btnFirs
        '
        Me.btnFirs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFirs.Location = New System.Drawing.Point(732, 812)
        Me.btnFirs.Name = "btnFirs"
        Me.btnFirs.Size = New System.Drawing.Size(100, 30)
        Me.btnFirs.TabIndex = 46
        Me.btnFirs.Text = "First"
        Me.btnFirs.UseVisualStyleBackColor = True
        '
        'PageSizeLabel
        '
        Me.PageSizeLabel.AutoSize = True
        Me.PageSizeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PageSizeLabel.Location = New System.Drawing.Point(527, 818)
        Me.PageSizeLabel.Name = "Label1"
        Me.PageSizeLabel.Size = New System.Drawing.Size(80, 17)
        Me.PageSizeLabel.TabIndex = 39
        Me.PageSizeLabel.Text = "Page Size: "
        '
        'PageSizeTextBox
        '
        Me.PageSizeTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PageSizeTextBox.Location = New System.Drawing.Point(626, 816)
        Me.PageSizeTextBox.MaxLength = 5
        Me.PageSizeTextBox.Name = "txtPageSize"
        Me.PageSizeTextBox.Size = New System.Drawing.Size(77, 23)
        Me.PageSizeTextBox.TabIndex = 40
        Me.PageSizeTextBox.Text = "0"
        '
        'RecordRangeLabel
        '
        Me.RecordRangeLabel.AutoSize = True
        Me.RecordRangeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RecordRangeLabel.Location = New System.Drawing.Point(889, 849)
        Me.RecordRangeLabel.Name = "lblPageRec"
        Me.RecordRangeLabel.Size = New System.Drawing.Size(54, 17)
        Me.RecordRangeLabel.TabIndex = 55
        Me.RecordRangeLabel.Text = "Record"
        '
        'OldPageSizeLabel
        '
        Me.OldPageSizeLabel.AutoSize = True
        Me.OldPageSizeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OldPageSizeLabel.Location = New System.Drawing.Point(556, 849)
        Me.OldPageSizeLabel.Name = "lblOldPageSize"
        Me.OldPageSizeLabel.Size = New System.Drawing.Size(0, 17)
        Me.OldPageSizeLabel.TabIndex = 56
        Me.OldPageSizeLabel.Visible = False
        '
        'StudentImportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 889)
        Me.Controls.Add(Me.OldPageSizeLabel)
        Me.Controls.Add(Me.RecordRangeLabel)
        Me.Controls.Add(Me.PageSizeTextBox)
        Me.Controls.Add(Me.PageSizeLabel)
        Me.Controls.Add(Me.cbxPages)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnLast)
        Me.Controls.Add(Me.btnFirs)
        Me.Controls.Add(Me.EditButton)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.TotalRecordsLabel)
        Me.Controls.Add(Me.StudentListView)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.DeleteSelectedButton)
        Me.Controls.Add(Me.ImportButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportAll"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Student List"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImportButton As System.Windows.Forms.Button
    Friend WithEvents DeleteSelectedButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents StudentListView As System.Windows.Forms.ListView
    Friend WithEvents TotalRecordsLabel As System.Windows.Forms.Label
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents EditButton As System.Windows.Forms.Button
    Private WithEvents cbxPages As System.Windows.Forms.ComboBox
    Private WithEvents btnNext As System.Windows.Forms.Button
    Private WithEvents btnPrev As System.Windows.Forms.Button
    Private WithEvents btnLast As System.Windows.Forms.Button
    Private WithEvents btnFirs As System.Windows.Forms.Button
    Friend WithEvents PageSizeLabel As System.Windows.Forms.Label
    Friend WithEvents PageSizeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RecordRangeLabel As System.Windows.Forms.Label
    Friend WithEvents OldPageSizeLabel As System.Windows.Forms.Label

End Class
