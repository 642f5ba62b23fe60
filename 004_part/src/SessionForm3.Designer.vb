<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SessionForm3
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
        Me.SessionList = New System.Windows.Forms.ListView()
        Me.SessionNoColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ProjectNoColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.StartDateColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DescriptionColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.UserIdColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.YearColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.QnCountColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ResponseTypeColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FormTypeColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FormOrderColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SessionNoLabel = New System.Windows.Forms.Label()
        Me.SessionNoValueLabel = New System.Windows.Forms.Label()
        Me.MaxQnTextBox = New System.Windows.Forms.TextBox()
        Me.InputPanel = New System.Windows.Forms.Panel()
        Me.UserIdTextBox = New System.Windows.Forms.TextBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.LocationTextBox = New System.Windows.Forms.TextBox()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.ProjectComboBox = New System.Windows.Forms.ComboBox()
        Me.YearLabel = New System.Windows.Forms.Label()
        Me.SettingGroup = New System.Windows.Forms.GroupBox()
        Me.FormTypeComboBox = New System.Windows.Forms.ComboBox()
        Me.FormTypeLabel = New System.Windows.Forms.Label()
        Me.ResponseTypeLabel = New System.Windows.Forms.Label()
        Me.MaxQnLabel = New System.Windows.Forms.Label()
        Me.NumericRadio = New System.Windows.Forms.RadioButton()
        Me.AlphaRadio = New System.Windows.Forms.RadioButton()
        Me.YearValueLabel = New System.Windows.Forms.Label()
        Me.ProjectNoLabel = New System.Windows.Forms.Label()
        Me.ProjectNoTextBox = New System.Windows.Forms.TextBox()
        Me.YearListBox = New System.Windows.Forms.ListBox()
        Me.YearHeaderLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.InputPanel.SuspendLayout()
        Me.SettingGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'SessionList
        '
        Me.SessionList.BackColor = System.Drawing.Color.GhostWhite
        Me.SessionList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SessionNoColumn, Me.ProjectNoColumn, Me.StartDateColumn, Me.DescriptionColumn, Me.UserIdColumn, Me.YearColumn, Me.QnCountColumn, Me.ResponseTypeColumn, Me.FormTypeColumn, Me.FormOrderColumn})
        Me.SessionList.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.SessionList.FullRowSelect = True
        Me.SessionList.GridLines = True
        Me.SessionList.HideSelection = False
        Me.SessionList.Location = New System.Drawing.Point(5, 145)
        Me.SessionList.Name = "lvwSESSION"
        Me.SessionList.Size = New System.Drawing.Size(580, 360)
        Me.SessionList.TabIndex = 1
        Me.SessionList.UseCompatibleStateImageBehavior = False
        Me.SessionList.View = System.Windows.Forms.View.Details
        '
        'SessionNoColumn
        '
        Me.SessionNoColumn.Text = "Session No."
        Me.SessionNoColumn.Width = 92
        '
        'ProjectNoColumn
        '
        Me.ProjectNoColumn.Text = "Project No."
        Me.ProjectNoColumn.Width = 100
        '
        'StartDateColumn
        '
        Me.StartDateColumn.DisplayIndex = 7
        Me.StartDateColumn.Text = "Start Date"
        Me.StartDateColumn.Width = 0
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.DisplayIndex = 8
        Me.DescriptionColumn.Text = "Description"
        Me.DescriptionColumn.Width = 180
        '
        'UserIdColumn
        '
        Me.UserIdColumn.DisplayIndex = 9
        Me.UserIdColumn.Text = "User ID"
        Me.UserIdColumn.Width = 0
        '
        'YearColumn
        '
        Me.YearColumn.DisplayIndex = 2
        Me.YearColumn.Text = "Year"
        Me.YearColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.YearColumn.Width = 0
        '
        'QnCountColumn
        '
        Me.QnCountColumn.DisplayIndex = 3
        Me.QnCountColumn.Text = "No. of QNs"
        Me.QnCountColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.QnCountColumn.Width = 0
        '
        'ResponseTypeColumn
        '
        Me.ResponseTypeColumn.DisplayIndex = 4
        Me.ResponseTypeColumn.Text = "Response Type"
        Me.ResponseTypeColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ResponseTypeColumn.Width = 0
        '
        'FormTypeColumn
        '
        Me.FormTypeColumn.DisplayIndex = 5
        Me.FormTypeColumn.Text = "Form Type"
        Me.FormTypeColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.FormTypeColumn.Width = 0
        '
        'FormOrderColumn
        '
        Me.FormOrderColumn.DisplayIndex = 6
        Me.FormOrderColumn.Text = "Form Order"
        Me.FormOrderColumn.Width = 0
        '
        'SessionNoLabel
        '
        Me.SessionNoLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionNoLabel.Location = New System.Drawing.Point(11, 7)
        Me.SessionNoLabel.Name = "Label3"
        Me.SessionNoLabel.Size = New System.Drawing.Size(79, 18)
        Me.SessionNoLabel.TabIndex = 25
        Me.SessionNoLabel.Text = "Session No. :"
        '
        'SessionNoValueLabel
        '
        Me.SessionNoValueLabel.BackColor = System.Drawing.Color.LemonChiffon
        Me.SessionNoValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SessionNoValueLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionNoValueLabel.Location = New System.Drawing.Point(93, 6)
        Me.SessionNoValueLabel.Name = "lblSSNO"
        Me.SessionNoValueLabel.Size = New System.Drawing.Size(48, 19)
        Me.SessionNoValueLabel.TabIndex = 27
        Me.SessionNoValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MaxQnTextBox
        '
        Me.MaxQnTextBox.BackColor = System.Drawing.Color.White
        Me.MaxQnTextBox.Enabled = False
        Me.MaxQnTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxQnTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.MaxQnTextBox.Location = New System.Drawing.Point(627, 16)
        Me.MaxQnTextBox.MaxLength = 3
        Me.MaxQnTextBox.Name = "txtMAXQN"
        Me.MaxQnTextBox.Size = New System.Drawing.Size(58, 22)
        Me.MaxQnTextBox.TabIndex = 3
        Me.MaxQnTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaxQnTextBox.WordWrap = False
        '
        'InputPanel
        '
        Me.InputPanel.BackColor = System.Drawing.Color.Transparent
        Me.InputPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.InputPanel.Controls.Add(Me.UserIdTextBox)
        Me.InputPanel.Controls.Add(Me.StartDatePicker)
        Me.InputPanel.Controls.Add(Me.LocationTextBox)
        Me.InputPanel.Controls.Add(Me.StartDateLabel)
        Me.InputPanel.Controls.Add(Me.DescriptionLabel)
        Me.InputPanel.Controls.Add(Me.ProjectComboBox)
        Me.InputPanel.Controls.Add(Me.YearLabel)
        Me.InputPanel.Controls.Add(Me.SettingGroup)
        Me.InputPanel.Controls.Add(Me.SessionNoLabel)
        Me.InputPanel.Controls.Add(Me.YearValueLabel)
        Me.InputPanel.Controls.Add(Me.ProjectNoLabel)
        Me.InputPanel.Controls.Add(Me.ProjectNoTextBox)
        Me.InputPanel.Controls.Add(Me.SessionNoValueLabel)
        Me.InputPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.InputPanel.Location = New System.Drawing.Point(5, 30)
        Me.InputPanel.Name = "Panel1"
        Me.InputPanel.Size = New System.Drawing.Size(580, 110)
        Me.InputPanel.TabIndex = 39
        '
        'UserIdTextBox
        '
        Me.UserIdTextBox.BackColor = System.Drawing.Color.White
        Me.UserIdTextBox.Enabled = False
        Me.UserIdTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserIdTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.UserIdTextBox.Location = New System.Drawing.Point(594, 31)
        Me.UserIdTextBox.MaxLength = 4
        Me.UserIdTextBox.Name = "txtUserID"
        Me.UserIdTextBox.Size = New System.Drawing.Size(61, 22)
        Me.UserIdTextBox.TabIndex = 201
        Me.UserIdTextBox.WordWrap = False
        '
        'StartDatePicker
        '
        Me.StartDatePicker.CalendarForeColor = System.Drawing.Color.DimGray
        Me.StartDatePicker.CustomFormat = "dd-MMM-yyyy"
        Me.StartDatePicker.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.StartDatePicker.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.StartDatePicker.Location = New System.Drawing.Point(458, 5)
        Me.StartDatePicker.Name = "dtpStart"
        Me.StartDatePicker.Size = New System.Drawing.Size(105, 22)
        Me.StartDatePicker.TabIndex = 200
        Me.StartDatePicker.Value = New Date(2015, 2, 11, 0, 0, 0, 0)
        Me.StartDatePicker.Visible = False
        '
        'LocationTextBox
        '
        Me.LocationTextBox.BackColor = System.Drawing.Color.White
        Me.LocationTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LocationTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LocationTextBox.Location = New System.Drawing.Point(265, 31)
        Me.LocationTextBox.MaxLength = 50
        Me.LocationTextBox.Name = "txtLoc"
        Me.LocationTextBox.Size = New System.Drawing.Size(298, 22)
        Me.LocationTextBox.TabIndex = 3
        Me.LocationTextBox.WordWrap = False
        '
        'StartDateLabel
        '
        Me.StartDateLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartDateLabel.Location = New System.Drawing.Point(393, 6)
        Me.StartDateLabel.Name = "Label9"
        Me.StartDateLabel.Size = New System.Drawing.Size(80, 18)
        Me.StartDateLabel.TabIndex = 46
        Me.StartDateLabel.Text = "Start Date :"
        Me.StartDateLabel.Visible = False
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionLabel.Location = New System.Drawing.Point(187, 31)
        Me.DescriptionLabel.Name = "Label8"
        Me.DescriptionLabel.Size = New System.Drawing.Size(81, 18)
        Me.DescriptionLabel.TabIndex = 45
        Me.DescriptionLabel.Text = "Description :"
        '
        'ProjectComboBox
        '
        Me.ProjectComboBox.BackColor = System.Drawing.Color.White
        Me.ProjectComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProjectComboBox.Font = New System.Drawing.Font("Courier New", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ProjectComboBox.FormattingEnabled = True
        Me.ProjectComboBox.Location = New System.Drawing.Point(265, 6)
        Me.ProjectComboBox.Name = "cboProject"
        Me.ProjectComboBox.Size = New System.Drawing.Size(46, 22)
        Me.ProjectComboBox.TabIndex = 44
        '
        'YearLabel
        '
        Me.YearLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearLabel.Location = New System.Drawing.Point(586, 9)
        Me.YearLabel.Name = "Label4"
        Me.YearLabel.Size = New System.Drawing.Size(42, 18)
        Me.YearLabel.TabIndex = 42
        Me.YearLabel.Text = "Year :"
        '
        'SettingGroup
        '
        Me.SettingGroup.BackColor = System.Drawing.Color.Transparent
        Me.SettingGroup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SettingGroup.Controls.Add(Me.FormTypeComboBox)
        Me.SettingGroup.Controls.Add(Me.FormTypeLabel)
        Me.SettingGroup.Controls.Add(Me.ResponseTypeLabel)
        Me.SettingGroup.Controls.Add(Me.MaxQnTextBox)
        Me.SettingGroup.Controls.Add(Me.MaxQnLabel)
        Me.SettingGroup.Controls.Add(Me.NumericRadio)
        Me.SettingGroup.Controls.Add(Me.AlphaRadio)
        Me.SettingGroup.Font = New System.Drawing.Font("Courier New", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.SettingGroup.Location = New System.Drawing.Point(7, 55)
        Me.SettingGroup.Name = "grpSETTING"
        Me.SettingGroup.Size = New System.Drawing.Size(560, 48)
        Me.SettingGroup.TabIndex = 41
        Me.SettingGroup.TabStop = False
        '
        'FormTypeComboBox
        '
        Me.FormTypeComboBox.BackColor = System.Drawing.Color.White
        Me.FormTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FormTypeComboBox.Enabled = False
        Me.FormTypeComboBox.Font = New System.Drawing.Font("Courier New", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.FormTypeComboBox.FormattingEnabled = True
        Me.FormTypeComboBox.Location = New System.Drawing.Point(83, 18)
        Me.FormTypeComboBox.Name = "cboFORMTYPE"
        Me.FormTypeComboBox.Size = New System.Drawing.Size(473, 22)
        Me.FormTypeComboBox.TabIndex = 6
        '
        'FormTypeLabel
        '
        Me.FormTypeLabel.BackColor = System.Drawing.Color.Transparent
        Me.FormTypeLabel.Enabled = False
        Me.FormTypeLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormTypeLabel.Location = New System.Drawing.Point(6, 17)
        Me.FormTypeLabel.Name = "Label6"
        Me.FormTypeLabel.Size = New System.Drawing.Size(76, 18)
        Me.FormTypeLabel.TabIndex = 45
        Me.FormTypeLabel.Text = "Form Type :"
        '
        'ResponseTypeLabel
        '
        Me.ResponseTypeLabel.BackColor = System.Drawing.Color.Transparent
        Me.ResponseTypeLabel.Enabled = False
        Me.ResponseTypeLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResponseTypeLabel.Location = New System.Drawing.Point(372, 141)
        Me.ResponseTypeLabel.Name = "Label1"
        Me.ResponseTypeLabel.Size = New System.Drawing.Size(102, 18)
        Me.ResponseTypeLabel.TabIndex = 44
        Me.ResponseTypeLabel.Text = "Response Type :"
        '
        'MaxQnLabel
        '
        Me.MaxQnLabel.BackColor = System.Drawing.Color.Transparent
        Me.MaxQnLabel.Enabled = False
        Me.MaxQnLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxQnLabel.Location = New System.Drawing.Point(6, 18)
        Me.MaxQnLabel.Name = "Label2"
        Me.MaxQnLabel.Size = New System.Drawing.Size(187, 18)
        Me.MaxQnLabel.TabIndex = 38
        Me.MaxQnLabel.Text = " Max No. Of Survey Question  :"
        Me.MaxQnLabel.Visible = False
        '
        'NumericRadio
        '
        Me.NumericRadio.AutoSize = True
        Me.NumericRadio.BackColor = System.Drawing.Color.Transparent
        Me.NumericRadio.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.NumericRadio.Location = New System.Drawing.Point(481, 162)
        Me.NumericRadio.Name = "radNUMBERIC"
        Me.NumericRadio.Size = New System.Drawing.Size(166, 20)
        Me.NumericRadio.TabIndex = 5
        Me.NumericRadio.Text = "Numberic [ 1,2,....]"
        Me.NumericRadio.UseVisualStyleBackColor = False
        '
        'AlphaRadio
        '
        Me.AlphaRadio.AutoSize = True
        Me.AlphaRadio.BackColor = System.Drawing.Color.Transparent
        Me.AlphaRadio.Checked = True
        Me.AlphaRadio.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.AlphaRadio.Location = New System.Drawing.Point(482, 141)
        Me.AlphaRadio.Name = "radALPHA"
        Me.AlphaRadio.Size = New System.Drawing.Size(166, 20)
        Me.AlphaRadio.TabIndex = 4
        Me.AlphaRadio.TabStop = True
        Me.AlphaRadio.Text = "Alpha    [ A,B,....]"
        Me.AlphaRadio.UseVisualStyleBackColor = False
        '
        'YearValueLabel
        '
        Me.YearValueLabel.BackColor = System.Drawing.Color.LemonChiffon
        Me.YearValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.YearValueLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearValueLabel.Location = New System.Drawing.Point(634, 7)
        Me.YearValueLabel.Name = "lblYEAR"
        Me.YearValueLabel.Size = New System.Drawing.Size(48, 19)
        Me.YearValueLabel.TabIndex = 43
        Me.YearValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProjectNoLabel
        '
        Me.ProjectNoLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProjectNoLabel.Location = New System.Drawing.Point(161, 7)
        Me.ProjectNoLabel.Name = "Label5"
        Me.ProjectNoLabel.Size = New System.Drawing.Size(107, 18)
        Me.ProjectNoLabel.TabIndex = 31
        Me.ProjectNoLabel.Text = "Project Number :"
        '
        'ProjectNoTextBox
        '
        Me.ProjectNoTextBox.BackColor = System.Drawing.Color.White
        Me.ProjectNoTextBox.Enabled = False
        Me.ProjectNoTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProjectNoTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ProjectNoTextBox.Location = New System.Drawing.Point(317, 6)
        Me.ProjectNoTextBox.MaxLength = 4
        Me.ProjectNoTextBox.Name = "txtSSDESC"
        Me.ProjectNoTextBox.Size = New System.Drawing.Size(61, 22)
        Me.ProjectNoTextBox.TabIndex = 2
        Me.ProjectNoTextBox.WordWrap = False
        '
        'YearListBox
        '
        Me.YearListBox.AllowDrop = True
        Me.YearListBox.BackColor = System.Drawing.Color.White
        Me.YearListBox.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.YearListBox.ForeColor = System.Drawing.Color.Black
        Me.YearListBox.FormattingEnabled = True
        Me.YearListBox.IntegralHeight = False
        Me.YearListBox.ItemHeight = 16
        Me.YearListBox.Location = New System.Drawing.Point(5, 162)
        Me.YearListBox.Name = "lstYEAR"
        Me.YearListBox.Size = New System.Drawing.Size(67, 344)
        Me.YearListBox.TabIndex = 0
        Me.YearListBox.Visible = False
        '
        'YearHeaderLabel
        '
        Me.YearHeaderLabel.BackColor = System.Drawing.Color.Cornsilk
        Me.YearHeaderLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.YearHeaderLabel.Font = New System.Drawing.Font("Century Gothic", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearHeaderLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.YearHeaderLabel.Image = Global.ImageResources.sesyr
        Me.YearHeaderLabel.Location = New System.Drawing.Point(5, 145)
        Me.YearHeaderLabel.Name = "Label7"
        Me.YearHeaderLabel.Size = New System.Drawing.Size(67, 19)
        Me.YearHeaderLabel.TabIndex = 47
        Me.YearHeaderLabel.Text = "Year"
        Me.YearHeaderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.YearHeaderLabel.Visible = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Lime
        Me.CloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.CloseButton.Image = Global.ImageResources._exit
        Me.CloseButton.Location = New System.Drawing.Point(263, 1)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(84, 28)
        Me.CloseButton.TabIndex = 10
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.Lime
        Me.DeleteButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.DeleteButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.DeleteButton.Image = Global.ImageResources.del
        Me.DeleteButton.Location = New System.Drawing.Point(177, 1)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.Size = New System.Drawing.Size(84, 28)
        Me.DeleteButton.TabIndex = 9
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.Lime
        Me.SaveButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.SaveButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.SaveButton.Image = Global.ImageResources.save
        Me.SaveButton.Location = New System.Drawing.Point(91, 1)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(84, 28)
        Me.SaveButton.TabIndex = 8
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'NewButton
        '
        Me.NewButton.BackColor = System.Drawing.Color.Lime
        Me.NewButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NewButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.NewButton.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.NewButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.NewButton.Image = Global.ImageResources.new2
        Me.NewButton.Location = New System.Drawing.Point(5, 1)
        Me.NewButton.Name = "btnNEW"
        Me.NewButton.Size = New System.Drawing.Size(84, 28)
        Me.NewButton.TabIndex = 7
        Me.NewButton.UseVisualStyleBackColor = False
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.Color.LightGray
        Me.StatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.StatusLabel.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.Navy
        Me.StatusLabel.Location = New System.Drawing.Point(5, 522)
        Me.StatusLabel.Name = "lblRECCNT"
        Me.StatusLabel.Size = New System.Drawing.Size(652, 23)
        Me.StatusLabel.TabIndex = 48
        Me.StatusLabel.Text = " Total Number of Session(s) : 0"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SessionForm3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(590, 547)
        Me.ControlBox = False
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.YearHeaderLabel)
        Me.Controls.Add(Me.YearListBox)
        Me.Controls.Add(Me.InputPanel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.SessionList)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.NewButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSessionSCAF"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create/Delete Survey Session"
        Me.InputPanel.ResumeLayout(False)
        Me.InputPanel.PerformLayout()
        Me.SettingGroup.ResumeLayout(False)
        Me.SettingGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents NewButton As System.Windows.Forms.Button
    Friend WithEvents SessionList As System.Windows.Forms.ListView
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SessionNoLabel As System.Windows.Forms.Label
    Friend WithEvents SessionNoValueLabel As System.Windows.Forms.Label
    Friend WithEvents MaxQnTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SessionNoColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ProjectNoColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents QnCountColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResponseTypeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents InputPanel As System.Windows.Forms.Panel
    Friend WithEvents MaxQnLabel As System.Windows.Forms.Label
    Friend WithEvents NumericRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AlphaRadio As System.Windows.Forms.RadioButton
    Friend WithEvents YearColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SettingGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ResponseTypeLabel As System.Windows.Forms.Label
    Friend WithEvents YearLabel As System.Windows.Forms.Label
    Friend WithEvents YearValueLabel As System.Windows.Forms.Label
    Friend WithEvents FormTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FormTypeLabel As System.Windows.Forms.Label
    Friend WithEvents FormTypeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents YearListBox As System.Windows.Forms.ListBox
    Friend WithEvents YearHeaderLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents FormOrderColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ProjectNoLabel As System.Windows.Forms.Label
    Friend WithEvents ProjectNoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProjectComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents LocationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartDateColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents UserIdColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents UserIdTextBox As System.Windows.Forms.TextBox
End Class
