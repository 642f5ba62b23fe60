<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodeMaintenanceForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CodeMaintenanceForm))
        Me.CodesListView = New System.Windows.Forms.ListView()
        Me.CodeNoColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DescriptionColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.UsedColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.EditableColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DescriptionBox = New System.Windows.Forms.TextBox()
        Me.CodeCaptionLabel = New System.Windows.Forms.Label()
        Me.CodeValueLabel = New System.Windows.Forms.Label()
        Me.DescriptionCaptionLabel = New System.Windows.Forms.Label()
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.NewButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.TestRadio = New System.Windows.Forms.RadioButton()
        Me.SubjectRadio = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'CodesListView
        '
        Me.CodesListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CodesListView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CodesListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CodeNoColumn, Me.DescriptionColumn, Me.UsedColumn, Me.EditableColumn})
        Me.CodesListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodesListView.FullRowSelect = True
        Me.CodesListView.GridLines = True
        Me.CodesListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.CodesListView.HideSelection = False
        Me.CodesListView.Location = New System.Drawing.Point(4, 42)
        Me.CodesListView.Margin = New System.Windows.Forms.Padding(4)
        Me.CodesListView.Name = "lvwCDMAINT"
        Me.CodesListView.Size = New System.Drawing.Size(427, 384)
        Me.CodesListView.TabIndex = 0
        Me.CodesListView.UseCompatibleStateImageBehavior = False
        Me.CodesListView.View = System.Windows.Forms.View.Details
        '
        'CodeNoColumn
        '
        Me.CodeNoColumn.Text = "Code No."
        Me.CodeNoColumn.Width = 0
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.Text = "Description"
        Me.DescriptionColumn.Width = 234
        '
        'UsedColumn
        '
        Me.UsedColumn.Text = "In Used"
        Me.UsedColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UsedColumn.Width = 64
        '
        'EditableColumn
        '
        Me.EditableColumn.Width = 0
        '
        'DescriptionBox
        '
        Me.DescriptionBox.BackColor = System.Drawing.Color.MintCream
        Me.DescriptionBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DescriptionBox.Enabled = False
        Me.DescriptionBox.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold)
        Me.DescriptionBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DescriptionBox.Location = New System.Drawing.Point(142, 437)
        Me.DescriptionBox.Margin = New System.Windows.Forms.Padding(4)
        Me.DescriptionBox.MaxLength = 50
        Me.DescriptionBox.Name = "txtDESC"
        Me.DescriptionBox.Size = New System.Drawing.Size(285, 26)
        Me.DescriptionBox.TabIndex = 21
        '
        'CodeCaptionLabel
        '
        Me.CodeCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.CodeCaptionLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodeCaptionLabel.ForeColor = System.Drawing.Color.Black
        Me.CodeCaptionLabel.Location = New System.Drawing.Point(13, 914)
        Me.CodeCaptionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CodeCaptionLabel.Name = "Label7"
        Me.CodeCaptionLabel.Size = New System.Drawing.Size(60, 23)
        Me.CodeCaptionLabel.TabIndex = 46
        Me.CodeCaptionLabel.Text = "Code :"
        '
        'CodeValueLabel
        '
        Me.CodeValueLabel.BackColor = System.Drawing.Color.Snow
        Me.CodeValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CodeValueLabel.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodeValueLabel.ForeColor = System.Drawing.Color.Black
        Me.CodeValueLabel.Location = New System.Drawing.Point(72, 910)
        Me.CodeValueLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CodeValueLabel.Name = "lblCODE"
        Me.CodeValueLabel.Size = New System.Drawing.Size(51, 27)
        Me.CodeValueLabel.TabIndex = 47
        Me.CodeValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DescriptionCaptionLabel
        '
        Me.DescriptionCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.DescriptionCaptionLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.DescriptionCaptionLabel.ForeColor = System.Drawing.Color.Black
        Me.DescriptionCaptionLabel.Location = New System.Drawing.Point(2, 440)
        Me.DescriptionCaptionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DescriptionCaptionLabel.Name = "Label1"
        Me.DescriptionCaptionLabel.Size = New System.Drawing.Size(136, 23)
        Me.DescriptionCaptionLabel.TabIndex = 48
        Me.DescriptionCaptionLabel.Text = "Description :"
        '
        'NewButton
        '
        Me.NewButton.BackColor = System.Drawing.Color.Orange
        Me.NewButton.BackgroundImage = ImageResources.Gray
        Me.NewButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.NewButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NewButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.NewButton.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewButton.ForeColor = System.Drawing.Color.DimGray
        Me.NewButton.Location = New System.Drawing.Point(1, 474)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(4)
        Me.NewButton.Name = "btnNEW"
        Me.NewButton.Size = New System.Drawing.Size(145, 37)
        Me.NewButton.TabIndex = 30
        Me.NewButton.Text = "New"
        Me.ToolTips.SetToolTip(Me.NewButton, "Create New Code")
        Me.NewButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.Orange
        Me.DeleteButton.BackgroundImage = CType(resources.GetObject("btnDELETE.BackgroundImage"), System.Drawing.Image)
        Me.DeleteButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.DeleteButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteButton.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteButton.ForeColor = System.Drawing.Color.DimGray
        Me.DeleteButton.Location = New System.Drawing.Point(285, 474)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(4)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.Size = New System.Drawing.Size(144, 37)
        Me.DeleteButton.TabIndex = 29
        Me.DeleteButton.Text = "Delete"
        Me.ToolTips.SetToolTip(Me.DeleteButton, "Delete Code")
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.Orange
        Me.SaveButton.BackgroundImage = CType(resources.GetObject("btnSAVE.BackgroundImage"), System.Drawing.Image)
        Me.SaveButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SaveButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.ForeColor = System.Drawing.Color.DimGray
        Me.SaveButton.Location = New System.Drawing.Point(145, 474)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(4)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(141, 37)
        Me.SaveButton.TabIndex = 27
        Me.SaveButton.Text = "Save"
        Me.ToolTips.SetToolTip(Me.SaveButton, "Save Code")
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'TestRadio
        '
        Me.TestRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.TestRadio.BackColor = System.Drawing.Color.DarkKhaki
        Me.TestRadio.BackgroundImage = CType(resources.GetObject("radTEST.BackgroundImage"), System.Drawing.Image)
        Me.TestRadio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.TestRadio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TestRadio.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.TestRadio.FlatAppearance.CheckedBackColor = System.Drawing.Color.GreenYellow
        Me.TestRadio.FlatAppearance.MouseDownBackColor = System.Drawing.Color.GreenYellow
        Me.TestRadio.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.TestRadio.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestRadio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TestRadio.Location = New System.Drawing.Point(213, 1)
        Me.TestRadio.Margin = New System.Windows.Forms.Padding(4)
        Me.TestRadio.Name = "radTEST"
        Me.TestRadio.Size = New System.Drawing.Size(217, 39)
        Me.TestRadio.TabIndex = 24
        Me.TestRadio.TabStop = True
        Me.TestRadio.Text = "Test"
        Me.TestRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTips.SetToolTip(Me.TestRadio, "Show Test Code List")
        Me.TestRadio.UseVisualStyleBackColor = False
        '
        'SubjectRadio
        '
        Me.SubjectRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.SubjectRadio.BackColor = System.Drawing.Color.DarkKhaki
        Me.SubjectRadio.BackgroundImage = CType(resources.GetObject("radSUBJECT.BackgroundImage"), System.Drawing.Image)
        Me.SubjectRadio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.SubjectRadio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SubjectRadio.FlatAppearance.BorderColor = System.Drawing.Color.SteelBlue
        Me.SubjectRadio.FlatAppearance.CheckedBackColor = System.Drawing.Color.GreenYellow
        Me.SubjectRadio.FlatAppearance.MouseDownBackColor = System.Drawing.Color.GreenYellow
        Me.SubjectRadio.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Honeydew
        Me.SubjectRadio.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubjectRadio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SubjectRadio.Location = New System.Drawing.Point(3, 1)
        Me.SubjectRadio.Margin = New System.Windows.Forms.Padding(4)
        Me.SubjectRadio.Name = "radSUBJECT"
        Me.SubjectRadio.Size = New System.Drawing.Size(212, 39)
        Me.SubjectRadio.TabIndex = 22
        Me.SubjectRadio.TabStop = True
        Me.SubjectRadio.Text = "Subject"
        Me.SubjectRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTips.SetToolTip(Me.SubjectRadio, "Show Subject Code List")
        Me.SubjectRadio.UseVisualStyleBackColor = False
        '
        'CodeMaintenanceForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(439, 516)
        Me.Controls.Add(Me.DescriptionCaptionLabel)
        Me.Controls.Add(Me.CodeValueLabel)
        Me.Controls.Add(Me.CodeCaptionLabel)
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.TestRadio)
        Me.Controls.Add(Me.SubjectRadio)
        Me.Controls.Add(Me.DescriptionBox)
        Me.Controls.Add(Me.CodesListView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCDMaint"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Subject/Test Code Maintenance"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CodesListView As System.Windows.Forms.ListView
    Friend WithEvents DescriptionBox As System.Windows.Forms.TextBox
    Friend WithEvents SubjectRadio As System.Windows.Forms.RadioButton
    Friend WithEvents TestRadio As System.Windows.Forms.RadioButton
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents NewButton As System.Windows.Forms.Button
    Friend WithEvents CodeNoColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents UsedColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents CodeCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents CodeValueLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents ToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents EditableColumn As System.Windows.Forms.ColumnHeader
End Class
