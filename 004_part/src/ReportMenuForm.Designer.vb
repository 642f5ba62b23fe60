<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportMenuForm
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TitleColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TypeColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.HiddenColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ReportListView = New System.Windows.Forms.ListView()
        Me.SectionGrid = New System.Windows.Forms.DataGridView()
        Me.CheckColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ReportNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReportTypeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProcColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PreviewColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.UncheckAllButton = New System.Windows.Forms.Button()
        Me.SelectAllButton = New System.Windows.Forms.Button()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.OpenFolderButton = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        CType(Me.SectionGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TitleColumn
        '
        Me.TitleColumn.Text = "Stardard Report Titles"
        Me.TitleColumn.Width = 312
        '
        'TypeColumn
        '
        Me.TypeColumn.DisplayIndex = 2
        Me.TypeColumn.Text = "   Type"
        Me.TypeColumn.Width = 88
        '
        'HiddenColumn
        '
        Me.HiddenColumn.DisplayIndex = 1
        Me.HiddenColumn.Width = 0
        '
        'ReportListView
        '
        Me.ReportListView.AutoArrange = False
        Me.ReportListView.BackColor = System.Drawing.Color.GhostWhite
        Me.ReportListView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ReportListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TitleColumn, Me.TypeColumn, Me.HiddenColumn})
        Me.ReportListView.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportListView.ForeColor = System.Drawing.Color.Gray
        Me.ReportListView.FullRowSelect = True
        Me.ReportListView.GridLines = True
        Me.ReportListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ReportListView.HideSelection = False
        Me.ReportListView.Location = New System.Drawing.Point(506, 30)
        Me.ReportListView.MultiSelect = False
        Me.ReportListView.Name = "lvwRPTLIST"
        Me.ReportListView.Size = New System.Drawing.Size(402, 380)
        Me.ReportListView.TabIndex = 1
        Me.ReportListView.UseCompatibleStateImageBehavior = False
        Me.ReportListView.View = System.Windows.Forms.View.Details
        '
        'SectionGrid
        '
        Me.SectionGrid.AllowUserToAddRows = False
        Me.SectionGrid.AllowUserToDeleteRows = False
        Me.SectionGrid.AllowUserToResizeColumns = False
        Me.SectionGrid.AllowUserToResizeRows = False
        Me.SectionGrid.BackgroundColor = System.Drawing.Color.GhostWhite
        Me.SectionGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 7.5!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SectionGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.SectionGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SectionGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CheckColumn, Me.ReportNameColumn, Me.ReportTypeColumn, Me.ProcColumn, Me.PreviewColumn})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Courier New", 7.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SectionGrid.DefaultCellStyle = DataGridViewCellStyle8
        Me.SectionGrid.GridColor = System.Drawing.Color.Gray
        Me.SectionGrid.Location = New System.Drawing.Point(3, 32)
        Me.SectionGrid.Name = "dgvSection"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Gray
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!)
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SectionGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.SectionGrid.RowHeadersVisible = False
        Me.SectionGrid.RowHeadersWidth = 46
        Me.SectionGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.SectionGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SectionGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SectionGrid.ShowCellToolTips = False
        Me.SectionGrid.Size = New System.Drawing.Size(413, 322)
        Me.SectionGrid.TabIndex = 142
        '
        'CheckColumn
        '
        Me.CheckColumn.HeaderText = ""
        Me.CheckColumn.Name = "colSCheck"
        Me.CheckColumn.Width = 20
        '
        'ReportNameColumn
        '
        Me.ReportNameColumn.HeaderText = "Report Menu"
        Me.ReportNameColumn.Name = "colRptName"
        Me.ReportNameColumn.ReadOnly = True
        Me.ReportNameColumn.Width = 312
        '
        'ReportTypeColumn
        '
        Me.ReportTypeColumn.HeaderText = "Type"
        Me.ReportTypeColumn.Name = "colType"
        Me.ReportTypeColumn.ReadOnly = True
        Me.ReportTypeColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ReportTypeColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ReportTypeColumn.Visible = False
        Me.ReportTypeColumn.Width = 90
        '
        'ProcColumn
        '
        Me.ProcColumn.HeaderText = ""
        Me.ProcColumn.Name = "colProc"
        Me.ProcColumn.ReadOnly = True
        Me.ProcColumn.Visible = False
        Me.ProcColumn.Width = 5
        '
        'PreviewColumn
        '
        Me.PreviewColumn.HeaderText = "Print Preview"
        Me.PreviewColumn.Name = "colPreview"
        Me.PreviewColumn.Width = 73
        '
        'UncheckAllButton
        '
        Me.UncheckAllButton.BackColor = System.Drawing.Color.Gold
        Me.UncheckAllButton.BackgroundImage = ImageResources.lightYellowGradient
        Me.UncheckAllButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.UncheckAllButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.UncheckAllButton.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)
        Me.UncheckAllButton.ForeColor = System.Drawing.Color.Black
        Me.UncheckAllButton.Location = New System.Drawing.Point(107, 1)
        Me.UncheckAllButton.Name = "btnUnCheckAll"
        Me.UncheckAllButton.Size = New System.Drawing.Size(100, 25)
        Me.UncheckAllButton.TabIndex = 144
        Me.UncheckAllButton.Text = "Uncheck All"
        Me.UncheckAllButton.UseVisualStyleBackColor = False
        '
        'SelectAllButton
        '
        Me.SelectAllButton.BackColor = System.Drawing.Color.Gold
        Me.SelectAllButton.BackgroundImage = ImageResources.lightYellowGradient
        Me.SelectAllButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SelectAllButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SelectAllButton.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SelectAllButton.ForeColor = System.Drawing.Color.Black
        Me.SelectAllButton.Location = New System.Drawing.Point(3, 1)
        Me.SelectAllButton.Name = "btnCheckAll"
        Me.SelectAllButton.Size = New System.Drawing.Size(100, 25)
        Me.SelectAllButton.TabIndex = 143
        Me.SelectAllButton.Text = "Select All"
        Me.SelectAllButton.UseVisualStyleBackColor = False
        '
        'PrintButton
        '
        Me.PrintButton.BackColor = System.Drawing.Color.Gold
        Me.PrintButton.BackgroundImage = ImageResources.lightYellowGradient
        Me.PrintButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PrintButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.PrintButton.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PrintButton.ForeColor = System.Drawing.Color.Black
        Me.PrintButton.Location = New System.Drawing.Point(316, 1)
        Me.PrintButton.Name = "btnPRINT"
        Me.PrintButton.Size = New System.Drawing.Size(100, 25)
        Me.PrintButton.TabIndex = 2
        Me.PrintButton.Text = "Generate"
        Me.PrintButton.UseVisualStyleBackColor = False
        '
        'OpenFolderButton
        '
        Me.OpenFolderButton.BackColor = System.Drawing.Color.Gold
        Me.OpenFolderButton.BackgroundImage = ImageResources.lightYellowGradient
        Me.OpenFolderButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OpenFolderButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OpenFolderButton.Font = New System.Drawing.Font("Calibri", 8.0!, System.Drawing.FontStyle.Bold)
        Me.OpenFolderButton.ForeColor = System.Drawing.Color.Black
        Me.OpenFolderButton.Location = New System.Drawing.Point(212, 1)
        Me.OpenFolderButton.Name = "btnOpenFolder"
        Me.OpenFolderButton.Size = New System.Drawing.Size(100, 25)
        Me.OpenFolderButton.TabIndex = 4
        Me.OpenFolderButton.Text = "Folder"
        Me.OpenFolderButton.UseVisualStyleBackColor = False
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.SlateGray
        Me.TitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TitleLabel.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.Color.Gray
        Me.TitleLabel.Image = ImageResources.lightBlueGradient
        Me.TitleLabel.Location = New System.Drawing.Point(3, 1)
        Me.TitleLabel.Name = "Label1"
        Me.TitleLabel.Size = New System.Drawing.Size(405, 27)
        Me.TitleLabel.TabIndex = 3
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ReportMenuForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Ivory
        Me.ClientSize = New System.Drawing.Size(421, 360)
        Me.Controls.Add(Me.UncheckAllButton)
        Me.Controls.Add(Me.SelectAllButton)
        Me.Controls.Add(Me.SectionGrid)
        Me.Controls.Add(Me.PrintButton)
        Me.Controls.Add(Me.OpenFolderButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.ReportListView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptMenu"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Generate / Print Report Dialog"
        CType(Me.SectionGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PrintButton As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents TitleColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents TypeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents HiddenColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ReportListView As System.Windows.Forms.ListView
    Friend WithEvents OpenFolderButton As System.Windows.Forms.Button
    Friend WithEvents SectionGrid As System.Windows.Forms.DataGridView
    Friend WithEvents SelectAllButton As System.Windows.Forms.Button
    Friend WithEvents UncheckAllButton As System.Windows.Forms.Button
    Friend WithEvents CheckColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ReportNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReportTypeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProcColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PreviewColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
