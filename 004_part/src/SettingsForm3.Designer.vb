<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm3))
        Me.AppNumLabel = New System.Windows.Forms.Label()
        Me.StpGroupBox = New System.Windows.Forms.GroupBox()
        Me.AppNumBox = New System.Windows.Forms.TextBox()
        Me.ProgramPathBox = New System.Windows.Forms.TextBox()
        Me.ProgramPathLabel = New System.Windows.Forms.Label()
        Me.ImagePathBox = New System.Windows.Forms.TextBox()
        Me.ProfilesPathBox = New System.Windows.Forms.TextBox()
        Me.DataPathBox = New System.Windows.Forms.TextBox()
        Me.AppPathBox = New System.Windows.Forms.TextBox()
        Me.ImagePathLabel = New System.Windows.Forms.Label()
        Me.ProfilesPathLabel = New System.Windows.Forms.Label()
        Me.DataPathLabel = New System.Windows.Forms.Label()
        Me.AppPathLabel = New System.Windows.Forms.Label()
        Me.OptionsGroupBox = New System.Windows.Forms.GroupBox()
        Me.TrimNricCheck = New System.Windows.Forms.CheckBox()
        Me.LowQuartileBox = New System.Windows.Forms.TextBox()
        Me.LowQuartileLabel = New System.Windows.Forms.Label()
        Me.HighQuartileBox = New System.Windows.Forms.TextBox()
        Me.HighQuartileLabel = New System.Windows.Forms.Label()
        Me.InitialiseDbCheck = New System.Windows.Forms.CheckBox()
        Me.InitialRadio = New System.Windows.Forms.RadioButton()
        Me.RepeatRadio = New System.Windows.Forms.RadioButton()
        Me.StudNoTypeLabel = New System.Windows.Forms.Label()
        Me.NewRadio = New System.Windows.Forms.RadioButton()
        Me.ClassPrefixBox = New System.Windows.Forms.TextBox()
        Me.ClassPrefixLabel = New System.Windows.Forms.Label()
        Me.LevelPrefixBox = New System.Windows.Forms.TextBox()
        Me.LevelPrefixLabel = New System.Windows.Forms.Label()
        Me.DataFolderBox = New System.Windows.Forms.TextBox()
        Me.DataFolderLabel = New System.Windows.Forms.Label()
        Me.ReportPathBox = New System.Windows.Forms.TextBox()
        Me.ImageStoreLabel = New System.Windows.Forms.Label()
        Me.ImageStoreBox = New System.Windows.Forms.TextBox()
        Me.ReportPathLabel = New System.Windows.Forms.Label()
        Me.ColorGroupBox = New System.Windows.Forms.GroupBox()
        Me.AnsKeyPanel = New System.Windows.Forms.Panel()
        Me.AnsKeyPicture = New System.Windows.Forms.PictureBox()
        Me.AnsKeyLabel = New System.Windows.Forms.Label()
        Me.AnsKeyHideRadio = New System.Windows.Forms.RadioButton()
        Me.AnsKeyShowRadio = New System.Windows.Forms.RadioButton()
        Me.ColumnSelectButton = New System.Windows.Forms.Button()
        Me.ColorPanel = New System.Windows.Forms.Panel()
        Me.ColorSaveButton = New System.Windows.Forms.Button()
        Me.BottomColorButton = New System.Windows.Forms.Button()
        Me.BackgroundColorButton = New System.Windows.Forms.Button()
        Me.ColorResetButton = New System.Windows.Forms.Button()
        Me.PanelColorButton = New System.Windows.Forms.Button()
        Me.TopColorButton = New System.Windows.Forms.Button()
        Me.ColorSetLabel = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.ButtonToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.StpGroupBox.SuspendLayout()
        Me.OptionsGroupBox.SuspendLayout()
        Me.ColorGroupBox.SuspendLayout()
        Me.AnsKeyPanel.SuspendLayout()
        CType(Me.AnsKeyPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'AppNumLabel
        '
        resources.ApplyResources(Me.AppNumLabel, "Label1")
        Me.AppNumLabel.ForeColor = System.Drawing.Color.Gray
        Me.AppNumLabel.Name = "Label1"
        '
        'StpGroupBox
        '
        Me.StpGroupBox.BackColor = System.Drawing.Color.Transparent
        Me.StpGroupBox.Controls.Add(Me.AppNumBox)
        Me.StpGroupBox.Controls.Add(Me.ProgramPathBox)
        Me.StpGroupBox.Controls.Add(Me.ProgramPathLabel)
        Me.StpGroupBox.Controls.Add(Me.ImagePathBox)
        Me.StpGroupBox.Controls.Add(Me.ProfilesPathBox)
        Me.StpGroupBox.Controls.Add(Me.DataPathBox)
        Me.StpGroupBox.Controls.Add(Me.AppPathBox)
        Me.StpGroupBox.Controls.Add(Me.ImagePathLabel)
        Me.StpGroupBox.Controls.Add(Me.ProfilesPathLabel)
        Me.StpGroupBox.Controls.Add(Me.DataPathLabel)
        Me.StpGroupBox.Controls.Add(Me.AppPathLabel)
        Me.StpGroupBox.Controls.Add(Me.AppNumLabel)
        resources.ApplyResources(Me.StpGroupBox, "GroupBox1")
        Me.StpGroupBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StpGroupBox.Name = "GroupBox1"
        Me.StpGroupBox.TabStop = False
        '
        'AppNumBox
        '
        Me.AppNumBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AppNumBox, "txtSTPAppNum")
        Me.AppNumBox.Name = "txtSTPAppNum"
        '
        'ProgramPathBox
        '
        Me.ProgramPathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ProgramPathBox, "txtSTPProgramPath")
        Me.ProgramPathBox.Name = "txtSTPProgramPath"
        '
        'ProgramPathLabel
        '
        resources.ApplyResources(Me.ProgramPathLabel, "Label10")
        Me.ProgramPathLabel.ForeColor = System.Drawing.Color.Gray
        Me.ProgramPathLabel.Name = "Label10"
        '
        'ImagePathBox
        '
        Me.ImagePathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ImagePathBox, "txtSTPImagePath")
        Me.ImagePathBox.Name = "txtSTPImagePath"
        '
        'ProfilesPathBox
        '
        Me.ProfilesPathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ProfilesPathBox, "txtSTPProfilesPath")
        Me.ProfilesPathBox.Name = "txtSTPProfilesPath"
        '
        'DataPathBox
        '
        Me.DataPathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DataPathBox, "txtSTPDataPath")
        Me.DataPathBox.Name = "txtSTPDataPath"
        '
        'AppPathBox
        '
        Me.AppPathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AppPathBox, "txtSTPAppPath")
        Me.AppPathBox.Name = "txtSTPAppPath"
        '
        'ImagePathLabel
        '
        resources.ApplyResources(Me.ImagePathLabel, "Label7")
        Me.ImagePathLabel.ForeColor = System.Drawing.Color.Gray
        Me.ImagePathLabel.Name = "Label7"
        '
        'ProfilesPathLabel
        '
        resources.ApplyResources(Me.ProfilesPathLabel, "Label6")
        Me.ProfilesPathLabel.ForeColor = System.Drawing.Color.Gray
        Me.ProfilesPathLabel.Name = "Label6"
        '
        'DataPathLabel
        '
        resources.ApplyResources(Me.DataPathLabel, "Label5")
        Me.DataPathLabel.ForeColor = System.Drawing.Color.Gray
        Me.DataPathLabel.Name = "Label5"
        '
        'AppPathLabel
        '
        resources.ApplyResources(Me.AppPathLabel, "Label4")
        Me.AppPathLabel.ForeColor = System.Drawing.Color.Gray
        Me.AppPathLabel.Name = "Label4"
        '
        'OptionsGroupBox
        '
        Me.OptionsGroupBox.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.OptionsGroupBox, "GroupBox2")
        Me.OptionsGroupBox.Controls.Add(Me.TrimNricCheck)
        Me.OptionsGroupBox.Controls.Add(Me.LowQuartileBox)
        Me.OptionsGroupBox.Controls.Add(Me.LowQuartileLabel)
        Me.OptionsGroupBox.Controls.Add(Me.HighQuartileBox)
        Me.OptionsGroupBox.Controls.Add(Me.HighQuartileLabel)
        Me.OptionsGroupBox.Controls.Add(Me.InitialiseDbCheck)
        Me.OptionsGroupBox.Controls.Add(Me.InitialRadio)
        Me.OptionsGroupBox.Controls.Add(Me.RepeatRadio)
        Me.OptionsGroupBox.Controls.Add(Me.StudNoTypeLabel)
        Me.OptionsGroupBox.Controls.Add(Me.NewRadio)
        Me.OptionsGroupBox.Controls.Add(Me.ClassPrefixBox)
        Me.OptionsGroupBox.Controls.Add(Me.ClassPrefixLabel)
        Me.OptionsGroupBox.Controls.Add(Me.LevelPrefixBox)
        Me.OptionsGroupBox.Controls.Add(Me.LevelPrefixLabel)
        Me.OptionsGroupBox.Controls.Add(Me.DataFolderBox)
        Me.OptionsGroupBox.Controls.Add(Me.DataFolderLabel)
        Me.OptionsGroupBox.Controls.Add(Me.ReportPathBox)
        Me.OptionsGroupBox.Controls.Add(Me.ImageStoreLabel)
        Me.OptionsGroupBox.Controls.Add(Me.ImageStoreBox)
        Me.OptionsGroupBox.Controls.Add(Me.ReportPathLabel)
        Me.OptionsGroupBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OptionsGroupBox.Name = "GroupBox2"
        Me.OptionsGroupBox.TabStop = False
        '
        'TrimNricCheck
        '
        resources.ApplyResources(Me.TrimNricCheck, "chkTrimNRIC")
        Me.TrimNricCheck.ForeColor = System.Drawing.Color.RoyalBlue
        Me.TrimNricCheck.Name = "chkTrimNRIC"
        Me.TrimNricCheck.UseVisualStyleBackColor = True
        '
        'LowQuartileBox
        '
        Me.LowQuartileBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.LowQuartileBox, "txtLowQT")
        Me.LowQuartileBox.Name = "txtLowQT"
        '
        'LowQuartileLabel
        '
        Me.LowQuartileLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LowQuartileLabel, "Label14")
        Me.LowQuartileLabel.ForeColor = System.Drawing.Color.Gray
        Me.LowQuartileLabel.Name = "Label14"
        '
        'HighQuartileBox
        '
        Me.HighQuartileBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.HighQuartileBox, "txtHighQT")
        Me.HighQuartileBox.Name = "txtHighQT"
        '
        'HighQuartileLabel
        '
        Me.HighQuartileLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.HighQuartileLabel, "Label15")
        Me.HighQuartileLabel.ForeColor = System.Drawing.Color.Gray
        Me.HighQuartileLabel.Name = "Label15"
        '
        'InitialiseDbCheck
        '
        resources.ApplyResources(Me.InitialiseDbCheck, "chkInitialiseDB")
        Me.InitialiseDbCheck.ForeColor = System.Drawing.Color.Teal
        Me.InitialiseDbCheck.Name = "chkInitialiseDB"
        Me.InitialiseDbCheck.UseVisualStyleBackColor = True
        '
        'InitialRadio
        '
        resources.ApplyResources(Me.InitialRadio, "radI")
        Me.InitialRadio.ForeColor = System.Drawing.Color.Black
        Me.InitialRadio.Name = "radI"
        Me.InitialRadio.TabStop = True
        Me.InitialRadio.UseVisualStyleBackColor = True
        '
        'RepeatRadio
        '
        resources.ApplyResources(Me.RepeatRadio, "radR")
        Me.RepeatRadio.ForeColor = System.Drawing.Color.Black
        Me.RepeatRadio.Name = "radR"
        Me.RepeatRadio.TabStop = True
        Me.RepeatRadio.UseVisualStyleBackColor = True
        '
        'StudNoTypeLabel
        '
        Me.StudNoTypeLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.StudNoTypeLabel, "Label11")
        Me.StudNoTypeLabel.ForeColor = System.Drawing.Color.Gray
        Me.StudNoTypeLabel.Name = "Label11"
        '
        'NewRadio
        '
        resources.ApplyResources(Me.NewRadio, "radN")
        Me.NewRadio.ForeColor = System.Drawing.Color.Black
        Me.NewRadio.Name = "radN"
        Me.NewRadio.TabStop = True
        Me.NewRadio.UseVisualStyleBackColor = True
        '
        'ClassPrefixBox
        '
        Me.ClassPrefixBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ClassPrefixBox, "txtCLASSPREFIX")
        Me.ClassPrefixBox.Name = "txtCLASSPREFIX"
        '
        'ClassPrefixLabel
        '
        Me.ClassPrefixLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ClassPrefixLabel, "Label13")
        Me.ClassPrefixLabel.ForeColor = System.Drawing.Color.Gray
        Me.ClassPrefixLabel.Name = "Label13"
        '
        'LevelPrefixBox
        '
        Me.LevelPrefixBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.LevelPrefixBox, "txtLEVELPREFIX")
        Me.LevelPrefixBox.Name = "txtLEVELPREFIX"
        '
        'LevelPrefixLabel
        '
        Me.LevelPrefixLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LevelPrefixLabel, "Label12")
        Me.LevelPrefixLabel.ForeColor = System.Drawing.Color.Gray
        Me.LevelPrefixLabel.Name = "Label12"
        '
        'DataFolderBox
        '
        Me.DataFolderBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DataFolderBox, "txtDataPath")
        Me.DataFolderBox.Name = "txtDataPath"
        '
        'DataFolderLabel
        '
        Me.DataFolderLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.DataFolderLabel, "Label2")
        Me.DataFolderLabel.ForeColor = System.Drawing.Color.Gray
        Me.DataFolderLabel.Name = "Label2"
        '
        'ReportPathBox
        '
        Me.ReportPathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ReportPathBox, "txtRptPath")
        Me.ReportPathBox.Name = "txtRptPath"
        '
        'ImageStoreLabel
        '
        Me.ImageStoreLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ImageStoreLabel, "Label9")
        Me.ImageStoreLabel.ForeColor = System.Drawing.Color.Gray
        Me.ImageStoreLabel.Name = "Label9"
        '
        'ImageStoreBox
        '
        Me.ImageStoreBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ImageStoreBox, "txtImageStorePath")
        Me.ImageStoreBox.Name = "txtImageStorePath"
        '
        'ReportPathLabel
        '
        Me.ReportPathLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ReportPathLabel, "Label8")
        Me.ReportPathLabel.ForeColor = System.Drawing.Color.Gray
        Me.ReportPathLabel.Name = "Label8"
        '
        'ColorGroupBox
        '
        Me.ColorGroupBox.Controls.Add(Me.AnsKeyPanel)
        Me.ColorGroupBox.Controls.Add(Me.ColumnSelectButton)
        Me.ColorGroupBox.Controls.Add(Me.ColorPanel)
        resources.ApplyResources(Me.ColorGroupBox, "GroupBox3")
        Me.ColorGroupBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ColorGroupBox.Name = "GroupBox3"
        Me.ColorGroupBox.TabStop = False
        '
        'AnsKeyPanel
        '
        Me.AnsKeyPanel.BackgroundImage = Global.ImageResources.metalmesh2
        resources.ApplyResources(Me.AnsKeyPanel, "pnlANSKEY")
        Me.AnsKeyPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AnsKeyPanel.Controls.Add(Me.AnsKeyPicture)
        Me.AnsKeyPanel.Controls.Add(Me.AnsKeyLabel)
        Me.AnsKeyPanel.Controls.Add(Me.AnsKeyHideRadio)
        Me.AnsKeyPanel.Controls.Add(Me.AnsKeyShowRadio)
        Me.AnsKeyPanel.Name = "pnlANSKEY"
        '
        'AnsKeyPicture
        '
        Me.AnsKeyPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.AnsKeyPicture.BackgroundImage = Global.ImageResources.btnAnsKey
        resources.ApplyResources(Me.AnsKeyPicture, "picANSKEY")
        Me.AnsKeyPicture.Name = "picANSKEY"
        Me.AnsKeyPicture.TabStop = False
        '
        'AnsKeyLabel
        '
        Me.AnsKeyLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.AnsKeyLabel, "Label3")
        Me.AnsKeyLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AnsKeyLabel.Name = "Label3"
        '
        'AnsKeyHideRadio
        '
        Me.AnsKeyHideRadio.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.AnsKeyHideRadio, "radANSKEYHIDE")
        Me.AnsKeyHideRadio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.AnsKeyHideRadio.Name = "radANSKEYHIDE"
        Me.AnsKeyHideRadio.UseVisualStyleBackColor = False
        '
        'AnsKeyShowRadio
        '
        Me.AnsKeyShowRadio.BackColor = System.Drawing.Color.Transparent
        Me.AnsKeyShowRadio.Checked = True
        resources.ApplyResources(Me.AnsKeyShowRadio, "radANSKEYSHOW")
        Me.AnsKeyShowRadio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.AnsKeyShowRadio.Name = "radANSKEYSHOW"
        Me.AnsKeyShowRadio.TabStop = True
        Me.AnsKeyShowRadio.UseVisualStyleBackColor = False
        '
        'ColumnSelectButton
        '
        Me.ColumnSelectButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ColumnSelectButton, "btnCOLSEL")
        Me.ColumnSelectButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColumnSelectButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ColumnSelectButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.ColumnSelectButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.ColumnSelectButton.ForeColor = System.Drawing.Color.Teal
        Me.ColumnSelectButton.Image = Global.ImageResources.btnColSel
        Me.ColumnSelectButton.Name = "btnCOLSEL"
        Me.ColumnSelectButton.UseVisualStyleBackColor = False
        '
        'ColorPanel
        '
        Me.ColorPanel.BackColor = System.Drawing.Color.Transparent
        Me.ColorPanel.BackgroundImage = Global.ImageResources.metalmesh2
        resources.ApplyResources(Me.ColorPanel, "Panel3")
        Me.ColorPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColorPanel.Controls.Add(Me.ColorSaveButton)
        Me.ColorPanel.Controls.Add(Me.BottomColorButton)
        Me.ColorPanel.Controls.Add(Me.BackgroundColorButton)
        Me.ColorPanel.Controls.Add(Me.ColorResetButton)
        Me.ColorPanel.Controls.Add(Me.PanelColorButton)
        Me.ColorPanel.Controls.Add(Me.TopColorButton)
        Me.ColorPanel.Controls.Add(Me.ColorSetLabel)
        Me.ColorPanel.Name = "Panel3"
        '
        'ColorSaveButton
        '
        Me.ColorSaveButton.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ColorSaveButton, "btnCOLORSAVE")
        Me.ColorSaveButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ColorSaveButton.FlatAppearance.BorderSize = 2
        Me.ColorSaveButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.ColorSaveButton.Name = "btnCOLORSAVE"
        Me.ButtonToolTip.SetToolTip(Me.ColorSaveButton, resources.GetString("btnCOLORSAVE.ToolTip"))
        Me.ColorSaveButton.UseVisualStyleBackColor = False
        '
        'BottomColorButton
        '
        Me.BottomColorButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.BottomColorButton, "btnCOLORBOTTOM")
        Me.BottomColorButton.Name = "btnCOLORBOTTOM"
        Me.ButtonToolTip.SetToolTip(Me.BottomColorButton, resources.GetString("btnCOLORBOTTOM.ToolTip"))
        Me.BottomColorButton.UseVisualStyleBackColor = False
        '
        'BackgroundColorButton
        '
        Me.BackgroundColorButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.BackgroundColorButton, "btnCOLORBG")
        Me.BackgroundColorButton.Name = "btnCOLORBG"
        Me.ButtonToolTip.SetToolTip(Me.BackgroundColorButton, resources.GetString("btnCOLORBG.ToolTip"))
        Me.BackgroundColorButton.UseVisualStyleBackColor = False
        '
        'ColorResetButton
        '
        Me.ColorResetButton.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ColorResetButton, "btnCOLORRESET")
        Me.ColorResetButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ColorResetButton.FlatAppearance.BorderSize = 2
        Me.ColorResetButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.ColorResetButton.Name = "btnCOLORRESET"
        Me.ButtonToolTip.SetToolTip(Me.ColorResetButton, resources.GetString("btnCOLORRESET.ToolTip"))
        Me.ColorResetButton.UseVisualStyleBackColor = False
        '
        'PanelColorButton
        '
        Me.PanelColorButton.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelColorButton, "btnCOLORPANEL")
        Me.PanelColorButton.Name = "btnCOLORPANEL"
        Me.ButtonToolTip.SetToolTip(Me.PanelColorButton, resources.GetString("btnCOLORPANEL.ToolTip"))
        Me.PanelColorButton.UseVisualStyleBackColor = False
        '
        'TopColorButton
        '
        Me.TopColorButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.TopColorButton, "btnCOLORTOP")
        Me.TopColorButton.Name = "btnCOLORTOP"
        Me.ButtonToolTip.SetToolTip(Me.TopColorButton, resources.GetString("btnCOLORTOP.ToolTip"))
        Me.TopColorButton.UseVisualStyleBackColor = False
        '
        'ColorSetLabel
        '
        Me.ColorSetLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ColorSetLabel, "lblCOLORSET")
        Me.ColorSetLabel.ForeColor = System.Drawing.Color.Teal
        Me.ColorSetLabel.Name = "lblCOLORSET"
        '
        'CancelButton
        '
        resources.ApplyResources(Me.CancelButton, "btnCANCEL")
        Me.CancelButton.BackColor = System.Drawing.Color.Yellow
        Me.CancelButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CancelButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.CancelButton.Image = Global.ImageResources.btnCancel_Med2
        Me.CancelButton.Name = "btnCANCEL"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, "btnOK")
        Me.OkButton.BackColor = System.Drawing.Color.Yellow
        Me.OkButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.OkButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.OkButton.Image = Global.ImageResources.btnOK_Std
        Me.OkButton.Name = "btnOK"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'SettingsForm3
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroupBox)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.OptionsGroupBox)
        Me.Controls.Add(Me.StpGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettingSCAF"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StpGroupBox.ResumeLayout(False)
        Me.StpGroupBox.PerformLayout()
        Me.OptionsGroupBox.ResumeLayout(False)
        Me.OptionsGroupBox.PerformLayout()
        Me.ColorGroupBox.ResumeLayout(False)
        Me.AnsKeyPanel.ResumeLayout(False)
        CType(Me.AnsKeyPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AppNumLabel As System.Windows.Forms.Label
    Friend WithEvents StpGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents AppPathBox As System.Windows.Forms.TextBox
    Friend WithEvents ImagePathLabel As System.Windows.Forms.Label
    Friend WithEvents ProfilesPathLabel As System.Windows.Forms.Label
    Friend WithEvents DataPathLabel As System.Windows.Forms.Label
    Friend WithEvents AppPathLabel As System.Windows.Forms.Label
    Friend WithEvents ImagePathBox As System.Windows.Forms.TextBox
    Friend WithEvents ProfilesPathBox As System.Windows.Forms.TextBox
    Friend WithEvents DataPathBox As System.Windows.Forms.TextBox
    Friend WithEvents OptionsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ReportPathBox As System.Windows.Forms.TextBox
    Friend WithEvents ImageStoreLabel As System.Windows.Forms.Label
    Friend WithEvents ImageStoreBox As System.Windows.Forms.TextBox
    Friend WithEvents ReportPathLabel As System.Windows.Forms.Label
    Friend WithEvents ProgramPathBox As System.Windows.Forms.TextBox
    Friend WithEvents ProgramPathLabel As System.Windows.Forms.Label
    Friend WithEvents AppNumBox As System.Windows.Forms.TextBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents DataFolderBox As System.Windows.Forms.TextBox
    Friend WithEvents DataFolderLabel As System.Windows.Forms.Label
    Friend WithEvents ClassPrefixBox As System.Windows.Forms.TextBox
    Friend WithEvents ClassPrefixLabel As System.Windows.Forms.Label
    Friend WithEvents LevelPrefixBox As System.Windows.Forms.TextBox
    Friend WithEvents LevelPrefixLabel As System.Windows.Forms.Label
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents StudNoTypeLabel As System.Windows.Forms.Label
    Friend WithEvents NewRadio As System.Windows.Forms.RadioButton
    Friend WithEvents InitialRadio As System.Windows.Forms.RadioButton
    Friend WithEvents RepeatRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ColorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ColorPanel As System.Windows.Forms.Panel
    Friend WithEvents ColorSaveButton As System.Windows.Forms.Button
    Friend WithEvents BottomColorButton As System.Windows.Forms.Button
    Friend WithEvents BackgroundColorButton As System.Windows.Forms.Button
    Friend WithEvents ColorResetButton As System.Windows.Forms.Button
    Friend WithEvents PanelColorButton As System.Windows.Forms.Button
    Friend WithEvents TopColorButton As System.Windows.Forms.Button
    Friend WithEvents ColorSetLabel As System.Windows.Forms.Label
    Friend WithEvents ColumnSelectButton As System.Windows.Forms.Button
    Friend WithEvents ButtonToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents AnsKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents AnsKeyPicture As System.Windows.Forms.PictureBox
    Friend WithEvents AnsKeyLabel As System.Windows.Forms.Label
    Friend WithEvents AnsKeyHideRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AnsKeyShowRadio As System.Windows.Forms.RadioButton
    Friend WithEvents InitialiseDbCheck As System.Windows.Forms.CheckBox
    Friend WithEvents LowQuartileBox As System.Windows.Forms.TextBox
    Friend WithEvents LowQuartileLabel As System.Windows.Forms.Label
    Friend WithEvents HighQuartileBox As System.Windows.Forms.TextBox
    Friend WithEvents HighQuartileLabel As System.Windows.Forms.Label
    Friend WithEvents TrimNricCheck As System.Windows.Forms.CheckBox
End Class
