<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm2))
        Me.AppNumSelectLabel = New System.Windows.Forms.Label()
        Me.StpGroupBox = New System.Windows.Forms.GroupBox()
        Me.StpAppNumBox = New System.Windows.Forms.TextBox()
        Me.StpProgramPathBox = New System.Windows.Forms.TextBox()
        Me.ProgramPathSelectLabel = New System.Windows.Forms.Label()
        Me.StpImagePathBox = New System.Windows.Forms.TextBox()
        Me.StpProfilesPathBox = New System.Windows.Forms.TextBox()
        Me.StpDataPathBox = New System.Windows.Forms.TextBox()
        Me.StpAppPathBox = New System.Windows.Forms.TextBox()
        Me.ImagePathSelectLabel = New System.Windows.Forms.Label()
        Me.ProfilesPathSelectLabel = New System.Windows.Forms.Label()
        Me.DataPathSelectLabel = New System.Windows.Forms.Label()
        Me.AppPathSelectLabel = New System.Windows.Forms.Label()
        Me.ReportSettingsGroupBox = New System.Windows.Forms.GroupBox()
        Me.TrimNricCheckBox = New System.Windows.Forms.CheckBox()
        Me.LowestQuartileBox = New System.Windows.Forms.TextBox()
        Me.LowestQuartileLabel = New System.Windows.Forms.Label()
        Me.HighestQuartileBox = New System.Windows.Forms.TextBox()
        Me.HighestQuartileLabel = New System.Windows.Forms.Label()
        Me.InitialiseDbCheckBox = New System.Windows.Forms.CheckBox()
        Me.StudentNoTypeIRadio = New System.Windows.Forms.RadioButton()
        Me.StudentNoTypeRRadio = New System.Windows.Forms.RadioButton()
        Me.StudentNoTypeLabel = New System.Windows.Forms.Label()
        Me.StudentNoTypeNRadio = New System.Windows.Forms.RadioButton()
        Me.ClassPrefixBox = New System.Windows.Forms.TextBox()
        Me.ClassPrefixLabel = New System.Windows.Forms.Label()
        Me.LevelPrefixBox = New System.Windows.Forms.TextBox()
        Me.LevelPrefixLabel = New System.Windows.Forms.Label()
        Me.DataPathBox = New System.Windows.Forms.TextBox()
        Me.DataPathLabel = New System.Windows.Forms.Label()
        Me.ReportPathBox = New System.Windows.Forms.TextBox()
        Me.ReportPathLabel = New System.Windows.Forms.Label()
        Me.ImageStorePathBox = New System.Windows.Forms.TextBox()
        Me.ImageStorePathLabel = New System.Windows.Forms.Label()
        Me.ColorSchemeGroupBox = New System.Windows.Forms.GroupBox()
        Me.AnsKeyPanel = New System.Windows.Forms.Panel()
        Me.AnsKeyPictureBox = New System.Windows.Forms.PictureBox()
        Me.AnsKeyLabel = New System.Windows.Forms.Label()
        Me.AnsKeyHideRadio = New System.Windows.Forms.RadioButton()
        Me.AnsKeyShowRadio = New System.Windows.Forms.RadioButton()
        Me.ColumnSelectButton = New System.Windows.Forms.Button()
        Me.ColorButtonsPanel = New System.Windows.Forms.Panel()
        Me.SaveColorButton = New System.Windows.Forms.Button()
        Me.BottomColorButton = New System.Windows.Forms.Button()
        Me.BackgroundColorButton = New System.Windows.Forms.Button()
        Me.ResetColorButton = New System.Windows.Forms.Button()
        Me.PanelColorButton = New System.Windows.Forms.Button()
        Me.TopColorButton = New System.Windows.Forms.Button()
        Me.ColorSetLabel = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.ColorToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.StpGroupBox.SuspendLayout()
        Me.ReportSettingsGroupBox.SuspendLayout()
        Me.ColorSchemeGroupBox.SuspendLayout()
        Me.AnsKeyPanel.SuspendLayout()
        CType(Me.AnsKeyPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorButtonsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'AppNumSelectLabel
        '
        resources.ApplyResources(Me.AppNumSelectLabel, "Label1")
        Me.AppNumSelectLabel.ForeColor = System.Drawing.Color.Gray
        Me.AppNumSelectLabel.Name = "Label1"
        '
        'StpGroupBox
        '
        Me.StpGroupBox.BackColor = System.Drawing.Color.Transparent
        Me.StpGroupBox.Controls.Add(Me.StpAppNumBox)
        Me.StpGroupBox.Controls.Add(Me.StpProgramPathBox)
        Me.StpGroupBox.Controls.Add(Me.ProgramPathSelectLabel)
        Me.StpGroupBox.Controls.Add(Me.StpImagePathBox)
        Me.StpGroupBox.Controls.Add(Me.StpProfilesPathBox)
        Me.StpGroupBox.Controls.Add(Me.StpDataPathBox)
        Me.StpGroupBox.Controls.Add(Me.StpAppPathBox)
        Me.StpGroupBox.Controls.Add(Me.ImagePathSelectLabel)
        Me.StpGroupBox.Controls.Add(Me.ProfilesPathSelectLabel)
        Me.StpGroupBox.Controls.Add(Me.DataPathSelectLabel)
        Me.StpGroupBox.Controls.Add(Me.AppPathSelectLabel)
        Me.StpGroupBox.Controls.Add(Me.AppNumSelectLabel)
        resources.ApplyResources(Me.StpGroupBox, "GroupBox1")
        Me.StpGroupBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StpGroupBox.Name = "GroupBox1"
        Me.StpGroupBox.TabStop = False
        '
        'StpAppNumBox
        '
        Me.StpAppNumBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StpAppNumBox, "txtSTPAppNum")
        Me.StpAppNumBox.Name = "txtSTPAppNum"
        '
        'StpProgramPathBox
        '
        Me.StpProgramPathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StpProgramPathBox, "txtSTPProgramPath")
        Me.StpProgramPathBox.Name = "txtSTPProgramPath"
        '
        'ProgramPathSelectLabel
        '
        resources.ApplyResources(Me.ProgramPathSelectLabel, "Label10")
        Me.ProgramPathSelectLabel.ForeColor = System.Drawing.Color.Gray
        Me.ProgramPathSelectLabel.Name = "Label10"
        '
        'StpImagePathBox
        '
        Me.StpImagePathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StpImagePathBox, "txtSTPImagePath")
        Me.StpImagePathBox.Name = "txtSTPImagePath"
        '
        'StpProfilesPathBox
        '
        Me.StpProfilesPathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StpProfilesPathBox, "txtSTPProfilesPath")
        Me.StpProfilesPathBox.Name = "txtSTPProfilesPath"
        '
        'StpDataPathBox
        '
        Me.StpDataPathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StpDataPathBox, "txtSTPDataPath")
        Me.StpDataPathBox.Name = "txtSTPDataPath"
        '
        'StpAppPathBox
        '
        Me.StpAppPathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StpAppPathBox, "txtSTPAppPath")
        Me.StpAppPathBox.Name = "txtSTPAppPath"
        '
        'ImagePathSelectLabel
        '
        resources.ApplyResources(Me.ImagePathSelectLabel, "Label7")
        Me.ImagePathSelectLabel.ForeColor = System.Drawing.Color.Gray
        Me.ImagePathSelectLabel.Name = "Label7"
        '
        'ProfilesPathSelectLabel
        '
        resources.ApplyResources(Me.ProfilesPathSelectLabel, "Label6")
        Me.ProfilesPathSelectLabel.ForeColor = System.Drawing.Color.Gray
        Me.ProfilesPathSelectLabel.Name = "Label6"
        '
        'DataPathSelectLabel
        '
        resources.ApplyResources(Me.DataPathSelectLabel, "Label5")
        Me.DataPathSelectLabel.ForeColor = System.Drawing.Color.Gray
        Me.DataPathSelectLabel.Name = "Label5"
        '
        'AppPathSelectLabel
        '
        resources.ApplyResources(Me.AppPathSelectLabel, "Label4")
        Me.AppPathSelectLabel.ForeColor = System.Drawing.Color.Gray
        Me.AppPathSelectLabel.Name = "Label4"
        '
        'ReportSettingsGroupBox
        '
        Me.ReportSettingsGroupBox.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ReportSettingsGroupBox, "GroupBox2")
        Me.ReportSettingsGroupBox.Controls.Add(Me.TrimNricCheckBox)
        Me.ReportSettingsGroupBox.Controls.Add(Me.LowestQuartileBox)
        Me.ReportSettingsGroupBox.Controls.Add(Me.LowestQuartileLabel)
        Me.ReportSettingsGroupBox.Controls.Add(Me.HighestQuartileBox)
        Me.ReportSettingsGroupBox.Controls.Add(Me.HighestQuartileLabel)
        Me.ReportSettingsGroupBox.Controls.Add(Me.InitialiseDbCheckBox)
        Me.ReportSettingsGroupBox.Controls.Add(Me.StudentNoTypeIRadio)
        Me.ReportSettingsGroupBox.Controls.Add(Me.StudentNoTypeRRadio)
        Me.ReportSettingsGroupBox.Controls.Add(Me.StudentNoTypeLabel)
        Me.ReportSettingsGroupBox.Controls.Add(Me.StudentNoTypeNRadio)
        Me.ReportSettingsGroupBox.Controls.Add(Me.ClassPrefixBox)
        Me.ReportSettingsGroupBox.Controls.Add(Me.ClassPrefixLabel)
        Me.ReportSettingsGroupBox.Controls.Add(Me.LevelPrefixBox)
        Me.ReportSettingsGroupBox.Controls.Add(Me.LevelPrefixLabel)
        Me.ReportSettingsGroupBox.Controls.Add(Me.DataPathBox)
        Me.ReportSettingsGroupBox.Controls.Add(Me.DataPathLabel)
        Me.ReportSettingsGroupBox.Controls.Add(Me.ReportPathBox)
        Me.ReportSettingsGroupBox.Controls.Add(Me.ReportPathLabel)
        Me.ReportSettingsGroupBox.Controls.Add(Me.ImageStorePathBox)
        Me.ReportSettingsGroupBox.Controls.Add(Me.ImageStorePathLabel)
        Me.ReportSettingsGroupBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ReportSettingsGroupBox.Name = "GroupBox2"
        Me.ReportSettingsGroupBox.TabStop = False
        '
        'TrimNricCheckBox
        '
        resources.ApplyResources(Me.TrimNricCheckBox, "chkTrimNRIC")
        Me.TrimNricCheckBox.ForeColor = System.Drawing.Color.RoyalBlue
        Me.TrimNricCheckBox.Name = "chkTrimNRIC"
        Me.TrimNricCheckBox.UseVisualStyleBackColor = True
        '
        'LowestQuartileBox
        '
        Me.LowestQuartileBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.LowestQuartileBox, "txtLowQT")
        Me.LowestQuartileBox.Name = "txtLowQT"
        '
        'LowestQuartileLabel
        '
        Me.LowestQuartileLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LowestQuartileLabel, "Label14")
        Me.LowestQuartileLabel.ForeColor = System.Drawing.Color.Gray
        Me.LowestQuartileLabel.Name = "Label14"
        '
        'HighestQuartileBox
        '
        Me.HighestQuartileBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.HighestQuartileBox, "txtHighQT")
        Me.HighestQuartileBox.Name = "txtHighQT"
        '
        'HighestQuartileLabel
        '
        Me.HighestQuartileLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.HighestQuartileLabel, "Label15")
        Me.HighestQuartileLabel.ForeColor = System.Drawing.Color.Gray
        Me.HighestQuartileLabel.Name = "Label15"
        '
        'InitialiseDbCheckBox
        '
        resources.ApplyResources(Me.InitialiseDbCheckBox, "chkInitialiseDB")
        Me.InitialiseDbCheckBox.ForeColor = System.Drawing.Color.Teal
        Me.InitialiseDbCheckBox.Name = "chkInitialiseDB"
        Me.InitialiseDbCheckBox.UseVisualStyleBackColor = True
        '
        'StudentNoTypeIRadio
        '
        resources.ApplyResources(Me.StudentNoTypeIRadio, "radI")
        Me.StudentNoTypeIRadio.ForeColor = System.Drawing.Color.Black
        Me.StudentNoTypeIRadio.Name = "radI"
        Me.StudentNoTypeIRadio.TabStop = True
        Me.StudentNoTypeIRadio.UseVisualStyleBackColor = True
        '
        'StudentNoTypeRRadio
        '
        resources.ApplyResources(Me.StudentNoTypeRRadio, "radR")
        Me.StudentNoTypeRRadio.ForeColor = System.Drawing.Color.Black
        Me.StudentNoTypeRRadio.Name = "radR"
        Me.StudentNoTypeRRadio.TabStop = True
        Me.StudentNoTypeRRadio.UseVisualStyleBackColor = True
        '
        'StudentNoTypeLabel
        '
        Me.StudentNoTypeLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.StudentNoTypeLabel, "Label11")
        Me.StudentNoTypeLabel.ForeColor = System.Drawing.Color.Gray
        Me.StudentNoTypeLabel.Name = "Label11"
        '
        'StudentNoTypeNRadio
        '
        resources.ApplyResources(Me.StudentNoTypeNRadio, "radN")
        Me.StudentNoTypeNRadio.ForeColor = System.Drawing.Color.Black
        Me.StudentNoTypeNRadio.Name = "radN"
        Me.StudentNoTypeNRadio.TabStop = True
        Me.StudentNoTypeNRadio.UseVisualStyleBackColor = True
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
        'DataPathBox
        '
        Me.DataPathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DataPathBox, "txtDataPath")
        Me.DataPathBox.Name = "txtDataPath"
        '
        'DataPathLabel
        '
        Me.DataPathLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.DataPathLabel, "Label2")
        Me.DataPathLabel.ForeColor = System.Drawing.Color.Gray
        Me.DataPathLabel.Name = "Label2"
        '
        'ReportPathBox
        '
        Me.ReportPathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ReportPathBox, "txtRptPath")
        Me.ReportPathBox.Name = "txtRptPath"
        '
        'ReportPathLabel
        '
        Me.ReportPathLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ReportPathLabel, "Label9")
        Me.ReportPathLabel.ForeColor = System.Drawing.Color.Gray
        Me.ReportPathLabel.Name = "Label9"
        '
        'ImageStorePathBox
        '
        Me.ImageStorePathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ImageStorePathBox, "txtImageStorePath")
        Me.ImageStorePathBox.Name = "txtImageStorePath"
        '
        'ImageStorePathLabel
        '
        Me.ImageStorePathLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ImageStorePathLabel, "Label8")
        Me.ImageStorePathLabel.ForeColor = System.Drawing.Color.Gray
        Me.ImageStorePathLabel.Name = "Label8"
        '
        'ColorSchemeGroupBox
        '
        Me.ColorSchemeGroupBox.Controls.Add(Me.AnsKeyPanel)
        Me.ColorSchemeGroupBox.Controls.Add(Me.ColumnSelectButton)
        Me.ColorSchemeGroupBox.Controls.Add(Me.ColorButtonsPanel)
        resources.ApplyResources(Me.ColorSchemeGroupBox, "GroupBox3")
        Me.ColorSchemeGroupBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ColorSchemeGroupBox.Name = "GroupBox3"
        Me.ColorSchemeGroupBox.TabStop = False
        '
        'AnsKeyPanel
        '
        Me.AnsKeyPanel.BackgroundImage = ImageResources.cw6l02regular
        resources.ApplyResources(Me.AnsKeyPanel, "pnlANSKEY")
        Me.AnsKeyPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AnsKeyPanel.Controls.Add(Me.AnsKeyPictureBox)
        Me.AnsKeyPanel.Controls.Add(Me.AnsKeyLabel)
        Me.AnsKeyPanel.Controls.Add(Me.AnsKeyHideRadio)
        Me.AnsKeyPanel.Controls.Add(Me.AnsKeyShowRadio)
        Me.AnsKeyPanel.Name = "pnlANSKEY"
        '
        'AnsKeyPictureBox
        '
        Me.AnsKeyPictureBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.AnsKeyPictureBox.BackgroundImage = ImageResources.cw8ep01
        resources.ApplyResources(Me.AnsKeyPictureBox, "picANSKEY")
        Me.AnsKeyPictureBox.Name = "picANSKEY"
        Me.AnsKeyPictureBox.TabStop = False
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
        Me.ColumnSelectButton.Image = ImageResources.c4sst3
        Me.ColumnSelectButton.Name = "btnCOLSEL"
        Me.ColumnSelectButton.UseVisualStyleBackColor = False
        '
        'ColorButtonsPanel
        '
        Me.ColorButtonsPanel.BackColor = System.Drawing.Color.Transparent
        Me.ColorButtonsPanel.BackgroundImage = ImageResources.cw6l02regular
        resources.ApplyResources(Me.ColorButtonsPanel, "Panel3")
        Me.ColorButtonsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColorButtonsPanel.Controls.Add(Me.SaveColorButton)
        Me.ColorButtonsPanel.Controls.Add(Me.BottomColorButton)
        Me.ColorButtonsPanel.Controls.Add(Me.BackgroundColorButton)
        Me.ColorButtonsPanel.Controls.Add(Me.ResetColorButton)
        Me.ColorButtonsPanel.Controls.Add(Me.PanelColorButton)
        Me.ColorButtonsPanel.Controls.Add(Me.TopColorButton)
        Me.ColorButtonsPanel.Controls.Add(Me.ColorSetLabel)
        Me.ColorButtonsPanel.Name = "Panel3"
        '
        'SaveColorButton
        '
        Me.SaveColorButton.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SaveColorButton, "btnCOLORSAVE")
        Me.SaveColorButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SaveColorButton.FlatAppearance.BorderSize = 2
        Me.SaveColorButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.SaveColorButton.Name = "btnCOLORSAVE"
        Me.ColorToolTip.SetToolTip(Me.SaveColorButton, resources.GetString("btnCOLORSAVE.ToolTip"))
        Me.SaveColorButton.UseVisualStyleBackColor = False
        '
        'BottomColorButton
        '
        Me.BottomColorButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.BottomColorButton, "btnCOLORBOTTOM")
        Me.BottomColorButton.Name = "btnCOLORBOTTOM"
        Me.ColorToolTip.SetToolTip(Me.BottomColorButton, resources.GetString("btnCOLORBOTTOM.ToolTip"))
        Me.BottomColorButton.UseVisualStyleBackColor = False
        '
        'BackgroundColorButton
        '
        Me.BackgroundColorButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.BackgroundColorButton, "btnCOLORBG")
        Me.BackgroundColorButton.Name = "btnCOLORBG"
        Me.ColorToolTip.SetToolTip(Me.BackgroundColorButton, resources.GetString("btnCOLORBG.ToolTip"))
        Me.BackgroundColorButton.UseVisualStyleBackColor = False
        '
        'ResetColorButton
        '
        Me.ResetColorButton.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ResetColorButton, "btnCOLORRESET")
        Me.ResetColorButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ResetColorButton.FlatAppearance.BorderSize = 2
        Me.ResetColorButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.ResetColorButton.Name = "btnCOLORRESET"
        Me.ColorToolTip.SetToolTip(Me.ResetColorButton, resources.GetString("btnCOLORRESET.ToolTip"))
        Me.ResetColorButton.UseVisualStyleBackColor = False
        '
        'PanelColorButton
        '
        Me.PanelColorButton.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PanelColorButton, "btnCOLORPANEL")
        Me.PanelColorButton.Name = "btnCOLORPANEL"
        Me.ColorToolTip.SetToolTip(Me.PanelColorButton, resources.GetString("btnCOLORPANEL.ToolTip"))
        Me.PanelColorButton.UseVisualStyleBackColor = False
        '
        'TopColorButton
        '
        Me.TopColorButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.TopColorButton, "btnCOLORTOP")
        Me.TopColorButton.Name = "btnCOLORTOP"
        Me.ColorToolTip.SetToolTip(Me.TopColorButton, resources.GetString("btnCOLORTOP.ToolTip"))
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
        Me.CancelButton.Image = ImageResources.c9da04
        Me.CancelButton.Name = "btnCANCEL"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, "btnOK")
        Me.OkButton.BackColor = System.Drawing.Color.Yellow
        Me.OkButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.OkButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.OkButton.Image = ImageResources.c9sav01
        Me.OkButton.Name = "btnOK"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'SettingsForm2
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorSchemeGroupBox)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.ReportSettingsGroupBox)
        Me.Controls.Add(Me.StpGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettingTORRILIX"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StpGroupBox.ResumeLayout(False)
        Me.StpGroupBox.PerformLayout()
        Me.ReportSettingsGroupBox.ResumeLayout(False)
        Me.ReportSettingsGroupBox.PerformLayout()
        Me.ColorSchemeGroupBox.ResumeLayout(False)
        Me.AnsKeyPanel.ResumeLayout(False)
        CType(Me.AnsKeyPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorButtonsPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AppNumSelectLabel As System.Windows.Forms.Label
    Friend WithEvents StpGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents StpAppPathBox As System.Windows.Forms.TextBox
    Friend WithEvents ImagePathSelectLabel As System.Windows.Forms.Label
    Friend WithEvents ProfilesPathSelectLabel As System.Windows.Forms.Label
    Friend WithEvents DataPathSelectLabel As System.Windows.Forms.Label
    Friend WithEvents AppPathSelectLabel As System.Windows.Forms.Label
    Friend WithEvents StpImagePathBox As System.Windows.Forms.TextBox
    Friend WithEvents StpProfilesPathBox As System.Windows.Forms.TextBox
    Friend WithEvents StpDataPathBox As System.Windows.Forms.TextBox
    Friend WithEvents ReportSettingsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ReportPathBox As System.Windows.Forms.TextBox
    Friend WithEvents ReportPathLabel As System.Windows.Forms.Label
    Friend WithEvents ImageStorePathBox As System.Windows.Forms.TextBox
    Friend WithEvents ImageStorePathLabel As System.Windows.Forms.Label
    Friend WithEvents StpProgramPathBox As System.Windows.Forms.TextBox
    Friend WithEvents ProgramPathSelectLabel As System.Windows.Forms.Label
    Friend WithEvents StpAppNumBox As System.Windows.Forms.TextBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents DataPathBox As System.Windows.Forms.TextBox
    Friend WithEvents DataPathLabel As System.Windows.Forms.Label
    Friend WithEvents ClassPrefixBox As System.Windows.Forms.TextBox
    Friend WithEvents ClassPrefixLabel As System.Windows.Forms.Label
    Friend WithEvents LevelPrefixBox As System.Windows.Forms.TextBox
    Friend WithEvents LevelPrefixLabel As System.Windows.Forms.Label
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents StudentNoTypeLabel As System.Windows.Forms.Label
    Friend WithEvents StudentNoTypeNRadio As System.Windows.Forms.RadioButton
    Friend WithEvents StudentNoTypeIRadio As System.Windows.Forms.RadioButton
    Friend WithEvents StudentNoTypeRRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ColorSchemeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ColorButtonsPanel As System.Windows.Forms.Panel
    Friend WithEvents SaveColorButton As System.Windows.Forms.Button
    Friend WithEvents BottomColorButton As System.Windows.Forms.Button
    Friend WithEvents BackgroundColorButton As System.Windows.Forms.Button
    Friend WithEvents ResetColorButton As System.Windows.Forms.Button
    Friend WithEvents PanelColorButton As System.Windows.Forms.Button
    Friend WithEvents TopColorButton As System.Windows.Forms.Button
    Friend WithEvents ColorSetLabel As System.Windows.Forms.Label
    Friend WithEvents ColumnSelectButton As System.Windows.Forms.Button
    Friend WithEvents ColorToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents AnsKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents AnsKeyPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents AnsKeyLabel As System.Windows.Forms.Label
    Friend WithEvents AnsKeyHideRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AnsKeyShowRadio As System.Windows.Forms.RadioButton
    Friend WithEvents InitialiseDbCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LowestQuartileBox As System.Windows.Forms.TextBox
    Friend WithEvents LowestQuartileLabel As System.Windows.Forms.Label
    Friend WithEvents HighestQuartileBox As System.Windows.Forms.TextBox
    Friend WithEvents HighestQuartileLabel As System.Windows.Forms.Label
    Friend WithEvents TrimNricCheckBox As System.Windows.Forms.CheckBox
End Class
