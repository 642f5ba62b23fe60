<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanForm3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScanForm3))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.SsNoLabel = New System.Windows.Forms.Label()
        Me.StudentTypeLabel = New System.Windows.Forms.Label()
        Me.KeyComboBox = New System.Windows.Forms.ComboBox()
        Me.ZoomPicture = New ZPBlib.ZoomPictureBox()
        Me.Tooltips = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ScanButton = New System.Windows.Forms.Button()
        Me.BypassButton = New System.Windows.Forms.Button()
        Me.EnableEditCheckBox = New System.Windows.Forms.CheckBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SkipLabel = New System.Windows.Forms.Label()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.EnableEditButton = New System.Windows.Forms.Button()
        Me.ScanGroupBox = New System.Windows.Forms.GroupBox()
        Me.SkipPanel = New System.Windows.Forms.Panel()
        Me.SkipCheckBox = New System.Windows.Forms.CheckBox()
        Me.BypassSettingGroupBox = New System.Windows.Forms.GroupBox()
        Me.MultipleCheckBox = New System.Windows.Forms.CheckBox()
        Me.BlankCheckBox = New System.Windows.Forms.CheckBox()
        Me.RejectedLabel = New System.Windows.Forms.Label()
        Me.RejectedHeaderLabel = New System.Windows.Forms.Label()
        Me.AcceptedLabel = New System.Windows.Forms.Label()
        Me.RecordedHeaderLabel = New System.Windows.Forms.Label()
        Me.ErrorTextBox = New System.Windows.Forms.TextBox()
        Me.InstructionGroupBox = New System.Windows.Forms.GroupBox()
        Me.HelpLabel = New System.Windows.Forms.Label()
        Me.ScanGrid = New System.Windows.Forms.DataGridView()
        Me.ViewScanButton = New System.Windows.Forms.Button()
        Me.ScanGroupBox.SuspendLayout()
        Me.SkipPanel.SuspendLayout()
        Me.BypassSettingGroupBox.SuspendLayout()
        Me.InstructionGroupBox.SuspendLayout()
        CType(Me.ScanGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TitleLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TitleLabel.ForeColor = System.Drawing.Color.Gray
        Me.TitleLabel.Location = New System.Drawing.Point(5, 5)
        Me.TitleLabel.Name = "Label1"
        Me.TitleLabel.Size = New System.Drawing.Size(92, 21)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "Test Title :"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SsNoLabel
        '
        Me.SsNoLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.SsNoLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SsNoLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SsNoLabel.ForeColor = System.Drawing.Color.Gray
        Me.SsNoLabel.Location = New System.Drawing.Point(96, 4)
        Me.SsNoLabel.Name = "lblSSNo"
        Me.SsNoLabel.Size = New System.Drawing.Size(420, 21)
        Me.SsNoLabel.TabIndex = 8
        Me.SsNoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StudentTypeLabel
        '
        Me.StudentTypeLabel.BackColor = System.Drawing.Color.Transparent
        Me.StudentTypeLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.StudentTypeLabel.ForeColor = System.Drawing.Color.Gray
        Me.StudentTypeLabel.Location = New System.Drawing.Point(526, 6)
        Me.StudentTypeLabel.Name = "Label4"
        Me.StudentTypeLabel.Size = New System.Drawing.Size(162, 21)
        Me.StudentTypeLabel.TabIndex = 15
        Me.StudentTypeLabel.Text = "Student No. Type :"
        Me.StudentTypeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'KeyComboBox
        '
        Me.KeyComboBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.KeyComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KeyComboBox.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.KeyComboBox.FormattingEnabled = True
        Me.KeyComboBox.IntegralHeight = False
        Me.KeyComboBox.Items.AddRange(New Object() {"R - Registration Number", "I - Index Number", "N - NRIC Number"})
        Me.KeyComboBox.Location = New System.Drawing.Point(700, 4)
        Me.KeyComboBox.Name = "cboKEY"
        Me.KeyComboBox.Size = New System.Drawing.Size(201, 24)
        Me.KeyComboBox.TabIndex = 16
        '
        'ZoomPicture
        '
        Me.ZoomPicture.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ZoomPicture.EnableMouseDragging = True
        Me.ZoomPicture.EnableMouseWheelZooming = True
        Me.ZoomPicture.Image = Nothing
        Me.ZoomPicture.ImagePosition = New System.Drawing.Point(0, 0)
        Me.ZoomPicture.Location = New System.Drawing.Point(977, 32)
        Me.ZoomPicture.MaximumZoomFactor = 64.0R
        Me.ZoomPicture.MinimumImageHeight = 100
        Me.ZoomPicture.MinimumImageWidth = 100
        Me.ZoomPicture.MouseWheelDivisor = 4000
        Me.ZoomPicture.Name = "ZoomPicForm"
        Me.ZoomPicture.Size = New System.Drawing.Size(228, 488)
        Me.ZoomPicture.TabIndex = 34
        Me.ZoomPicture.ZoomFactor = 0.0R
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Image = ImageResources.save_03
        Me.SaveButton.Location = New System.Drawing.Point(322, 55)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(85, 30)
        Me.SaveButton.TabIndex = 36
        Me.Tooltips.SetToolTip(Me.SaveButton, "Save Scan Record and continue Scan")
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteButton.Image = ImageResources.delete_02
        Me.DeleteButton.Location = New System.Drawing.Point(231, 55)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.Size = New System.Drawing.Size(84, 30)
        Me.DeleteButton.TabIndex = 35
        Me.Tooltips.SetToolTip(Me.DeleteButton, "Delete Record")
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'ScanButton
        '
        Me.ScanButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ScanButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ScanButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanButton.Image = ImageResources.scan_02
        Me.ScanButton.Location = New System.Drawing.Point(138, 55)
        Me.ScanButton.Name = "btnSCAN"
        Me.ScanButton.Size = New System.Drawing.Size(86, 30)
        Me.ScanButton.TabIndex = 34
        Me.Tooltips.SetToolTip(Me.ScanButton, "Activate Scan Process")
        Me.ScanButton.UseVisualStyleBackColor = False
        '
        'BypassButton
        '
        Me.BypassButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BypassButton.BackColor = System.Drawing.Color.Gainsboro
        Me.BypassButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold)
        Me.BypassButton.Location = New System.Drawing.Point(906, 32)
        Me.BypassButton.Margin = New System.Windows.Forms.Padding(2)
        Me.BypassButton.Name = "btnByPassBM"
        Me.BypassButton.Size = New System.Drawing.Size(68, 67)
        Me.BypassButton.TabIndex = 35
        Me.BypassButton.Text = "Bypass " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Blank &&" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Multiple"
        Me.BypassButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Tooltips.SetToolTip(Me.BypassButton, "Select the record(s) to Bypass for Blank and Mulitple shading.")
        Me.BypassButton.UseVisualStyleBackColor = False
        '
        'EnableEditCheckBox
        '
        Me.EnableEditCheckBox.AutoSize = True
        Me.EnableEditCheckBox.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.EnableEditCheckBox.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.EnableEditCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold)
        Me.EnableEditCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.EnableEditCheckBox.Location = New System.Drawing.Point(906, 129)
        Me.EnableEditCheckBox.Name = "cb_EnableEdit"
        Me.EnableEditCheckBox.Size = New System.Drawing.Size(56, 48)
        Me.EnableEditCheckBox.TabIndex = 2
        Me.EnableEditCheckBox.Text = "Enable" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Edit"
        Me.EnableEditCheckBox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Tooltips.SetToolTip(Me.EnableEditCheckBox, "Select a Record to set Edit")
        Me.EnableEditCheckBox.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CloseButton.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.CloseButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Image = ImageResources.close_02
        Me.CloseButton.Location = New System.Drawing.Point(412, 55)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(85, 30)
        Me.CloseButton.TabIndex = 37
        Me.Tooltips.SetToolTip(Me.CloseButton, "Save and Close the Form")
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'SkipLabel
        '
        Me.SkipLabel.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold)
        Me.SkipLabel.ForeColor = System.Drawing.Color.DarkGray
        Me.SkipLabel.Location = New System.Drawing.Point(22, 5)
        Me.SkipLabel.Name = "lblSKIPSTUDNOTYPE"
        Me.SkipLabel.Size = New System.Drawing.Size(251, 19)
        Me.SkipLabel.TabIndex = 32
        Me.SkipLabel.Text = "Skip Student No. Type Check"
        Me.SkipLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Tooltips.SetToolTip(Me.SkipLabel, "By checking this option all validation checks including Student No. will be skippe" & _
        "d.")
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.Location = New System.Drawing.Point(308, 592)
        Me.MessageLabel.Name = "lblMSG"
        Me.MessageLabel.Size = New System.Drawing.Size(0, 13)
        Me.MessageLabel.TabIndex = 34
        '
        'EnableEditButton
        '
        Me.EnableEditButton.BackColor = System.Drawing.Color.Gainsboro
        Me.EnableEditButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Bold)
        Me.EnableEditButton.Location = New System.Drawing.Point(17, 594)
        Me.EnableEditButton.Margin = New System.Windows.Forms.Padding(2)
        Me.EnableEditButton.Name = "btnEnableEdit"
        Me.EnableEditButton.Size = New System.Drawing.Size(166, 31)
        Me.EnableEditButton.TabIndex = 36
        Me.EnableEditButton.Text = "Enable Edit"
        Me.EnableEditButton.UseVisualStyleBackColor = False
        Me.EnableEditButton.Visible = False
        '
        'ScanGroupBox
        '
        Me.ScanGroupBox.Controls.Add(Me.SkipPanel)
        Me.ScanGroupBox.Controls.Add(Me.BypassSettingGroupBox)
        Me.ScanGroupBox.Controls.Add(Me.ViewScanButton)
        Me.ScanGroupBox.Controls.Add(Me.CloseButton)
        Me.ScanGroupBox.Controls.Add(Me.SaveButton)
        Me.ScanGroupBox.Controls.Add(Me.DeleteButton)
        Me.ScanGroupBox.Controls.Add(Me.ScanButton)
        Me.ScanGroupBox.Controls.Add(Me.RejectedLabel)
        Me.ScanGroupBox.Controls.Add(Me.RejectedHeaderLabel)
        Me.ScanGroupBox.Controls.Add(Me.AcceptedLabel)
        Me.ScanGroupBox.Controls.Add(Me.RecordedHeaderLabel)
        Me.ScanGroupBox.Location = New System.Drawing.Point(336, 532)
        Me.ScanGroupBox.Name = "GB_Scan"
        Me.ScanGroupBox.Size = New System.Drawing.Size(589, 100)
        Me.ScanGroupBox.TabIndex = 37
        Me.ScanGroupBox.TabStop = False
        '
        'SkipPanel
        '
        Me.SkipPanel.BackColor = System.Drawing.Color.Transparent
        Me.SkipPanel.Controls.Add(Me.SkipLabel)
        Me.SkipPanel.Controls.Add(Me.SkipCheckBox)
        Me.SkipPanel.Location = New System.Drawing.Point(289, 13)
        Me.SkipPanel.Name = "pnlSKIPSTUDNOTYPE"
        Me.SkipPanel.Size = New System.Drawing.Size(276, 28)
        Me.SkipPanel.TabIndex = 42
        '
        'SkipCheckBox
        '
        Me.SkipCheckBox.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SkipCheckBox.ForeColor = System.Drawing.Color.DarkGray
        Me.SkipCheckBox.Location = New System.Drawing.Point(4, 3)
        Me.SkipCheckBox.Name = "chkSKIPSTUDNOTYPE"
        Me.SkipCheckBox.Size = New System.Drawing.Size(18, 22)
        Me.SkipCheckBox.TabIndex = 30
        Me.SkipCheckBox.UseVisualStyleBackColor = False
        '
        'BypassSettingGroupBox
        '
        Me.BypassSettingGroupBox.Controls.Add(Me.MultipleCheckBox)
        Me.BypassSettingGroupBox.Controls.Add(Me.BlankCheckBox)
        Me.BypassSettingGroupBox.Font = New System.Drawing.Font("Courier New", 8.2!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.BypassSettingGroupBox.ForeColor = System.Drawing.Color.Black
        Me.BypassSettingGroupBox.Location = New System.Drawing.Point(725, 31)
        Me.BypassSettingGroupBox.Name = "GroupBox1"
        Me.BypassSettingGroupBox.Size = New System.Drawing.Size(196, 57)
        Me.BypassSettingGroupBox.TabIndex = 40
        Me.BypassSettingGroupBox.TabStop = False
        Me.BypassSettingGroupBox.Text = "[ Bypass Check Setting ]"
        '
        'MultipleCheckBox
        '
        Me.MultipleCheckBox.AutoSize = True
        Me.MultipleCheckBox.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MultipleCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.MultipleCheckBox.Location = New System.Drawing.Point(102, 24)
        Me.MultipleCheckBox.Name = "chkMULTIPLE"
        Me.MultipleCheckBox.Size = New System.Drawing.Size(89, 18)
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
        Me.BlankCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BlankCheckBox.Location = New System.Drawing.Point(11, 24)
        Me.BlankCheckBox.Name = "chkBLANK"
        Me.BlankCheckBox.Size = New System.Drawing.Size(68, 18)
        Me.BlankCheckBox.TabIndex = 0
        Me.BlankCheckBox.Text = " Blank"
        Me.BlankCheckBox.UseVisualStyleBackColor = True
        '
        'RejectedLabel
        '
        Me.RejectedLabel.BackColor = System.Drawing.Color.White
        Me.RejectedLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RejectedLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RejectedLabel.ForeColor = System.Drawing.Color.Red
        Me.RejectedLabel.Image = CType(resources.GetObject("lblREJECT.Image"), System.Drawing.Image)
        Me.RejectedLabel.Location = New System.Drawing.Point(741, 55)
        Me.RejectedLabel.Name = "lblREJECT"
        Me.RejectedLabel.Size = New System.Drawing.Size(113, 25)
        Me.RejectedLabel.TabIndex = 33
        Me.RejectedLabel.Text = "0"
        Me.RejectedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RejectedLabel.Visible = False
        '
        'RejectedHeaderLabel
        '
        Me.RejectedHeaderLabel.BackColor = System.Drawing.Color.Transparent
        Me.RejectedHeaderLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.RejectedHeaderLabel.ForeColor = System.Drawing.Color.Gray
        Me.RejectedHeaderLabel.Location = New System.Drawing.Point(741, 24)
        Me.RejectedHeaderLabel.Name = "Label7"
        Me.RejectedHeaderLabel.Size = New System.Drawing.Size(144, 17)
        Me.RejectedHeaderLabel.TabIndex = 32
        Me.RejectedHeaderLabel.Text = "Rejected Form(s)"
        Me.RejectedHeaderLabel.Visible = False
        '
        'AcceptedLabel
        '
        Me.AcceptedLabel.BackColor = System.Drawing.Color.White
        Me.AcceptedLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AcceptedLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AcceptedLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AcceptedLabel.Image = CType(resources.GetObject("lblACCEPT.Image"), System.Drawing.Image)
        Me.AcceptedLabel.Location = New System.Drawing.Point(5, 50)
        Me.AcceptedLabel.Name = "lblACCEPT"
        Me.AcceptedLabel.Size = New System.Drawing.Size(94, 25)
        Me.AcceptedLabel.TabIndex = 31
        Me.AcceptedLabel.Text = "0"
        Me.AcceptedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RecordedHeaderLabel
        '
        Me.RecordedHeaderLabel.BackColor = System.Drawing.Color.Transparent
        Me.RecordedHeaderLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.RecordedHeaderLabel.ForeColor = System.Drawing.Color.Gray
        Me.RecordedHeaderLabel.Location = New System.Drawing.Point(3, 19)
        Me.RecordedHeaderLabel.Name = "lb_RecordedForm"
        Me.RecordedHeaderLabel.Size = New System.Drawing.Size(117, 22)
        Me.RecordedHeaderLabel.TabIndex = 30
        Me.RecordedHeaderLabel.Text = "Recorded Form(s)"
        '
        'ErrorTextBox
        '
        Me.ErrorTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorTextBox.Location = New System.Drawing.Point(977, 532)
        Me.ErrorTextBox.Multiline = True
        Me.ErrorTextBox.Name = "tb_ShowError"
        Me.ErrorTextBox.ReadOnly = True
        Me.ErrorTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ErrorTextBox.Size = New System.Drawing.Size(234, 85)
        Me.ErrorTextBox.TabIndex = 39
        '
        'InstructionGroupBox
        '
        Me.InstructionGroupBox.Controls.Add(Me.HelpLabel)
        Me.InstructionGroupBox.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstructionGroupBox.Location = New System.Drawing.Point(5, 532)
        Me.InstructionGroupBox.Name = "GB_Instruction"
        Me.InstructionGroupBox.Size = New System.Drawing.Size(329, 100)
        Me.InstructionGroupBox.TabIndex = 40
        Me.InstructionGroupBox.TabStop = False
        Me.InstructionGroupBox.Text = "Help Instruction"
        '
        'HelpLabel
        '
        Me.HelpLabel.AutoSize = True
        Me.HelpLabel.BackColor = System.Drawing.Color.Transparent
        Me.HelpLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.HelpLabel.ForeColor = System.Drawing.Color.Gray
        Me.HelpLabel.Location = New System.Drawing.Point(7, 18)
        Me.HelpLabel.Name = "lb_Help"
        Me.HelpLabel.Size = New System.Drawing.Size(316, 75)
        Me.HelpLabel.TabIndex = 31
        Me.HelpLabel.Text = resources.GetString("lb_Help.Text")
        '
        'ScanGrid
        '
        Me.ScanGrid.AllowUserToAddRows = False
        Me.ScanGrid.AllowUserToDeleteRows = False
        Me.ScanGrid.AllowUserToResizeColumns = False
        Me.ScanGrid.AllowUserToResizeRows = False
        Me.ScanGrid.BackgroundColor = System.Drawing.Color.White
        Me.ScanGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ScanGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ScanGrid.GridColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ScanGrid.Location = New System.Drawing.Point(5, 36)
        Me.ScanGrid.Name = "DGVScan"
        Me.ScanGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ScanGrid.RowHeadersVisible = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanGrid.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.ScanGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ScanGrid.Size = New System.Drawing.Size(895, 484)
        Me.ScanGrid.TabIndex = 41
        '
        'ViewScanButton
        '
        Me.ViewScanButton.BackColor = System.Drawing.Color.Gainsboro
        Me.ViewScanButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Bold)
        Me.ViewScanButton.Location = New System.Drawing.Point(138, 13)
        Me.ViewScanButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ViewScanButton.Name = "btnViewScan"
        Me.ViewScanButton.Size = New System.Drawing.Size(146, 31)
        Me.ViewScanButton.TabIndex = 39
        Me.ViewScanButton.Text = "View File"
        Me.Tooltips.SetToolTip(Me.ViewScanButton, "View the scan folder")
        Me.ViewScanButton.UseVisualStyleBackColor = False
        '
        'ScanForm3
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(1364, 643)
        Me.ControlBox = False
        Me.Controls.Add(Me.ScanGrid)
        Me.Controls.Add(Me.InstructionGroupBox)
        Me.Controls.Add(Me.ErrorTextBox)
        Me.Controls.Add(Me.ScanGroupBox)
        Me.Controls.Add(Me.EnableEditCheckBox)
        Me.Controls.Add(Me.EnableEditButton)
        Me.Controls.Add(Me.BypassButton)
        Me.Controls.Add(Me.ZoomPicture)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.KeyComboBox)
        Me.Controls.Add(Me.StudentTypeLabel)
        Me.Controls.Add(Me.SsNoLabel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScanPro"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form Scan"
        Me.ScanGroupBox.ResumeLayout(False)
        Me.SkipPanel.ResumeLayout(False)
        Me.BypassSettingGroupBox.ResumeLayout(False)
        Me.BypassSettingGroupBox.PerformLayout()
        Me.InstructionGroupBox.ResumeLayout(False)
        Me.InstructionGroupBox.PerformLayout()
        CType(Me.ScanGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents SsNoLabel As System.Windows.Forms.Label
    Friend WithEvents StudentTypeLabel As System.Windows.Forms.Label
    Friend WithEvents KeyComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Tooltips As System.Windows.Forms.ToolTip
    Friend WithEvents ZoomPicture As ZPBlib.ZoomPictureBox
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents BypassButton As System.Windows.Forms.Button
    Friend WithEvents EnableEditButton As System.Windows.Forms.Button
    Friend WithEvents EnableEditCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ScanGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents RejectedLabel As System.Windows.Forms.Label
    Friend WithEvents RejectedHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents AcceptedLabel As System.Windows.Forms.Label
    Friend WithEvents RecordedHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents ErrorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BypassSettingGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MultipleCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BlankCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents InstructionGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents HelpLabel As System.Windows.Forms.Label
    Friend WithEvents ScanGrid As System.Windows.Forms.DataGridView
    Friend WithEvents SkipPanel As System.Windows.Forms.Panel
    Friend WithEvents SkipLabel As System.Windows.Forms.Label
    Friend WithEvents SkipCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ViewScanButton As System.Windows.Forms.Button
End Class
