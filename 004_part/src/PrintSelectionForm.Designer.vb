<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintSelectionForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintSelectionForm))
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BandList = New System.Windows.Forms.CheckedListBox()
        Me.SelectionSplitter = New System.Windows.Forms.SplitContainer()
        Me.UncheckAllClassesButton = New System.Windows.Forms.Button()
        Me.CheckAllClassesButton = New System.Windows.Forms.Button()
        Me.ClassList = New System.Windows.Forms.CheckedListBox()
        Me.ClassLabel = New System.Windows.Forms.Label()
        Me.UncheckAllBandsButton = New System.Windows.Forms.Button()
        Me.CheckAllBandsButton = New System.Windows.Forms.Button()
        Me.BandLabel = New System.Windows.Forms.Label()
        Me.ChooseOneGroup = New System.Windows.Forms.GroupBox()
        Me.ClassAndBandRadio = New System.Windows.Forms.RadioButton()
        Me.BandRadio = New System.Windows.Forms.RadioButton()
        Me.ClassRadio = New System.Windows.Forms.RadioButton()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.SelectionGroup = New System.Windows.Forms.GroupBox()
        Me.StudentGrid = New System.Windows.Forms.DataGridView()
        Me.ClassNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BandNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClassMapColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.StudentNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonPanel = New System.Windows.Forms.Panel()
        Me.FooterCancelButton = New System.Windows.Forms.Button()
        Me.SelectAllButton = New System.Windows.Forms.Button()
        Me.FooterOkButton = New System.Windows.Forms.Button()
        Me.UncheckAllButton = New System.Windows.Forms.Button()
        CType(Me.SelectionSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SelectionSplitter.Panel1.SuspendLayout()
        Me.SelectionSplitter.Panel2.SuspendLayout()
        Me.SelectionSplitter.SuspendLayout()
        Me.ChooseOneGroup.SuspendLayout()
        Me.SelectionGroup.SuspendLayout()
        CType(Me.StudentGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'BandList
        '
        Me.BandList.CheckOnClick = True
        Me.BandList.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.BandList.FormattingEnabled = True
        Me.BandList.IntegralHeight = False
        Me.BandList.Location = New System.Drawing.Point(1, 36)
        Me.BandList.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BandList.Name = "lstBAND"
        Me.BandList.Size = New System.Drawing.Size(172, 312)
        Me.BandList.TabIndex = 50
        Me.BandList.Visible = False
        '
        'SelectionSplitter
        '
        Me.SelectionSplitter.Location = New System.Drawing.Point(5, 112)
        Me.SelectionSplitter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SelectionSplitter.Name = "SplitContainer1"
        '
        'SelectionSplitter.Panel1
        '
        Me.SelectionSplitter.Panel1.Controls.Add(Me.UncheckAllClassesButton)
        Me.SelectionSplitter.Panel1.Controls.Add(Me.CheckAllClassesButton)
        Me.SelectionSplitter.Panel1.Controls.Add(Me.ClassList)
        Me.SelectionSplitter.Panel1.Controls.Add(Me.ClassLabel)
        '
        'SelectionSplitter.Panel2
        '
        Me.SelectionSplitter.Panel2.Controls.Add(Me.UncheckAllBandsButton)
        Me.SelectionSplitter.Panel2.Controls.Add(Me.CheckAllBandsButton)
        Me.SelectionSplitter.Panel2.Controls.Add(Me.BandLabel)
        Me.SelectionSplitter.Panel2.Controls.Add(Me.BandList)
        Me.SelectionSplitter.Size = New System.Drawing.Size(371, 449)
        Me.SelectionSplitter.SplitterDistance = 184
        Me.SelectionSplitter.SplitterWidth = 5
        Me.SelectionSplitter.TabIndex = 52
        '
        'UncheckAllClassesButton
        '
        Me.UncheckAllClassesButton.BackColor = System.Drawing.Color.White
        Me.UncheckAllClassesButton.BackgroundImage = CType(resources.GetObject("btnCUNCHECKEDALL.BackgroundImage"), System.Drawing.Image)
        Me.UncheckAllClassesButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.UncheckAllClassesButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UncheckAllClassesButton.FlatAppearance.BorderColor = System.Drawing.Color.RosyBrown
        Me.UncheckAllClassesButton.FlatAppearance.BorderSize = 2
        Me.UncheckAllClassesButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UncheckAllClassesButton.ForeColor = System.Drawing.Color.Black
        Me.UncheckAllClassesButton.Location = New System.Drawing.Point(5, 401)
        Me.UncheckAllClassesButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UncheckAllClassesButton.Name = "btnCUNCHECKEDALL"
        Me.UncheckAllClassesButton.Size = New System.Drawing.Size(161, 38)
        Me.UncheckAllClassesButton.TabIndex = 141
        Me.UncheckAllClassesButton.Text = "Unchecked All"
        Me.UncheckAllClassesButton.UseVisualStyleBackColor = False
        '
        'CheckAllClassesButton
        '
        Me.CheckAllClassesButton.AllowDrop = True
        Me.CheckAllClassesButton.BackColor = System.Drawing.Color.White
        Me.CheckAllClassesButton.BackgroundImage = CType(resources.GetObject("btnCCHECKEDALL.BackgroundImage"), System.Drawing.Image)
        Me.CheckAllClassesButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CheckAllClassesButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckAllClassesButton.FlatAppearance.BorderColor = System.Drawing.Color.RosyBrown
        Me.CheckAllClassesButton.FlatAppearance.BorderSize = 2
        Me.CheckAllClassesButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckAllClassesButton.ForeColor = System.Drawing.Color.Black
        Me.CheckAllClassesButton.Location = New System.Drawing.Point(5, 356)
        Me.CheckAllClassesButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckAllClassesButton.Name = "btnCCHECKEDALL"
        Me.CheckAllClassesButton.Size = New System.Drawing.Size(161, 38)
        Me.CheckAllClassesButton.TabIndex = 140
        Me.CheckAllClassesButton.Text = "Checked All"
        Me.CheckAllClassesButton.UseVisualStyleBackColor = False
        '
        'ClassList
        '
        Me.ClassList.CheckOnClick = True
        Me.ClassList.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ClassList.FormattingEnabled = True
        Me.ClassList.IntegralHeight = False
        Me.ClassList.Location = New System.Drawing.Point(0, 36)
        Me.ClassList.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ClassList.Name = "lstCLASS"
        Me.ClassList.Size = New System.Drawing.Size(172, 312)
        Me.ClassList.TabIndex = 49
        Me.ClassList.Visible = False
        '
        'ClassLabel
        '
        Me.ClassLabel.BackColor = System.Drawing.Color.Transparent
        Me.ClassLabel.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClassLabel.Location = New System.Drawing.Point(5, 5)
        Me.ClassLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ClassLabel.Name = "Label6"
        Me.ClassLabel.Size = New System.Drawing.Size(88, 27)
        Me.ClassLabel.TabIndex = 47
        Me.ClassLabel.Text = "Class (s) :"
        Me.ClassLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UncheckAllBandsButton
        '
        Me.UncheckAllBandsButton.BackColor = System.Drawing.Color.White
        Me.UncheckAllBandsButton.BackgroundImage = CType(resources.GetObject("btnBUNCHECKEDALL.BackgroundImage"), System.Drawing.Image)
        Me.UncheckAllBandsButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.UncheckAllBandsButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UncheckAllBandsButton.FlatAppearance.BorderColor = System.Drawing.Color.RosyBrown
        Me.UncheckAllBandsButton.FlatAppearance.BorderSize = 2
        Me.UncheckAllBandsButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UncheckAllBandsButton.ForeColor = System.Drawing.Color.Black
        Me.UncheckAllBandsButton.Location = New System.Drawing.Point(4, 401)
        Me.UncheckAllBandsButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UncheckAllBandsButton.Name = "btnBUNCHECKEDALL"
        Me.UncheckAllBandsButton.Size = New System.Drawing.Size(161, 38)
        Me.UncheckAllBandsButton.TabIndex = 143
        Me.UncheckAllBandsButton.Text = "Unchecked All"
        Me.UncheckAllBandsButton.UseVisualStyleBackColor = False
        '
        'CheckAllBandsButton
        '
        Me.CheckAllBandsButton.AllowDrop = True
        Me.CheckAllBandsButton.BackColor = System.Drawing.Color.White
        Me.CheckAllBandsButton.BackgroundImage = CType(resources.GetObject("btnBCHECKEDALL.BackgroundImage"), System.Drawing.Image)
        Me.CheckAllBandsButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CheckAllBandsButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckAllBandsButton.FlatAppearance.BorderColor = System.Drawing.Color.RosyBrown
        Me.CheckAllBandsButton.FlatAppearance.BorderSize = 2
        Me.CheckAllBandsButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckAllBandsButton.ForeColor = System.Drawing.Color.Black
        Me.CheckAllBandsButton.Location = New System.Drawing.Point(4, 356)
        Me.CheckAllBandsButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CheckAllBandsButton.Name = "btnBCHECKEDALL"
        Me.CheckAllBandsButton.Size = New System.Drawing.Size(161, 38)
        Me.CheckAllBandsButton.TabIndex = 142
        Me.CheckAllBandsButton.Text = "Checked All"
        Me.CheckAllBandsButton.UseVisualStyleBackColor = False
        '
        'BandLabel
        '
        Me.BandLabel.BackColor = System.Drawing.Color.Transparent
        Me.BandLabel.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BandLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BandLabel.Location = New System.Drawing.Point(17, 5)
        Me.BandLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.BandLabel.Name = "Label1"
        Me.BandLabel.Size = New System.Drawing.Size(97, 27)
        Me.BandLabel.TabIndex = 48
        Me.BandLabel.Text = "Bands (s) :"
        Me.BandLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChooseOneGroup
        '
        Me.ChooseOneGroup.BackColor = System.Drawing.Color.Aquamarine
        Me.ChooseOneGroup.Controls.Add(Me.ClassAndBandRadio)
        Me.ChooseOneGroup.Controls.Add(Me.BandRadio)
        Me.ChooseOneGroup.Controls.Add(Me.ClassRadio)
        Me.ChooseOneGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChooseOneGroup.Location = New System.Drawing.Point(5, 4)
        Me.ChooseOneGroup.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ChooseOneGroup.Name = "GroupBox1"
        Me.ChooseOneGroup.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ChooseOneGroup.Size = New System.Drawing.Size(371, 103)
        Me.ChooseOneGroup.TabIndex = 53
        Me.ChooseOneGroup.TabStop = False
        Me.ChooseOneGroup.Text = "Choose One:"
        '
        'ClassAndBandRadio
        '
        Me.ClassAndBandRadio.AutoSize = True
        Me.ClassAndBandRadio.Location = New System.Drawing.Point(8, 71)
        Me.ClassAndBandRadio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ClassAndBandRadio.Name = "rdbClassAndBand"
        Me.ClassAndBandRadio.Size = New System.Drawing.Size(172, 22)
        Me.ClassAndBandRadio.TabIndex = 2
        Me.ClassAndBandRadio.TabStop = True
        Me.ClassAndBandRadio.Text = "By Calss And Band"
        Me.ClassAndBandRadio.UseVisualStyleBackColor = True
        '
        'BandRadio
        '
        Me.BandRadio.AutoSize = True
        Me.BandRadio.Location = New System.Drawing.Point(8, 48)
        Me.BandRadio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BandRadio.Name = "rdbBand"
        Me.BandRadio.Size = New System.Drawing.Size(91, 22)
        Me.BandRadio.TabIndex = 1
        Me.BandRadio.TabStop = True
        Me.BandRadio.Text = "By Band"
        Me.BandRadio.UseVisualStyleBackColor = True
        '
        'ClassRadio
        '
        Me.ClassRadio.AutoSize = True
        Me.ClassRadio.Checked = True
        Me.ClassRadio.Location = New System.Drawing.Point(8, 25)
        Me.ClassRadio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ClassRadio.Name = "rdbClass"
        Me.ClassRadio.Size = New System.Drawing.Size(96, 22)
        Me.ClassRadio.TabIndex = 0
        Me.ClassRadio.TabStop = True
        Me.ClassRadio.Text = "By Class"
        Me.ClassRadio.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.BackColor = System.Drawing.Color.White
        Me.CancelButton.BackgroundImage = CType(resources.GetObject("cmdCancel.BackgroundImage"), System.Drawing.Image)
        Me.CancelButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CancelButton.FlatAppearance.BorderColor = System.Drawing.Color.RosyBrown
        Me.CancelButton.FlatAppearance.BorderSize = 2
        Me.CancelButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.Black
        Me.CancelButton.Location = New System.Drawing.Point(199, 571)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CancelButton.Name = "cmdCancel"
        Me.CancelButton.Size = New System.Drawing.Size(161, 38)
        Me.CancelButton.TabIndex = 145
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'OkButton
        '
        Me.OkButton.AllowDrop = True
        Me.OkButton.BackColor = System.Drawing.Color.White
        Me.OkButton.BackgroundImage = CType(resources.GetObject("cmdOK.BackgroundImage"), System.Drawing.Image)
        Me.OkButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OkButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OkButton.FlatAppearance.BorderColor = System.Drawing.Color.RosyBrown
        Me.OkButton.FlatAppearance.BorderSize = 2
        Me.OkButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.Black
        Me.OkButton.Location = New System.Drawing.Point(11, 571)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OkButton.Name = "cmdOK"
        Me.OkButton.Size = New System.Drawing.Size(161, 38)
        Me.OkButton.TabIndex = 144
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'SelectionGroup
        '
        Me.SelectionGroup.Controls.Add(Me.StudentGrid)
        Me.SelectionGroup.Controls.Add(Me.ButtonPanel)
        Me.SelectionGroup.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectionGroup.Location = New System.Drawing.Point(5, 4)
        Me.SelectionGroup.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SelectionGroup.Name = "GroupBox2"
        Me.SelectionGroup.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SelectionGroup.Size = New System.Drawing.Size(371, 606)
        Me.SelectionGroup.TabIndex = 146
        Me.SelectionGroup.TabStop = False
        '
        'StudentGrid
        '
        Me.StudentGrid.AllowUserToAddRows = False
        Me.StudentGrid.AllowUserToDeleteRows = False
        Me.StudentGrid.AllowUserToResizeColumns = False
        Me.StudentGrid.AllowUserToResizeRows = False
        Me.StudentGrid.BackgroundColor = System.Drawing.SystemColors.Window
        Me.StudentGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.StudentGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ClassNameColumn, Me.BandNameColumn, Me.ClassMapColumn, Me.StudentNoColumn})
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle35.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle35.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle35.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle35.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.StudentGrid.DefaultCellStyle = DataGridViewCellStyle35
        Me.StudentGrid.GridColor = System.Drawing.SystemColors.ButtonShadow
        Me.StudentGrid.Location = New System.Drawing.Point(5, 0)
        Me.StudentGrid.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.StudentGrid.Name = "DataGridView1"
        Me.StudentGrid.RowHeadersVisible = False
        Me.StudentGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.StudentGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.StudentGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.StudentGrid.Size = New System.Drawing.Size(359, 558)
        Me.StudentGrid.TabIndex = 142
        '
        'ClassNameColumn
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.ClassNameColumn.DefaultCellStyle = DataGridViewCellStyle36
        Me.ClassNameColumn.HeaderText = "Class(s) Name"
        Me.ClassNameColumn.Name = "colClassChk"
        Me.ClassNameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClassNameColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ClassNameColumn.Width = 80
        '
        'BandNameColumn
        '
        Me.BandNameColumn.HeaderText = "Band(s) Name"
        Me.BandNameColumn.Name = "colClass"
        Me.BandNameColumn.Width = 80
        '
        'ClassMapColumn
        '
        Me.ClassMapColumn.HeaderText = ""
        Me.ClassMapColumn.Name = "colMapClass"
        Me.ClassMapColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClassMapColumn.Width = 20
        '
        'StudentNoColumn
        '
        Me.StudentNoColumn.HeaderText = "Student No."
        Me.StudentNoColumn.Name = "colStudNo"
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.FooterCancelButton)
        Me.ButtonPanel.Controls.Add(Me.SelectAllButton)
        Me.ButtonPanel.Controls.Add(Me.FooterOkButton)
        Me.ButtonPanel.Controls.Add(Me.UncheckAllButton)
        Me.ButtonPanel.Location = New System.Drawing.Point(4, 565)
        Me.ButtonPanel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ButtonPanel.Name = "pnlBUTTON"
        Me.ButtonPanel.Size = New System.Drawing.Size(361, 31)
        Me.ButtonPanel.TabIndex = 141
        '
        'FooterCancelButton
        '
        Me.FooterCancelButton.BackColor = System.Drawing.Color.White
        Me.FooterCancelButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.FooterCancelButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.FooterCancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FooterCancelButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FooterCancelButton.ForeColor = System.Drawing.Color.DimGray
        Me.FooterCancelButton.Location = New System.Drawing.Point(204, 0)
        Me.FooterCancelButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FooterCancelButton.Name = "btnCANCEL"
        Me.FooterCancelButton.Size = New System.Drawing.Size(76, 31)
        Me.FooterCancelButton.TabIndex = 5
        Me.FooterCancelButton.Text = "Cancel"
        Me.FooterCancelButton.UseVisualStyleBackColor = False
        '
        'SelectAllButton
        '
        Me.SelectAllButton.BackColor = System.Drawing.Color.White
        Me.SelectAllButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.SelectAllButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.SelectAllButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SelectAllButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SelectAllButton.ForeColor = System.Drawing.Color.DimGray
        Me.SelectAllButton.Location = New System.Drawing.Point(1, 0)
        Me.SelectAllButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SelectAllButton.Name = "btnSELECTALL"
        Me.SelectAllButton.Size = New System.Drawing.Size(92, 31)
        Me.SelectAllButton.TabIndex = 1
        Me.SelectAllButton.Text = "Select All"
        Me.SelectAllButton.UseVisualStyleBackColor = False
        '
        'FooterOkButton
        '
        Me.FooterOkButton.BackColor = System.Drawing.Color.White
        Me.FooterOkButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.FooterOkButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.FooterOkButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FooterOkButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FooterOkButton.ForeColor = System.Drawing.Color.DimGray
        Me.FooterOkButton.Location = New System.Drawing.Point(281, 0)
        Me.FooterOkButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.FooterOkButton.Name = "btnOK"
        Me.FooterOkButton.Size = New System.Drawing.Size(80, 31)
        Me.FooterOkButton.TabIndex = 4
        Me.FooterOkButton.Text = "OK"
        Me.FooterOkButton.UseVisualStyleBackColor = False
        '
        'UncheckAllButton
        '
        Me.UncheckAllButton.BackColor = System.Drawing.Color.White
        Me.UncheckAllButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.UncheckAllButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.UncheckAllButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UncheckAllButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.UncheckAllButton.ForeColor = System.Drawing.Color.DimGray
        Me.UncheckAllButton.Location = New System.Drawing.Point(95, 0)
        Me.UncheckAllButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UncheckAllButton.Name = "blnUNCHECKALL"
        Me.UncheckAllButton.Size = New System.Drawing.Size(108, 31)
        Me.UncheckAllButton.TabIndex = 3
        Me.UncheckAllButton.Text = "Uncheck All"
        Me.UncheckAllButton.UseVisualStyleBackColor = False
        '
        'PrintSelectionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(379, 618)
        Me.ControlBox = False
        Me.Controls.Add(Me.SelectionGroup)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.ChooseOneGroup)
        Me.Controls.Add(Me.SelectionSplitter)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmClass_Band"
        Me.ShowIcon = False
        Me.Text = " Print Selection"
        Me.SelectionSplitter.Panel1.ResumeLayout(False)
        Me.SelectionSplitter.Panel2.ResumeLayout(False)
        CType(Me.SelectionSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SelectionSplitter.ResumeLayout(False)
        Me.ChooseOneGroup.ResumeLayout(False)
        Me.ChooseOneGroup.PerformLayout()
        Me.SelectionGroup.ResumeLayout(False)
        CType(Me.StudentGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BandList As System.Windows.Forms.CheckedListBox
    Friend WithEvents SelectionSplitter As System.Windows.Forms.SplitContainer
    Friend WithEvents ClassList As System.Windows.Forms.CheckedListBox
    Friend WithEvents ClassLabel As System.Windows.Forms.Label
    Friend WithEvents BandLabel As System.Windows.Forms.Label
    Friend WithEvents UncheckAllClassesButton As System.Windows.Forms.Button
    Friend WithEvents CheckAllClassesButton As System.Windows.Forms.Button
    Friend WithEvents UncheckAllBandsButton As System.Windows.Forms.Button
    Friend WithEvents CheckAllBandsButton As System.Windows.Forms.Button
    Friend WithEvents ChooseOneGroup As System.Windows.Forms.GroupBox
    Friend WithEvents BandRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ClassRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ClassAndBandRadio As System.Windows.Forms.RadioButton
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents SelectionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents FooterCancelButton As System.Windows.Forms.Button
    Friend WithEvents SelectAllButton As System.Windows.Forms.Button
    Friend WithEvents FooterOkButton As System.Windows.Forms.Button
    Friend WithEvents UncheckAllButton As System.Windows.Forms.Button
    Friend WithEvents StudentGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ClassNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BandNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClassMapColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents StudentNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
