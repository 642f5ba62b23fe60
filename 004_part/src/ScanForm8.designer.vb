Partial Public Class ScanForm8
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScanForm8))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.TimeLabel = New System.Windows.Forms.Label()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.OptionsGroup = New System.Windows.Forms.GroupBox()
        Me.AutoCheck = New System.Windows.Forms.CheckBox()
        Me.ReviewCheck = New System.Windows.Forms.CheckBox()
        Me.PrintCheck = New System.Windows.Forms.CheckBox()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.TypeLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ScanButton = New System.Windows.Forms.Button()
        Me.SkipLabel = New System.Windows.Forms.Label()
        Me.NoteLabel = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.Components)
        Me.BypassButton = New System.Windows.Forms.Button()
        Me.EditCheck = New System.Windows.Forms.CheckBox()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.DetailPanel = New System.Windows.Forms.Panel()
        Me.ListGrid = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SideGrid = New System.Windows.Forms.DataGridView()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ViewScanButton = New System.Windows.Forms.Button()
        Me.PreviewBox = New ZPBlib.ZoomPictureBox()
        Me.PageTextBox = New System.Windows.Forms.TextBox()
        Me.NotesGroup = New System.Windows.Forms.GroupBox()
        Me.DetailsGroup = New System.Windows.Forms.GroupBox()
        Me.HintLabel = New System.Windows.Forms.Label()
        Me.ScanGrid = New System.Windows.Forms.DataGridView()
        Me.OptionsGroup.SuspendLayout()
        Me.DetailPanel.SuspendLayout()
        CType(Me.ListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SideGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NotesGroup.SuspendLayout()
        Me.DetailsGroup.SuspendLayout()
        CType(Me.ScanGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HeaderLabel
        '
        Me.HeaderLabel.BackColor = System.Drawing.Color.White
        Me.HeaderLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HeaderLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.ForeColor = System.Drawing.Color.Red
        Me.HeaderLabel.Image = CType(resources.GetObject("lblREJECT.Image"), System.Drawing.Image)
        Me.HeaderLabel.Location = New System.Drawing.Point(6, 36)
        Me.HeaderLabel.Name = "lblREJECT"
        Me.HeaderLabel.Size = New System.Drawing.Size(113, 25)
        Me.HeaderLabel.TabIndex = 45
        Me.HeaderLabel.Text = "0"
        Me.HeaderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimeLabel
        '
        Me.TimeLabel.BackColor = System.Drawing.Color.Transparent
        Me.TimeLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TimeLabel.ForeColor = System.Drawing.Color.Gray
        Me.TimeLabel.Location = New System.Drawing.Point(7, 12)
        Me.TimeLabel.Name = "Label7"
        Me.TimeLabel.Size = New System.Drawing.Size(150, 17)
        Me.TimeLabel.TabIndex = 44
        Me.TimeLabel.Text = "Rejected Form(s)"
        '
        'CountLabel
        '
        Me.CountLabel.BackColor = System.Drawing.Color.White
        Me.CountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CountLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CountLabel.Image = CType(resources.GetObject("lblACCEPT.Image"), System.Drawing.Image)
        Me.CountLabel.Location = New System.Drawing.Point(-140, 36)
        Me.CountLabel.Name = "lblACCEPT"
        Me.CountLabel.Size = New System.Drawing.Size(118, 25)
        Me.CountLabel.TabIndex = 43
        Me.CountLabel.Text = "0"
        Me.CountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateLabel
        '
        Me.DateLabel.BackColor = System.Drawing.Color.Transparent
        Me.DateLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.DateLabel.ForeColor = System.Drawing.Color.Gray
        Me.DateLabel.Location = New System.Drawing.Point(-141, 12)
        Me.DateLabel.Name = "Label3"
        Me.DateLabel.Size = New System.Drawing.Size(158, 17)
        Me.DateLabel.TabIndex = 42
        Me.DateLabel.Text = "Accepted Form(s)"
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.AutoCheck)
        Me.OptionsGroup.Controls.Add(Me.ReviewCheck)
        Me.OptionsGroup.Font = New System.Drawing.Font("Courier New", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.OptionsGroup.ForeColor = System.Drawing.Color.Black
        Me.OptionsGroup.Location = New System.Drawing.Point(4, 539)
        Me.OptionsGroup.Name = "GroupBox1"
        Me.OptionsGroup.Size = New System.Drawing.Size(226, 50)
        Me.OptionsGroup.TabIndex = 41
        Me.OptionsGroup.TabStop = False
        Me.OptionsGroup.Text = "[ Bypass Check Setting ]"
        '
        'AutoCheck
        '
        Me.AutoCheck.AutoSize = True
        Me.AutoCheck.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.AutoCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.AutoCheck.Location = New System.Drawing.Point(102, 22)
        Me.AutoCheck.Name = "chkMULTIPLE"
        Me.AutoCheck.Size = New System.Drawing.Size(89, 18)
        Me.AutoCheck.TabIndex = 1
        Me.AutoCheck.Text = " Multiple"
        Me.AutoCheck.UseVisualStyleBackColor = True
        '
        'ReviewCheck
        '
        Me.ReviewCheck.AutoSize = True
        Me.ReviewCheck.Checked = True
        Me.ReviewCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ReviewCheck.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ReviewCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ReviewCheck.Location = New System.Drawing.Point(11, 22)
        Me.ReviewCheck.Name = "chkBLANK"
        Me.ReviewCheck.Size = New System.Drawing.Size(68, 18)
        Me.ReviewCheck.TabIndex = 0
        Me.ReviewCheck.Text = " Blank"
        Me.ReviewCheck.UseVisualStyleBackColor = True
        '
        'PrintCheck
        '
        Me.PrintCheck.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrintCheck.ForeColor = System.Drawing.Color.DarkGray
        Me.PrintCheck.Location = New System.Drawing.Point(10, 8)
        Me.PrintCheck.Name = "chkSKIPSTUDNOTYPE"
        Me.PrintCheck.Size = New System.Drawing.Size(18, 22)
        Me.PrintCheck.TabIndex = 30
        Me.PrintCheck.UseVisualStyleBackColor = False
        '
        'TypeCombo
        '
        Me.TypeCombo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TypeCombo.FormattingEnabled = True
        Me.TypeCombo.IntegralHeight = False
        Me.TypeCombo.Items.AddRange(New Object() {"R - Registration Number", "I - Index Number", "N - NRIC Number"})
        Me.TypeCombo.Location = New System.Drawing.Point(883, 3)
        Me.TypeCombo.Name = "cboKEY"
        Me.TypeCombo.Size = New System.Drawing.Size(205, 22)
        Me.TypeCombo.TabIndex = 40
        '
        'TypeLabel
        '
        Me.TypeLabel.BackColor = System.Drawing.Color.Transparent
        Me.TypeLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TypeLabel.ForeColor = System.Drawing.Color.Gray
        Me.TypeLabel.Location = New System.Drawing.Point(722, 6)
        Me.TypeLabel.Name = "Label4"
        Me.TypeLabel.Size = New System.Drawing.Size(152, 21)
        Me.TypeLabel.TabIndex = 39
        Me.TypeLabel.Text = "Student No. Type :"
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.StatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.StatusLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.StatusLabel.ForeColor = System.Drawing.Color.Gray
        Me.StatusLabel.Location = New System.Drawing.Point(93, 4)
        Me.StatusLabel.Name = "lblSSNo"
        Me.StatusLabel.Size = New System.Drawing.Size(619, 21)
        Me.StatusLabel.TabIndex = 38
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CloseButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.CloseButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Image = ImageResources.Button_CLOSE
        Me.CloseButton.Location = New System.Drawing.Point(415, 51)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(85, 30)
        Me.CloseButton.TabIndex = 37
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Image = ImageResources.Button_SAVE
        Me.SaveButton.Location = New System.Drawing.Point(326, 51)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(85, 30)
        Me.SaveButton.TabIndex = 36
        Me.ToolTip.SetToolTip(Me.SaveButton, "Save Scan Record")
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteButton.Image = ImageResources.Button_DELETE
        Me.DeleteButton.Location = New System.Drawing.Point(238, 51)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.Size = New System.Drawing.Size(84, 30)
        Me.DeleteButton.TabIndex = 35
        Me.ToolTip.SetToolTip(Me.DeleteButton, "Delete Record")
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'ScanButton
        '
        Me.ScanButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ScanButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ScanButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanButton.Image = ImageResources.Button_SCAN
        Me.ScanButton.Location = New System.Drawing.Point(147, 51)
        Me.ScanButton.Name = "btnSCAN"
        Me.ScanButton.Size = New System.Drawing.Size(86, 30)
        Me.ScanButton.TabIndex = 34
        Me.ToolTip.SetToolTip(Me.ScanButton, "Activate Scan Process")
        Me.ScanButton.UseVisualStyleBackColor = False
        '
        'SkipLabel
        '
        Me.SkipLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SkipLabel.ForeColor = System.Drawing.Color.DarkGray
        Me.SkipLabel.Location = New System.Drawing.Point(34, 9)
        Me.SkipLabel.Name = "lblSKIPSTUDNOTYPE"
        Me.SkipLabel.Size = New System.Drawing.Size(143, 20)
        Me.SkipLabel.TabIndex = 32
        Me.SkipLabel.Text = "Skip Student No."
        Me.SkipLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.SkipLabel, "By checking this option all validation checks including Student No. will be skippe" & _
        "d.")
        '
        'NoteLabel
        '
        Me.NoteLabel.BackColor = System.Drawing.Color.Transparent
        Me.NoteLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.NoteLabel.ForeColor = System.Drawing.Color.Gray
        Me.NoteLabel.Location = New System.Drawing.Point(1, 6)
        Me.NoteLabel.Name = "Label1"
        Me.NoteLabel.Size = New System.Drawing.Size(102, 21)
        Me.NoteLabel.TabIndex = 33
        Me.NoteLabel.Text = "Test Title :"
        '
        'BypassButton
        '
        Me.BypassButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BypassButton.BackColor = System.Drawing.Color.Gainsboro
        Me.BypassButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold)
        Me.BypassButton.Location = New System.Drawing.Point(1121, 63)
        Me.BypassButton.Margin = New System.Windows.Forms.Padding(2)
        Me.BypassButton.Name = "btnByPassBM"
        Me.BypassButton.Size = New System.Drawing.Size(70, 67)
        Me.BypassButton.TabIndex = 148
        Me.BypassButton.Text = "Bypass " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Blank &&" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Multiple"
        Me.BypassButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.BypassButton, "Select the record(s) to Bypass for Blank and Mulitple shading.")
        Me.BypassButton.UseVisualStyleBackColor = False
        '
        'EditCheck
        '
        Me.EditCheck.AutoSize = True
        Me.EditCheck.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.EditCheck.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.EditCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold)
        Me.EditCheck.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.EditCheck.Location = New System.Drawing.Point(1125, 147)
        Me.EditCheck.Name = "cb_EnableEdit"
        Me.EditCheck.Size = New System.Drawing.Size(56, 48)
        Me.EditCheck.TabIndex = 149
        Me.EditCheck.Text = "Enable" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Edit"
        Me.EditCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip.SetToolTip(Me.EditCheck, "Select a Record to set Edit")
        Me.EditCheck.UseVisualStyleBackColor = True
        '
        'FooterLabel
        '
        Me.FooterLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FooterLabel.ForeColor = System.Drawing.Color.DarkGray
        Me.FooterLabel.Location = New System.Drawing.Point(140, 9)
        Me.FooterLabel.Name = "Label2"
        Me.FooterLabel.Size = New System.Drawing.Size(150, 20)
        Me.FooterLabel.TabIndex = 33
        Me.FooterLabel.Text = "Type Check"
        Me.FooterLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.FooterLabel, "By checking this option all validation checks including Student No. will be skippe" & _
        "d.")
        '
        'DetailPanel
        '
        Me.DetailPanel.BackColor = System.Drawing.Color.Transparent
        Me.DetailPanel.Controls.Add(Me.FooterLabel)
        Me.DetailPanel.Controls.Add(Me.SkipLabel)
        Me.DetailPanel.Controls.Add(Me.PrintCheck)
        Me.DetailPanel.Location = New System.Drawing.Point(325, 8)
        Me.DetailPanel.Name = "pnlSKIPSTUDNOTYPE"
        Me.DetailPanel.Size = New System.Drawing.Size(357, 38)
        Me.DetailPanel.TabIndex = 46
        '
        'ListGrid
        '
        Me.ListGrid.AllowUserToAddRows = False
        Me.ListGrid.AllowUserToDeleteRows = False
        Me.ListGrid.AllowUserToResizeColumns = False
        Me.ListGrid.AllowUserToResizeRows = False
        Me.ListGrid.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ListGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.ListGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ListGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ListGrid.DefaultCellStyle = DataGridViewCellStyle5
        Me.ListGrid.GridColor = System.Drawing.SystemColors.ButtonShadow
        Me.ListGrid.Location = New System.Drawing.Point(4, 304)
        Me.ListGrid.Name = "dgvBand"
        Me.ListGrid.RowHeadersVisible = False
        Me.ListGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.ListGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ListGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ListGrid.ShowCellToolTips = False
        Me.ListGrid.Size = New System.Drawing.Size(205, 221)
        Me.ListGrid.TabIndex = 142
        '
        'Column1
        '
        Me.Column1.HeaderText = "Band(s) Name"
        Me.Column1.MaxInputLength = 10
        Me.Column1.Name = "DataGridViewTextBoxColumn1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column1.Width = 120
        '
        'Column2
        '
        Me.Column2.HeaderText = "Band Mapping"
        Me.Column2.Name = "DataGridViewComboBoxColumn1"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 80
        '
        'SideGrid
        '
        Me.SideGrid.AllowUserToAddRows = False
        Me.SideGrid.AllowUserToDeleteRows = False
        Me.SideGrid.AllowUserToResizeColumns = False
        Me.SideGrid.AllowUserToResizeRows = False
        Me.SideGrid.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SideGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.SideGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SideGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.Column4})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SideGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.SideGrid.GridColor = System.Drawing.SystemColors.ButtonShadow
        Me.SideGrid.Location = New System.Drawing.Point(4, 39)
        Me.SideGrid.Name = "dgvClass"
        Me.SideGrid.RowHeadersVisible = False
        Me.SideGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.SideGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SideGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SideGrid.ShowCellToolTips = False
        Me.SideGrid.Size = New System.Drawing.Size(205, 262)
        Me.SideGrid.TabIndex = 143
        '
        'Column3
        '
        Me.Column3.HeaderText = "Class(s) Name"
        Me.Column3.Name = "colClass"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 120
        '
        'Column4
        '
        Me.Column4.HeaderText = "Class Mapping"
        Me.Column4.Name = "colMapClass"
        Me.Column4.ReadOnly = True
        Me.Column4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 80
        '
        'ViewScanButton
        '
        Me.ViewScanButton.BackColor = System.Drawing.Color.Silver
        Me.ViewScanButton.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ViewScanButton.Location = New System.Drawing.Point(147, 10)
        Me.ViewScanButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ViewScanButton.Name = "btnViewScan"
        Me.ViewScanButton.Size = New System.Drawing.Size(139, 34)
        Me.ViewScanButton.TabIndex = 145
        Me.ViewScanButton.Text = "View File"
        Me.ViewScanButton.UseVisualStyleBackColor = False
        '
        'PreviewBox
        '
        Me.PreviewBox.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.PreviewBox.EnableMouseDragging = True
        Me.PreviewBox.EnableMouseWheelZooming = True
        Me.PreviewBox.Image = Nothing
        Me.PreviewBox.ImagePosition = New System.Drawing.Point(0, 0)
        Me.PreviewBox.Location = New System.Drawing.Point(1195, 37)
        Me.PreviewBox.MaximumZoomFactor = 64.0R
        Me.PreviewBox.MinimumImageHeight = 100
        Me.PreviewBox.MinimumImageWidth = 100
        Me.PreviewBox.MouseWheelDivisor = 4000
        Me.PreviewBox.Name = "ZoomPicForm"
        Me.PreviewBox.Size = New System.Drawing.Size(228, 488)
        Me.PreviewBox.TabIndex = 146
        Me.PreviewBox.ZoomFactor = 0.0R
        '
        'PageTextBox
        '
        Me.PageTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PageTextBox.Location = New System.Drawing.Point(1189, 537)
        Me.PageTextBox.Multiline = True
        Me.PageTextBox.Name = "tb_ShowError"
        Me.PageTextBox.ReadOnly = True
        Me.PageTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.PageTextBox.Size = New System.Drawing.Size(234, 85)
        Me.PageTextBox.TabIndex = 147
        '
        'NotesGroup
        '
        Me.NotesGroup.Controls.Add(Me.ViewScanButton)
        Me.NotesGroup.Controls.Add(Me.ScanButton)
        Me.NotesGroup.Controls.Add(Me.DeleteButton)
        Me.NotesGroup.Controls.Add(Me.SaveButton)
        Me.NotesGroup.Controls.Add(Me.CloseButton)
        Me.NotesGroup.Controls.Add(Me.DetailPanel)
        Me.NotesGroup.Controls.Add(Me.TimeLabel)
        Me.NotesGroup.Controls.Add(Me.DateLabel)
        Me.NotesGroup.Controls.Add(Me.HeaderLabel)
        Me.NotesGroup.Controls.Add(Me.CountLabel)
        Me.NotesGroup.Location = New System.Drawing.Point(400, 533)
        Me.NotesGroup.Name = "GB_Scan"
        Me.NotesGroup.Size = New System.Drawing.Size(688, 89)
        Me.NotesGroup.TabIndex = 151
        Me.NotesGroup.TabStop = False
        '
        'DetailsGroup
        '
        Me.DetailsGroup.Controls.Add(Me.HintLabel)
        Me.DetailsGroup.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailsGroup.Location = New System.Drawing.Point(15, 531)
        Me.DetailsGroup.Name = "GB_Instruction"
        Me.DetailsGroup.Size = New System.Drawing.Size(329, 100)
        Me.DetailsGroup.TabIndex = 152
        Me.DetailsGroup.TabStop = False
        Me.DetailsGroup.Text = "Help Instruction"
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.BackColor = System.Drawing.Color.Transparent
        Me.HintLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.HintLabel.ForeColor = System.Drawing.Color.Gray
        Me.HintLabel.Location = New System.Drawing.Point(7, 18)
        Me.HintLabel.Name = "lb_Help"
        Me.HintLabel.Size = New System.Drawing.Size(316, 75)
        Me.HintLabel.TabIndex = 31
        Me.HintLabel.Text = resources.GetString("lb_Help.Text")
        '
        'ScanGrid
        '
        Me.ScanGrid.AllowUserToAddRows = False
        Me.ScanGrid.AllowUserToDeleteRows = False
        Me.ScanGrid.AllowUserToResizeColumns = False
        Me.ScanGrid.AllowUserToResizeRows = False
        Me.ScanGrid.BackgroundColor = System.Drawing.Color.White
        Me.ScanGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ScanGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.ScanGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ScanGrid.DefaultCellStyle = DataGridViewCellStyle3
        Me.ScanGrid.Location = New System.Drawing.Point(210, 40)
        Me.ScanGrid.Name = "DGVScan"
        Me.ScanGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ScanGrid.RowHeadersVisible = False
        Me.ScanGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ScanGrid.Size = New System.Drawing.Size(908, 485)
        Me.ScanGrid.TabIndex = 153
        '
        'ScanForm8
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.ClientSize = New System.Drawing.Size(1435, 626)
        Me.ControlBox = False
        Me.Controls.Add(Me.ScanGrid)
        Me.Controls.Add(Me.DetailsGroup)
        Me.Controls.Add(Me.NotesGroup)
        Me.Controls.Add(Me.EditCheck)
        Me.Controls.Add(Me.BypassButton)
        Me.Controls.Add(Me.PageTextBox)
        Me.Controls.Add(Me.PreviewBox)
        Me.Controls.Add(Me.SideGrid)
        Me.Controls.Add(Me.ListGrid)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.TypeCombo)
        Me.Controls.Add(Me.TypeLabel)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.NoteLabel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSScanPro"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form Scan"
        Me.OptionsGroup.ResumeLayout(False)
        Me.OptionsGroup.PerformLayout()
        Me.DetailPanel.ResumeLayout(False)
        CType(Me.ListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SideGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NotesGroup.ResumeLayout(False)
        Me.DetailsGroup.ResumeLayout(False)
        Me.DetailsGroup.PerformLayout()
        CType(Me.ScanGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
