<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportStudentForm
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

    Friend WithEvents ImportButton As System.Windows.Forms.Button
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ImportButton = New System.Windows.Forms.Button
        Me.ClearButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.MessageLabel = New System.Windows.Forms.Label
        Me.AddButton = New System.Windows.Forms.Button
        Me.EditButton = New System.Windows.Forms.Button
        Me.cbxPages = New System.Windows.Forms.ComboBox
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrev = New System.Windows.Forms.Button
        Me.btnLast = New System.Windows.Forms.Button
        Me.btnFirs = New System.Windows.Forms.Button
        Me.ImportGrid = New System.Windows.Forms.DataGridView
        CType(Me.ImportGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdIMPORT0
        '
        Me.ImportButton.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ImportButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImportButton.Image = CType(ImageResources.btn_Anal_1, System.Drawing.Image)
        Me.ImportButton.Location = New System.Drawing.Point(8, 14)
        Me.ImportButton.Name = "cmdIMPORT0"
        Me.ImportButton.Size = New System.Drawing.Size(140, 47)
        Me.ImportButton.TabIndex = 5
        Me.ImportButton.UseVisualStyleBackColor = False
        '
        'cmdIMPORT1
        '
        Me.ClearButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClearButton.Image = CType(ImageResources.btn_ClearData_1, System.Drawing.Image)
        Me.ClearButton.Location = New System.Drawing.Point(497, 14)
        Me.ClearButton.Name = "cmdIMPORT1"
        Me.ClearButton.Size = New System.Drawing.Size(140, 47)
        Me.ClearButton.TabIndex = 20
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'cmdIMPORT2
        '
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.Image = CType(ImageResources.btn_Exit_1, System.Drawing.Image)
        Me.CloseButton.Location = New System.Drawing.Point(661, 14)
        Me.CloseButton.Name = "cmdIMPORT2"
        Me.CloseButton.Size = New System.Drawing.Size(140, 47)
        Me.CloseButton.TabIndex = 25
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'lblMsg
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageLabel.Location = New System.Drawing.Point(12, 814)
        Me.MessageLabel.Name = "lblMsg"
        Me.MessageLabel.Size = New System.Drawing.Size(235, 18)
        Me.MessageLabel.TabIndex = 35
        Me.MessageLabel.Text = "Total No. of Student Record(s) : "
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAdd
        '
        Me.AddButton.BackColor = System.Drawing.SystemColors.ControlLight
        Me.AddButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddButton.Image = CType(ImageResources.btn_Add_1, System.Drawing.Image)
        Me.AddButton.Location = New System.Drawing.Point(170, 14)
        Me.AddButton.Name = "btnAdd"
        Me.AddButton.Size = New System.Drawing.Size(140, 47)
        Me.AddButton.TabIndex = 10
        Me.AddButton.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.EditButton.BackColor = System.Drawing.SystemColors.ControlLight
        Me.EditButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditButton.Image = CType(ImageResources.btn_Edit_1, System.Drawing.Image)
        Me.EditButton.Location = New System.Drawing.Point(333, 14)
        Me.EditButton.Name = "btnEdit"
        Me.EditButton.Size = New System.Drawing.Size(140, 47)
        Me.EditButton.TabIndex = 15
        Me.EditButton.UseVisualStyleBackColor = False
        '
        'cbxPages
        '
        Me.cbxPages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPages.DropDownWidth = 120
        Me.cbxPages.FormattingEnabled = True
        Me.cbxPages.Location = New System.Drawing.Point(973, 813)
        Me.cbxPages.Name = "cbxPages"
        Me.cbxPages.Size = New System.Drawing.Size(70, 24)
        Me.cbxPages.TabIndex = 38
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(1051, 812)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(100, 30)
        Me.btnNext.TabIndex = 39
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnPrev
        '
        Me.btnPrev.Location = New System.Drawing.Point(865, 812)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(100, 30)
        Me.btnPrev.TabIndex = 37
        Me.btnPrev.Text = "Previous"
        Me.btnPrev.UseVisualStyleBackColor = True
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(1159, 812)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(100, 30)
        Me.btnLast.TabIndex = 40
        Me.btnLast.Text = "Last"
        Me.btnLast.UseVisualStyleBackColor = True
        '
        'btnFirs
        '
        Me.btnFirs.Location = New System.Drawing.Point(757, 812)
        Me.btnFirs.Name = "btnFirs"
        Me.btnFirs.Size = New System.Drawing.Size(100, 30)
        Me.btnFirs.TabIndex = 36
        Me.btnFirs.Text = "First"
        Me.btnFirs.UseVisualStyleBackColor = True
        '
        'lvwImport
        '
        Me.ImportGrid.AllowUserToAddRows = False
        Me.ImportGrid.AllowUserToDeleteRows = False
        Me.ImportGrid.AllowUserToResizeColumns = False
        Me.ImportGrid.AllowUserToResizeRows = False
        Me.ImportGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ImportGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.ImportGrid.ColumnHeadersHeight = 25
        Me.ImportGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ImportGrid.DefaultCellStyle = DataGridViewCellStyle5
        Me.ImportGrid.Location = New System.Drawing.Point(8, 71)
        Me.ImportGrid.Name = "lvwImport"
        Me.ImportGrid.ReadOnly = True
        Me.ImportGrid.RowHeadersVisible = False
        Me.ImportGrid.RowHeadersWidth = 20
        Me.ImportGrid.RowTemplate.Height = 24
        Me.ImportGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ImportGrid.Size = New System.Drawing.Size(1248, 724)
        Me.ImportGrid.TabIndex = 30
        '
        'frmImportAllGrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 875)
        Me.Controls.Add(Me.ImportGrid)
        Me.Controls.Add(Me.cbxPages)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnLast)
        Me.Controls.Add(Me.btnFirs)
        Me.Controls.Add(Me.EditButton)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.ImportButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportAllGrid"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Student List"
        CType(Me.ImportGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents EditButton As System.Windows.Forms.Button
    Private WithEvents cbxPages As System.Windows.Forms.ComboBox
    Private WithEvents btnNext As System.Windows.Forms.Button
    Private WithEvents btnPrev As System.Windows.Forms.Button
    Private WithEvents btnLast As System.Windows.Forms.Button
    Private WithEvents btnFirs As System.Windows.Forms.Button
    Friend WithEvents ImportGrid As System.Windows.Forms.DataGridView
End Class
