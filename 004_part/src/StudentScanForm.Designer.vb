<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StudentScanForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StudentScanForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.RejectedCountLabel = New System.Windows.Forms.Label()
        Me.RejectedCaptionLabel = New System.Windows.Forms.Label()
        Me.AcceptedCountLabel = New System.Windows.Forms.Label()
        Me.AcceptedCaptionLabel = New System.Windows.Forms.Label()
        Me.BypassGroupBox = New System.Windows.Forms.GroupBox()
        Me.MultipleCheckBox = New System.Windows.Forms.CheckBox()
        Me.BlankCheckBox = New System.Windows.Forms.CheckBox()
        Me.SkipStudentNoCheckBox = New System.Windows.Forms.CheckBox()
        Me.KeyComboBox = New System.Windows.Forms.ComboBox()
        Me.StudentNoTypeLabel = New System.Windows.Forms.Label()
        Me.SessionInfoLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ScanButton = New System.Windows.Forms.Button()
        Me.ScanListView = New System.Windows.Forms.ListView()
        Me.SkipStudentNoLabel = New System.Windows.Forms.Label()
        Me.TestTitleLabel = New System.Windows.Forms.Label()
        Me.HelpToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TypeCheckLabel = New System.Windows.Forms.Label()
        Me.SkipStudentNoPanel = New System.Windows.Forms.Panel()
        Me.BandGridView = New System.Windows.Forms.DataGridView()
        Me.BandNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BandMappingColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClassGridView = New System.Windows.Forms.DataGridView()
        Me.ClassNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClassMappingColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ViewScanButton = New System.Windows.Forms.Button()
        Me.BypassGroupBox.SuspendLayout()
        Me.SkipStudentNoPanel.SuspendLayout()
        CType(Me.BandGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClassGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RejectedCountLabel
        '
        Me.RejectedCountLabel.BackColor = System.Drawing.Color.White
        Me.RejectedCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RejectedCountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectedCountLabel.ForeColor = System.Drawing.Color.Red
        Me.RejectedCountLabel.Image = CType(resources.GetObject("lblREJECT.Image"), System.Drawing.Image)
        Me.RejectedCountLabel.Location = New System.Drawing.Point(524, 694)
        Me.RejectedCountLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RejectedCountLabel.Name = "lblREJECT"
        Me.RejectedCountLabel.Size = New System.Drawing.Size(151, 31)
        Me.RejectedCountLabel.TabIndex = 45
        Me.RejectedCountLabel.Text = "0"
        Me.RejectedCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RejectedCaptionLabel
        '
        Me.RejectedCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.RejectedCaptionLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.RejectedCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.RejectedCaptionLabel.Location = New System.Drawing.Point(526, 665)
        Me.RejectedCaptionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RejectedCaptionLabel.Name = "Label7"
        Me.RejectedCaptionLabel.Size = New System.Drawing.Size(200, 21)
        Me.RejectedCaptionLabel.TabIndex = 44
        Me.RejectedCaptionLabel.Text = "Rejected Form(s)"
        '
        'AcceptedCountLabel
        '
        Me.AcceptedCountLabel.BackColor = System.Drawing.Color.White
        Me.AcceptedCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AcceptedCountLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptedCountLabel.ForeColor = System.Drawing.Color.FromArgb(128, 128, 255)
        Me.AcceptedCountLabel.Image = CType(resources.GetObject("lblACCEPT.Image"), System.Drawing.Image)
        Me.AcceptedCountLabel.Location = New System.Drawing.Point(319, 694)
        Me.AcceptedCountLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AcceptedCountLabel.Name = "lblACCEPT"
        Me.AcceptedCountLabel.Size = New System.Drawing.Size(157, 31)
        Me.AcceptedCountLabel.TabIndex = 43
        Me.AcceptedCountLabel.Text = "0"
        Me.AcceptedCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AcceptedCaptionLabel
        '
        Me.AcceptedCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.AcceptedCaptionLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.AcceptedCaptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.AcceptedCaptionLabel.Location = New System.Drawing.Point(317, 665)
        Me.AcceptedCaptionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AcceptedCaptionLabel.Name = "Label3"
        Me.AcceptedCaptionLabel.Size = New System.Drawing.Size(210, 21)
        Me.AcceptedCaptionLabel.TabIndex = 42
        Me.AcceptedCaptionLabel.Text = "Accepted Form(s)"
        '
        'BypassGroupBox
        '
        Me.BypassGroupBox.Controls.Add(Me.MultipleCheckBox)
        Me.BypassGroupBox.Controls.Add(Me.BlankCheckBox)
        Me.BypassGroupBox.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)
        Me.BypassGroupBox.ForeColor = System.Drawing.Color.Black
        Me.BypassGroupBox.Location = New System.Drawing.Point(5, 663)
        Me.BypassGroupBox.Margin = New System.Windows.Forms.Padding(4)
        Me.BypassGroupBox.Name = "GroupBox1"
        Me.BypassGroupBox.Padding = New System.Windows.Forms.Padding(4)
        Me.BypassGroupBox.Size = New System.Drawing.Size(302, 62)
        Me.BypassGroupBox.TabIndex = 41
        Me.BypassGroupBox.TabStop = False
        Me.BypassGroupBox.Text = "[ Bypass Check Setting ]"
        '
        'MultipleCheckBox
        '
        Me.MultipleCheckBox.AutoSize = True
        Me.MultipleCheckBox.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MultipleCheckBox.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.MultipleCheckBox.Location = New System.Drawing.Point(136, 27)
        Me.MultipleCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.MultipleCheckBox.Name = "chkMULTIPLE"
        Me.MultipleCheckBox.Size = New System.Drawing.Size(102, 20)
        Me.MultipleCheckBox.TabIndex = 1
        Me.MultipleCheckBox.Text = " Multiple"
        Me.MultipleCheckBox.UseVisualStyleBackColor = True
        '
        'BlankCheckBox
        '
        Me.BlankCheckBox.AutoSize = True
        Me.BlankCheckBox.Checked = True
        Me.BlankCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BlankCheckBox.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.BlankCheckBox.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.BlankCheckBox.Location = New System.Drawing.Point(15, 27)
        Me.BlankCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.BlankCheckBox.Name = "chkBLANK"
        Me.BlankCheckBox.Size = New System.Drawing.Size(78, 20)
        Me.BlankCheckBox.TabIndex = 0
        Me.BlankCheckBox.Text = " Blank"
        Me.BlankCheckBox.UseVisualStyleBackColor = True
        '
        'SkipStudentNoCheckBox
        '
        Me.SkipStudentNoCheckBox.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SkipStudentNoCheckBox.ForeColor = System.Drawing.Color.DarkGray
        Me.SkipStudentNoCheckBox.Location = New System.Drawing.Point(9, 2)
        Me.SkipStudentNoCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.SkipStudentNoCheckBox.Name = "chkSKIPSTUDNOTYPE"
        Me.SkipStudentNoCheckBox.Size = New System.Drawing.Size(24, 27)
        Me.SkipStudentNoCheckBox.TabIndex = 30
        Me.SkipStudentNoCheckBox.UseVisualStyleBackColor = False
        '
        'KeyComboBox
        '
        Me.KeyComboBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.KeyComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KeyComboBox.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.KeyComboBox.FormattingEnabled = True
        Me.KeyComboBox.IntegralHeight = False
        Me.KeyComboBox.Items.AddRange(New Object() {"R - Registration Number", "I - Index Number", "N - NRIC Number"})
        Me.KeyComboBox.Location = New System.Drawing.Point(1177, 4)
        Me.KeyComboBox.Margin = New System.Windows.Forms.Padding(4)
        Me.KeyComboBox.Name = "cboKEY"
        Me.KeyComboBox.Size = New System.Drawing.Size(272, 24)
        Me.KeyComboBox.TabIndex = 40
        '
        'StudentNoTypeLabel
        '
        Me.StudentNoTypeLabel.BackColor = System.Drawing.Color.Transparent
        Me.StudentNoTypeLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.StudentNoTypeLabel.ForeColor = System.Drawing.Color.Gray
        Me.StudentNoTypeLabel.Location = New System.Drawing.Point(963, 7)
        Me.StudentNoTypeLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.StudentNoTypeLabel.Name = "Label4"
        Me.StudentNoTypeLabel.Size = New System.Drawing.Size(203, 26)
        Me.StudentNoTypeLabel.TabIndex = 39
        Me.StudentNoTypeLabel.Text = "Student No. Type :"
        '
        'SessionInfoLabel
        '
        Me.SessionInfoLabel.BackColor = System.Drawing.Color.FromArgb(245, 255, 225)
        Me.SessionInfoLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SessionInfoLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SessionInfoLabel.ForeColor = System.Drawing.Color.Gray
        Me.SessionInfoLabel.Location = New System.Drawing.Point(124, 5)
        Me.SessionInfoLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SessionInfoLabel.Name = "lblSSNo"
        Me.SessionInfoLabel.Size = New System.Drawing.Size(825, 26)
        Me.SessionInfoLabel.TabIndex = 38
        Me.SessionInfoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.FromArgb(192, 192, 0)
        Me.CloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CloseButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.CloseButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Image = ImageResources.CloseIcon
        Me.CloseButton.Location = New System.Drawing.Point(1336, 689)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(4)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(113, 37)
        Me.CloseButton.TabIndex = 37
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.FromArgb(192, 192, 0)
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Image = ImageResources.SaveIcon
        Me.SaveButton.Location = New System.Drawing.Point(1217, 689)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(4)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(113, 37)
        Me.SaveButton.TabIndex = 36
        Me.HelpToolTip.SetToolTip(Me.SaveButton, "Save Scan Record")
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.FromArgb(192, 192, 0)
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteButton.Image = ImageResources.DeleteIcon
        Me.DeleteButton.Location = New System.Drawing.Point(1100, 689)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(4)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.Size = New System.Drawing.Size(112, 37)
        Me.DeleteButton.TabIndex = 35
        Me.HelpToolTip.SetToolTip(Me.DeleteButton, "Delete Record")
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'ScanButton
        '
        Me.ScanButton.BackColor = System.Drawing.Color.FromArgb(192, 192, 0)
        Me.ScanButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ScanButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanButton.Image = ImageResources.ScanIcon
        Me.ScanButton.Location = New System.Drawing.Point(979, 689)
        Me.ScanButton.Margin = New System.Windows.Forms.Padding(4)
        Me.ScanButton.Name = "btnSCAN"
        Me.ScanButton.Size = New System.Drawing.Size(115, 37)
        Me.ScanButton.TabIndex = 34
        Me.HelpToolTip.SetToolTip(Me.ScanButton, "Activate Scan Process")
        Me.ScanButton.UseVisualStyleBackColor = False
        '
        'ScanListView
        '
        Me.ScanListView.BackColor = System.Drawing.Color.FromArgb(253, 253, 253)
        Me.ScanListView.BackgroundImageTiled = True
        Me.ScanListView.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.ScanListView.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.ScanListView.FullRowSelect = True
        Me.ScanListView.GridLines = True
        Me.ScanListView.HideSelection = False
        Me.ScanListView.Location = New System.Drawing.Point(280, 48)
        Me.ScanListView.Margin = New System.Windows.Forms.Padding(4)
        Me.ScanListView.Name = "lvwSCAN"
        Me.ScanListView.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ScanListView.Size = New System.Drawing.Size(1169, 600)
        Me.ScanListView.TabIndex = 32
        Me.ScanListView.UseCompatibleStateImageBehavior = False
        Me.ScanListView.View = System.Windows.Forms.View.Details
        '
        'SkipStudentNoLabel
        '
        Me.SkipStudentNoLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SkipStudentNoLabel.ForeColor = System.Drawing.Color.DarkGray
        Me.SkipStudentNoLabel.Location = New System.Drawing.Point(35, 4)
        Me.SkipStudentNoLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SkipStudentNoLabel.Name = "lblSKIPSTUDNOTYPE"
        Me.SkipStudentNoLabel.Size = New System.Drawing.Size(191, 25)
        Me.SkipStudentNoLabel.TabIndex = 32
        Me.SkipStudentNoLabel.Text = "Skip Student No."
        Me.SkipStudentNoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.HelpToolTip.SetToolTip(Me.SkipStudentNoLabel, "By checking this option all validation checks including Student No. will be skipped.")
        '
        'TestTitleLabel
        '
        Me.TestTitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TestTitleLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TestTitleLabel.ForeColor = System.Drawing.Color.Gray
        Me.TestTitleLabel.Location = New System.Drawing.Point(1, 7)
        Me.TestTitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TestTitleLabel.Name = "Label1"
        Me.TestTitleLabel.Size = New System.Drawing.Size(136, 26)
        Me.TestTitleLabel.TabIndex = 33
        Me.TestTitleLabel.Text = "Test Title :"
        '
        'TypeCheckLabel
        '
        Me.TypeCheckLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TypeCheckLabel.ForeColor = System.Drawing.Color.DarkGray
        Me.TypeCheckLabel.Location = New System.Drawing.Point(35, 35)
        Me.TypeCheckLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TypeCheckLabel.Name = "Label2"
        Me.TypeCheckLabel.Size = New System.Drawing.Size(179, 25)
        Me.TypeCheckLabel.TabIndex = 33
        Me.TypeCheckLabel.Text = "Type Check"
        Me.TypeCheckLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.HelpToolTip.SetToolTip(Me.TypeCheckLabel, "By checking this option all validation checks including Student No. will be skipped.")
        '
        'SkipStudentNoPanel
        '
        Me.SkipStudentNoPanel.BackColor = System.Drawing.Color.Transparent
        Me.SkipStudentNoPanel.Controls.Add(Me.TypeCheckLabel)
        Me.SkipStudentNoPanel.Controls.Add(Me.SkipStudentNoLabel)
        Me.SkipStudentNoPanel.Controls.Add(Me.SkipStudentNoCheckBox)
        Me.SkipStudentNoPanel.Location = New System.Drawing.Point(735, 658)
        Me.SkipStudentNoPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.SkipStudentNoPanel.Name = "pnlSKIPSTUDNOTYPE"
        Me.SkipStudentNoPanel.Size = New System.Drawing.Size(230, 65)
        Me.SkipStudentNoPanel.TabIndex = 46
        '
        'BandGridView
        '
        Me.BandGridView.AllowUserToAddRows = False
        Me.BandGridView.AllowUserToDeleteRows = False
        Me.BandGridView.AllowUserToResizeColumns = False
        Me.BandGridView.AllowUserToResizeRows = False
        Me.BandGridView.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BandGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.BandGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BandGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BandNameColumn, Me.BandMappingColumn})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BandGridView.DefaultCellStyle = DataGridViewCellStyle2
        Me.BandGridView.GridColor = System.Drawing.SystemColors.ButtonShadow
        Me.BandGridView.Location = New System.Drawing.Point(5, 374)
        Me.BandGridView.Margin = New System.Windows.Forms.Padding(4)
        Me.BandGridView.Name = "dgvBand"
        Me.BandGridView.RowHeadersVisible = False
        Me.BandGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.BandGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BandGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.BandGridView.ShowCellToolTips = False
        Me.BandGridView.Size = New System.Drawing.Size(273, 272)
        Me.BandGridView.TabIndex = 142
        '
        'BandNameColumn
        '
        Me.BandNameColumn.HeaderText = "Band(s) Name"
        Me.BandNameColumn.MaxInputLength = 10
        Me.BandNameColumn.Name = "DataGridViewTextBoxColumn1"
        Me.BandNameColumn.ReadOnly = True
        Me.BandNameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BandNameColumn.Width = 120
        '
        'BandMappingColumn
        '
        Me.BandMappingColumn.HeaderText = "Band Mapping"
        Me.BandMappingColumn.Name = "DataGridViewComboBoxColumn1"
        Me.BandMappingColumn.ReadOnly = True
        Me.BandMappingColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BandMappingColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.BandMappingColumn.Width = 60
        '
        'ClassGridView
        '
        Me.ClassGridView.AllowUserToAddRows = False
        Me.ClassGridView.AllowUserToDeleteRows = False
        Me.ClassGridView.AllowUserToResizeColumns = False
        Me.ClassGridView.AllowUserToResizeRows = False
        Me.ClassGridView.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClassGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.ClassGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClassGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ClassNameColumn, Me.ClassMappingColumn})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ClassGridView.DefaultCellStyle = DataGridViewCellStyle4
        Me.ClassGridView.GridColor = System.Drawing.SystemColors.ButtonShadow
        Me.ClassGridView.Location = New System.Drawing.Point(5, 48)
        Me.ClassGridView.Margin = New System.Windows.Forms.Padding(4)
        Me.ClassGridView.Name = "dgvClass"
        Me.ClassGridView.RowHeadersVisible = False
        Me.ClassGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.ClassGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ClassGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ClassGridView.ShowCellToolTips = False
        Me.ClassGridView.Size = New System.Drawing.Size(273, 322)
        Me.ClassGridView.TabIndex = 143
        '
        'ClassNameColumn
        '
        Me.ClassNameColumn.HeaderText = "Class(s) Name"
        Me.ClassNameColumn.Name = "colClass"
        Me.ClassNameColumn.ReadOnly = True
        Me.ClassNameColumn.Width = 120
        '
        'ClassMappingColumn
        '
        Me.ClassMappingColumn.HeaderText = "Class Mapping"
        Me.ClassMappingColumn.Name = "colMapClass"
        Me.ClassMappingColumn.ReadOnly = True
        Me.ClassMappingColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClassMappingColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ClassMappingColumn.Width = 60
        '
        'ViewScanButton
        '
        Me.ViewScanButton.BackColor = System.Drawing.Color.Silver
        Me.ViewScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Bold)
        Me.ViewScanButton.Location = New System.Drawing.Point(977, 651)
        Me.ViewScanButton.Name = "btnViewScan"
        Me.ViewScanButton.Size = New System.Drawing.Size(132, 35)
        Me.ViewScanButton.TabIndex = 145
        Me.ViewScanButton.Text = "View Scan"
        Me.ViewScanButton.UseVisualStyleBackColor = False
        '
        'StudentScanForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.ClientSize = New System.Drawing.Size(1462, 771)
        Me.ControlBox = False
        Me.Controls.Add(Me.ViewScanButton)
        Me.Controls.Add(Me.ClassGridView)
        Me.Controls.Add(Me.BandGridView)
        Me.Controls.Add(Me.RejectedCountLabel)
        Me.Controls.Add(Me.RejectedCaptionLabel)
        Me.Controls.Add(Me.AcceptedCountLabel)
        Me.Controls.Add(Me.AcceptedCaptionLabel)
        Me.Controls.Add(Me.BypassGroupBox)
        Me.Controls.Add(Me.KeyComboBox)
        Me.Controls.Add(Me.StudentNoTypeLabel)
        Me.Controls.Add(Me.SessionInfoLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.ScanButton)
        Me.Controls.Add(Me.ScanListView)
        Me.Controls.Add(Me.SkipStudentNoPanel)
        Me.Controls.Add(Me.TestTitleLabel)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSScan"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form Scan"
        Me.BypassGroupBox.ResumeLayout(False)
        Me.BypassGroupBox.PerformLayout()
        Me.SkipStudentNoPanel.ResumeLayout(False)
        CType(Me.BandGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClassGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RejectedCountLabel As System.Windows.Forms.Label
    Friend WithEvents RejectedCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptedCountLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptedCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents BypassGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MultipleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BlankCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SkipStudentNoCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents KeyComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents StudentNoTypeLabel As System.Windows.Forms.Label
    Friend WithEvents SessionInfoLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents HelpToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents ScanListView As System.Windows.Forms.ListView
    Friend WithEvents SkipStudentNoLabel As System.Windows.Forms.Label
    Friend WithEvents TestTitleLabel As System.Windows.Forms.Label
    Friend WithEvents SkipStudentNoPanel As System.Windows.Forms.Panel
    Friend WithEvents BandGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ClassGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ClassNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClassMappingColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BandNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BandMappingColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ViewScanButton As System.Windows.Forms.Button
    Friend WithEvents TypeCheckLabel As System.Windows.Forms.Label
End Class
