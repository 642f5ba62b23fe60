<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm4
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm4))
        Me.StpAppNumLabel = New System.Windows.Forms.Label()
        Me.StpPathsGroup = New System.Windows.Forms.GroupBox()
        Me.StpAppNumBox = New System.Windows.Forms.TextBox()
        Me.StpProgramPathBox = New System.Windows.Forms.TextBox()
        Me.StpProgramPathLabel = New System.Windows.Forms.Label()
        Me.StpImagePathBox = New System.Windows.Forms.TextBox()
        Me.StpProfilesPathBox = New System.Windows.Forms.TextBox()
        Me.StpDataPathBox = New System.Windows.Forms.TextBox()
        Me.StpAppPathBox = New System.Windows.Forms.TextBox()
        Me.StpImagePathLabel = New System.Windows.Forms.Label()
        Me.StpProfilesPathLabel = New System.Windows.Forms.Label()
        Me.StpDataPathLabel = New System.Windows.Forms.Label()
        Me.StpAppPathLabel = New System.Windows.Forms.Label()
        Me.ParametersGroup = New System.Windows.Forms.GroupBox()
        Me.PassPercentBox = New System.Windows.Forms.TextBox()
        Me.PassPercentLabel = New System.Windows.Forms.Label()
        Me.TrimNricCheck = New System.Windows.Forms.CheckBox()
        Me.LowestQuartileBox = New System.Windows.Forms.TextBox()
        Me.LowestQuartileLabel = New System.Windows.Forms.Label()
        Me.HighestQuartileBox = New System.Windows.Forms.TextBox()
        Me.HighestQuartileLabel = New System.Windows.Forms.Label()
        Me.InitialiseDbCheck = New System.Windows.Forms.CheckBox()
        Me.StudentNoIRadio = New System.Windows.Forms.RadioButton()
        Me.StudentNoRRadio = New System.Windows.Forms.RadioButton()
        Me.StudentNoTypeLabel = New System.Windows.Forms.Label()
        Me.StudentNoNRadio = New System.Windows.Forms.RadioButton()
        Me.ClassPrefixBox = New System.Windows.Forms.TextBox()
        Me.LevelPrefixLabel = New System.Windows.Forms.Label()
        Me.LevelPrefixBox = New System.Windows.Forms.TextBox()
        Me.ClassPrefixLabel = New System.Windows.Forms.Label()
        Me.DataPathBox = New System.Windows.Forms.TextBox()
        Me.ReportPathLabel = New System.Windows.Forms.Label()
        Me.ReportPathBox = New System.Windows.Forms.TextBox()
        Me.ImageStorePathLabel = New System.Windows.Forms.Label()
        Me.ImageStorePathBox = New System.Windows.Forms.TextBox()
        Me.DataPathLabel = New System.Windows.Forms.Label()
        Me.DisplayGroup = New System.Windows.Forms.GroupBox()
        Me.AnsKeyPanel = New System.Windows.Forms.Panel()
        Me.AnsKeyPicture = New System.Windows.Forms.PictureBox()
        Me.AnsKeyLabel = New System.Windows.Forms.Label()
        Me.AnsKeyHideRadio = New System.Windows.Forms.RadioButton()
        Me.AnsKeyShowRadio = New System.Windows.Forms.RadioButton()
        Me.ColorSelButton = New System.Windows.Forms.Button()
        Me.ColorPanel = New System.Windows.Forms.Panel()
        Me.ColorSaveButton = New System.Windows.Forms.Button()
        Me.ColorBottomButton = New System.Windows.Forms.Button()
        Me.ColorBgButton = New System.Windows.Forms.Button()
        Me.ColorResetButton = New System.Windows.Forms.Button()
        Me.ColorPanelButton = New System.Windows.Forms.Button()
        Me.ColorTopButton = New System.Windows.Forms.Button()
        Me.ColorSetLabel = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.ColorToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.StpPathsGroup.SuspendLayout()
        Me.ParametersGroup.SuspendLayout()
        Me.DisplayGroup.SuspendLayout()
        Me.AnsKeyPanel.SuspendLayout()
        CType(Me.AnsKeyPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColorPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'StpAppNumLabel
        '
        resources.ApplyResources(Me.StpAppNumLabel, "Label1")
        Me.StpAppNumLabel.ForeColor = System.Drawing.Color.Gray
        Me.StpAppNumLabel.Name = "Label1"
        '
        'StpPathsGroup
        '
        Me.StpPathsGroup.BackColor = System.Drawing.Color.Transparent
        Me.StpPathsGroup.Controls.Add(Me.StpAppNumBox)
        Me.StpPathsGroup.Controls.Add(Me.StpProgramPathBox)
        Me.StpPathsGroup.Controls.Add(Me.StpProgramPathLabel)
        Me.StpPathsGroup.Controls.Add(Me.StpImagePathBox)
        Me.StpPathsGroup.Controls.Add(Me.StpProfilesPathBox)
        Me.StpPathsGroup.Controls.Add(Me.StpDataPathBox)
        Me.StpPathsGroup.Controls.Add(Me.StpAppPathBox)
        Me.StpPathsGroup.Controls.Add(Me.StpImagePathLabel)
        Me.StpPathsGroup.Controls.Add(Me.StpProfilesPathLabel)
        Me.StpPathsGroup.Controls.Add(Me.StpDataPathLabel)
        Me.StpPathsGroup.Controls.Add(Me.StpAppPathLabel)
        Me.StpPathsGroup.Controls.Add(Me.StpAppNumLabel)
        resources.ApplyResources(Me.StpPathsGroup, "GroupBox1")
        Me.StpPathsGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StpPathsGroup.Name = "GroupBox1"
        Me.StpPathsGroup.TabStop = False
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
        'StpProgramPathLabel
        '
        resources.ApplyResources(Me.StpProgramPathLabel, "Label10")
        Me.StpProgramPathLabel.ForeColor = System.Drawing.Color.Gray
        Me.StpProgramPathLabel.Name = "Label10"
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
        'StpImagePathLabel
        '
        resources.ApplyResources(Me.StpImagePathLabel, "Label7")
        Me.StpImagePathLabel.ForeColor = System.Drawing.Color.Gray
        Me.StpImagePathLabel.Name = "Label7"
        '
        'StpProfilesPathLabel
        '
        resources.ApplyResources(Me.StpProfilesPathLabel, "Label6")
        Me.StpProfilesPathLabel.ForeColor = System.Drawing.Color.Gray
        Me.StpProfilesPathLabel.Name = "Label6"
        '
        'StpDataPathLabel
        '
        resources.ApplyResources(Me.StpDataPathLabel, "Label5")
        Me.StpDataPathLabel.ForeColor = System.Drawing.Color.Gray
        Me.StpDataPathLabel.Name = "Label5"
        '
        'StpAppPathLabel
        '
        resources.ApplyResources(Me.StpAppPathLabel, "Label4")
        Me.StpAppPathLabel.ForeColor = System.Drawing.Color.Gray
        Me.StpAppPathLabel.Name = "Label4"
        '
        'ParametersGroup
        '
        Me.ParametersGroup.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ParametersGroup, "GroupBox2")
        Me.ParametersGroup.Controls.Add(Me.PassPercentBox)
        Me.ParametersGroup.Controls.Add(Me.CancelButton)
        Me.ParametersGroup.Controls.Add(Me.PassPercentLabel)
        Me.ParametersGroup.Controls.Add(Me.OkButton)
        Me.ParametersGroup.Controls.Add(Me.TrimNricCheck)
        Me.ParametersGroup.Controls.Add(Me.LowestQuartileBox)
        Me.ParametersGroup.Controls.Add(Me.LowestQuartileLabel)
        Me.ParametersGroup.Controls.Add(Me.HighestQuartileBox)
        Me.ParametersGroup.Controls.Add(Me.HighestQuartileLabel)
        Me.ParametersGroup.Controls.Add(Me.InitialiseDbCheck)
        Me.ParametersGroup.Controls.Add(Me.StudentNoIRadio)
        Me.ParametersGroup.Controls.Add(Me.StudentNoRRadio)
        Me.ParametersGroup.Controls.Add(Me.StudentNoTypeLabel)
        Me.ParametersGroup.Controls.Add(Me.StudentNoNRadio)
        Me.ParametersGroup.Controls.Add(Me.ClassPrefixBox)
        Me.ParametersGroup.Controls.Add(Me.LevelPrefixLabel)
        Me.ParametersGroup.Controls.Add(Me.LevelPrefixBox)
        Me.ParametersGroup.Controls.Add(Me.ClassPrefixLabel)
        Me.ParametersGroup.Controls.Add(Me.DataPathBox)
        Me.ParametersGroup.Controls.Add(Me.ReportPathLabel)
        Me.ParametersGroup.Controls.Add(Me.ReportPathBox)
        Me.ParametersGroup.Controls.Add(Me.ImageStorePathLabel)
        Me.ParametersGroup.Controls.Add(Me.ImageStorePathBox)
        Me.ParametersGroup.Controls.Add(Me.DataPathLabel)
        Me.ParametersGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ParametersGroup.Name = "GroupBox2"
        Me.ParametersGroup.TabStop = False
        '
        'PassPercentBox
        '
        resources.ApplyResources(Me.PassPercentBox, "txtPassPercent")
        Me.PassPercentBox.Name = "txtPassPercent"
        '
        'PassPercentLabel
        '
        resources.ApplyResources(Me.PassPercentLabel, "Label16")
        Me.PassPercentLabel.Name = "Label16"
        '
        'TrimNricCheck
        '
        resources.ApplyResources(Me.TrimNricCheck, "chkTrimNRIC")
        Me.TrimNricCheck.ForeColor = System.Drawing.Color.RoyalBlue
        Me.TrimNricCheck.Name = "chkTrimNRIC"
        Me.TrimNricCheck.UseVisualStyleBackColor = True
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
        'InitialiseDbCheck
        '
        resources.ApplyResources(Me.InitialiseDbCheck, "chkInitialiseDB")
        Me.InitialiseDbCheck.ForeColor = System.Drawing.Color.Teal
        Me.InitialiseDbCheck.Name = "chkInitialiseDB"
        Me.InitialiseDbCheck.UseVisualStyleBackColor = True
        '
        'StudentNoIRadio
        '
        resources.ApplyResources(Me.StudentNoIRadio, "radI")
        Me.StudentNoIRadio.ForeColor = System.Drawing.Color.Black
        Me.StudentNoIRadio.Name = "radI"
        Me.StudentNoIRadio.TabStop = True
        Me.StudentNoIRadio.UseVisualStyleBackColor = True
        '
        'StudentNoRRadio
        '
        resources.ApplyResources(Me.StudentNoRRadio, "radR")
        Me.StudentNoRRadio.ForeColor = System.Drawing.Color.Black
        Me.StudentNoRRadio.Name = "radR"
        Me.StudentNoRRadio.TabStop = True
        Me.StudentNoRRadio.UseVisualStyleBackColor = True
        '
        'StudentNoTypeLabel
        '
        Me.StudentNoTypeLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.StudentNoTypeLabel, "Label11")
        Me.StudentNoTypeLabel.ForeColor = System.Drawing.Color.Gray
        Me.StudentNoTypeLabel.Name = "Label11"
        '
        'StudentNoNRadio
        '
        resources.ApplyResources(Me.StudentNoNRadio, "radN")
        Me.StudentNoNRadio.ForeColor = System.Drawing.Color.Black
        Me.StudentNoNRadio.Name = "radN"
        Me.StudentNoNRadio.TabStop = True
        Me.StudentNoNRadio.UseVisualStyleBackColor = True
        '
        'ClassPrefixBox
        '
        Me.ClassPrefixBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ClassPrefixBox, "txtCLASSPREFIX")
        Me.ClassPrefixBox.Name = "txtCLASSPREFIX"
        '
        'LevelPrefixLabel
        '
        Me.LevelPrefixLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LevelPrefixLabel, "Label13")
        Me.LevelPrefixLabel.ForeColor = System.Drawing.Color.Gray
        Me.LevelPrefixLabel.Name = "Label13"
        '
        'LevelPrefixBox
        '
        Me.LevelPrefixBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.LevelPrefixBox, "txtLEVELPREFIX")
        Me.LevelPrefixBox.Name = "txtLEVELPREFIX"
        '
        'ClassPrefixLabel
        '
        Me.ClassPrefixLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ClassPrefixLabel, "Label12")
        Me.ClassPrefixLabel.ForeColor = System.Drawing.Color.Gray
        Me.ClassPrefixLabel.Name = "Label12"
        '
        'DataPathBox
        '
        Me.DataPathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DataPathBox, "txtDataPath")
        Me.DataPathBox.Name = "txtDataPath"
        '
        'ReportPathLabel
        '
        Me.ReportPathLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ReportPathLabel, "Label2")
        Me.ReportPathLabel.ForeColor = System.Drawing.Color.Gray
        Me.ReportPathLabel.Name = "Label2"
        '
        'ReportPathBox
        '
        Me.ReportPathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ReportPathBox, "txtRptPath")
        Me.ReportPathBox.Name = "txtRptPath"
        '
        'ImageStorePathLabel
        '
        Me.ImageStorePathLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ImageStorePathLabel, "Label9")
        Me.ImageStorePathLabel.ForeColor = System.Drawing.Color.Gray
        Me.ImageStorePathLabel.Name = "Label9"
        '
        'ImageStorePathBox
        '
        Me.ImageStorePathBox.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ImageStorePathBox, "txtImageStorePath")
        Me.ImageStorePathBox.Name = "txtImageStorePath"
        '
        'DataPathLabel
        '
        Me.DataPathLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.DataPathLabel, "Label8")
        Me.DataPathLabel.ForeColor = System.Drawing.Color.Gray
        Me.DataPathLabel.Name = "Label8"
        '
        'DisplayGroup
        '
        Me.DisplayGroup.Controls.Add(Me.AnsKeyPanel)
        Me.DisplayGroup.Controls.Add(Me.ColorSelButton)
        Me.DisplayGroup.Controls.Add(Me.ColorPanel)
        resources.ApplyResources(Me.DisplayGroup, "GroupBox3")
        Me.DisplayGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DisplayGroup.Name = "GroupBox3"
        Me.DisplayGroup.TabStop = False
        '
        'AnsKeyPanel
        '
        Me.AnsKeyPanel.BackgroundImage = ImageResources.background_gray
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
        Me.AnsKeyPicture.BackgroundImage = ImageResources.Checked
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
        'ColorSelButton
        '
        Me.ColorSelButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ColorSelButton, "btnCOLSEL")
        Me.ColorSelButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorSelButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ColorSelButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.ColorSelButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.ColorSelButton.ForeColor = System.Drawing.Color.Teal
        Me.ColorSelButton.Image = ImageResources.col_24
        Me.ColorSelButton.Name = "btnCOLSEL"
        Me.ColorSelButton.UseVisualStyleBackColor = False
        '
        'ColorPanel
        '
        Me.ColorPanel.BackColor = System.Drawing.Color.Transparent
        Me.ColorPanel.BackgroundImage = ImageResources.background_gray
        resources.ApplyResources(Me.ColorPanel, "Panel3")
        Me.ColorPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColorPanel.Controls.Add(Me.ColorSaveButton)
        Me.ColorPanel.Controls.Add(Me.ColorBottomButton)
        Me.ColorPanel.Controls.Add(Me.ColorBgButton)
        Me.ColorPanel.Controls.Add(Me.ColorResetButton)
        Me.ColorPanel.Controls.Add(Me.ColorPanelButton)
        Me.ColorPanel.Controls.Add(Me.ColorTopButton)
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
        Me.ColorToolTip.SetToolTip(Me.ColorSaveButton, resources.GetString("btnCOLORSAVE.ToolTip"))
        Me.ColorSaveButton.UseVisualStyleBackColor = False
        '
        'ColorBottomButton
        '
        Me.ColorBottomButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ColorBottomButton, "btnCOLORBOTTOM")
        Me.ColorBottomButton.Name = "btnCOLORBOTTOM"
        Me.ColorToolTip.SetToolTip(Me.ColorBottomButton, resources.GetString("btnCOLORBOTTOM.ToolTip"))
        Me.ColorBottomButton.UseVisualStyleBackColor = False
        '
        'ColorBgButton
        '
        Me.ColorBgButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ColorBgButton, "btnCOLORBG")
        Me.ColorBgButton.Name = "btnCOLORBG"
        Me.ColorToolTip.SetToolTip(Me.ColorBgButton, resources.GetString("btnCOLORBG.ToolTip"))
        Me.ColorBgButton.UseVisualStyleBackColor = False
        '
        'ColorResetButton
        '
        Me.ColorResetButton.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ColorResetButton, "btnCOLORRESET")
        Me.ColorResetButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ColorResetButton.FlatAppearance.BorderSize = 2
        Me.ColorResetButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.ColorResetButton.Name = "btnCOLORRESET"
        Me.ColorToolTip.SetToolTip(Me.ColorResetButton, resources.GetString("btnCOLORRESET.ToolTip"))
        Me.ColorResetButton.UseVisualStyleBackColor = False
        '
        'ColorPanelButton
        '
        Me.ColorPanelButton.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ColorPanelButton, "btnCOLORPANEL")
        Me.ColorPanelButton.Name = "btnCOLORPANEL"
        Me.ColorToolTip.SetToolTip(Me.ColorPanelButton, resources.GetString("btnCOLORPANEL.ToolTip"))
        Me.ColorPanelButton.UseVisualStyleBackColor = False
        '
        'ColorTopButton
        '
        Me.ColorTopButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ColorTopButton, "btnCOLORTOP")
        Me.ColorTopButton.Name = "btnCOLORTOP"
        Me.ColorToolTip.SetToolTip(Me.ColorTopButton, resources.GetString("btnCOLORTOP.ToolTip"))
        Me.ColorTopButton.UseVisualStyleBackColor = False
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
        Me.CancelButton.Image = ImageResources.del_24
        Me.CancelButton.Name = "btnCANCEL"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, "btnOK")
        Me.OkButton.BackColor = System.Drawing.Color.Yellow
        Me.OkButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.OkButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.OkButton.Image = ImageResources.tick_24
        Me.OkButton.Name = "btnOK"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'ColorToolTip
        '
        '
        'SettingsForm4
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.DisplayGroup)
        Me.Controls.Add(Me.ParametersGroup)
        Me.Controls.Add(Me.StpPathsGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettingSTA"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StpPathsGroup.ResumeLayout(False)
        Me.StpPathsGroup.PerformLayout()
        Me.ParametersGroup.ResumeLayout(False)
        Me.ParametersGroup.PerformLayout()
        Me.DisplayGroup.ResumeLayout(False)
        Me.AnsKeyPanel.ResumeLayout(False)
        CType(Me.AnsKeyPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StpAppNumLabel As Label
    Friend WithEvents StpPathsGroup As GroupBox
    Friend WithEvents StpAppPathBox As TextBox
    Friend WithEvents StpImagePathLabel As Label
    Friend WithEvents StpProfilesPathLabel As Label
    Friend WithEvents StpDataPathLabel As Label
    Friend WithEvents StpAppPathLabel As Label
    Friend WithEvents StpImagePathBox As TextBox
    Friend WithEvents StpProfilesPathBox As TextBox
    Friend WithEvents StpDataPathBox As TextBox
    Friend WithEvents ParametersGroup As GroupBox
    Friend WithEvents ReportPathBox As TextBox
    Friend WithEvents ImageStorePathLabel As Label
    Friend WithEvents ImageStorePathBox As TextBox
    Friend WithEvents DataPathLabel As Label
    Friend WithEvents StpProgramPathBox As TextBox
    Friend WithEvents StpProgramPathLabel As Label
    Friend WithEvents StpAppNumBox As TextBox
    Friend WithEvents OkButton As Button
    Friend WithEvents DataPathBox As TextBox
    Friend WithEvents ReportPathLabel As Label
    Friend WithEvents ClassPrefixBox As TextBox
    Friend WithEvents LevelPrefixLabel As Label
    Friend WithEvents LevelPrefixBox As TextBox
    Friend WithEvents ClassPrefixLabel As Label
    Friend WithEvents CancelButton As Button
    Friend WithEvents StudentNoTypeLabel As Label
    Friend WithEvents StudentNoNRadio As RadioButton
    Friend WithEvents StudentNoIRadio As RadioButton
    Friend WithEvents StudentNoRRadio As RadioButton
    Friend WithEvents DisplayGroup As GroupBox
    Friend WithEvents ColorPanel As Panel
    Friend WithEvents ColorSaveButton As Button
    Friend WithEvents ColorBottomButton As Button
    Friend WithEvents ColorBgButton As Button
    Friend WithEvents ColorResetButton As Button
    Friend WithEvents ColorPanelButton As Button
    Friend WithEvents ColorTopButton As Button
    Friend WithEvents ColorSetLabel As Label
    Friend WithEvents ColorSelButton As Button
    Friend WithEvents ColorToolTip As ToolTip
    Friend WithEvents AnsKeyPanel As Panel
    Friend WithEvents AnsKeyPicture As PictureBox
    Friend WithEvents AnsKeyLabel As Label
    Friend WithEvents AnsKeyHideRadio As RadioButton
    Friend WithEvents AnsKeyShowRadio As RadioButton
    Friend WithEvents InitialiseDbCheck As CheckBox
    Friend WithEvents LowestQuartileBox As TextBox
    Friend WithEvents LowestQuartileLabel As Label
    Friend WithEvents HighestQuartileBox As TextBox
    Friend WithEvents HighestQuartileLabel As Label
    Friend WithEvents TrimNricCheck As CheckBox
    Friend WithEvents PassPercentBox As TextBox
    Friend WithEvents PassPercentLabel As Label
End Class
