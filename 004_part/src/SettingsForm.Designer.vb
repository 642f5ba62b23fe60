<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm))
        Me.StpAppNumLabel = New System.Windows.Forms.Label()
        Me.StpGroup = New System.Windows.Forms.GroupBox()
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
        Me.GeneralGroup = New System.Windows.Forms.GroupBox()
        Me.TrimNricCheckBox = New System.Windows.Forms.CheckBox()
        Me.LowestQuartileBox = New System.Windows.Forms.TextBox()
        Me.LowestQuartileLabel = New System.Windows.Forms.Label()
        Me.HighestQuartileBox = New System.Windows.Forms.TextBox()
        Me.HighestQuartileLabel = New System.Windows.Forms.Label()
        Me.InitialiseDbCheckBox = New System.Windows.Forms.CheckBox()
        Me.StudNoTypeIRadio = New System.Windows.Forms.RadioButton()
        Me.StudNoTypeRRadio = New System.Windows.Forms.RadioButton()
        Me.StudNoTypeLabel = New System.Windows.Forms.Label()
        Me.StudNoTypeNRadio = New System.Windows.Forms.RadioButton()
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
        Me.ColorGroup = New System.Windows.Forms.GroupBox()
        Me.AnsKeyPanel = New System.Windows.Forms.Panel()
        Me.AnsKeyPicture = New System.Windows.Forms.PictureBox()
        Me.AnsKeyLabel = New System.Windows.Forms.Label()
        Me.AnsKeyHideRadio = New System.Windows.Forms.RadioButton()
        Me.AnsKeyShowRadio = New System.Windows.Forms.RadioButton()
        Me.ColumnSelectButton = New System.Windows.Forms.Button()
        Me.ColorPanel = New System.Windows.Forms.Panel()
        Me.ColorSaveButton = New System.Windows.Forms.Button()
        Me.ColorBottomButton = New System.Windows.Forms.Button()
        Me.ColorBackgroundButton = New System.Windows.Forms.Button()
        Me.ColorResetButton = New System.Windows.Forms.Button()
        Me.ColorPanelButton = New System.Windows.Forms.Button()
        Me.ColorTopButton = New System.Windows.Forms.Button()
        Me.ColorSetLabel = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.ToolTipHelper = New System.Windows.Forms.ToolTip(Me.components)
        Me.ScanEditCheckBox = New System.Windows.Forms.CheckBox()
        Me.StpGroup.SuspendLayout()
        Me.GeneralGroup.SuspendLayout()
        Me.ColorGroup.SuspendLayout()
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
        'StpGroup
        '
        Me.StpGroup.BackColor = System.Drawing.Color.Transparent
        Me.StpGroup.Controls.Add(Me.StpAppNumBox)
        Me.StpGroup.Controls.Add(Me.StpProgramPathBox)
        Me.StpGroup.Controls.Add(Me.StpProgramPathLabel)
        Me.StpGroup.Controls.Add(Me.StpImagePathBox)
        Me.StpGroup.Controls.Add(Me.StpProfilesPathBox)
        Me.StpGroup.Controls.Add(Me.StpDataPathBox)
        Me.StpGroup.Controls.Add(Me.StpAppPathBox)
        Me.StpGroup.Controls.Add(Me.StpImagePathLabel)
        Me.StpGroup.Controls.Add(Me.StpProfilesPathLabel)
        Me.StpGroup.Controls.Add(Me.StpDataPathLabel)
        Me.StpGroup.Controls.Add(Me.StpAppPathLabel)
        Me.StpGroup.Controls.Add(Me.StpAppNumLabel)
        resources.ApplyResources(Me.StpGroup, "GroupBox1")
        Me.StpGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StpGroup.Name = "GroupBox1"
        Me.StpGroup.TabStop = False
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
        'GeneralGroup
        '
        Me.GeneralGroup.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.GeneralGroup, "GroupBox2")
        Me.GeneralGroup.Controls.Add(Me.ScanEditCheckBox)
        Me.GeneralGroup.Controls.Add(Me.TrimNricCheckBox)
        Me.GeneralGroup.Controls.Add(Me.LowestQuartileBox)
        Me.GeneralGroup.Controls.Add(Me.LowestQuartileLabel)
        Me.GeneralGroup.Controls.Add(Me.HighestQuartileBox)
        Me.GeneralGroup.Controls.Add(Me.HighestQuartileLabel)
        Me.GeneralGroup.Controls.Add(Me.InitialiseDbCheckBox)
        Me.GeneralGroup.Controls.Add(Me.StudNoTypeIRadio)
        Me.GeneralGroup.Controls.Add(Me.StudNoTypeRRadio)
        Me.GeneralGroup.Controls.Add(Me.StudNoTypeLabel)
        Me.GeneralGroup.Controls.Add(Me.StudNoTypeNRadio)
        Me.GeneralGroup.Controls.Add(Me.ClassPrefixBox)
        Me.GeneralGroup.Controls.Add(Me.ClassPrefixLabel)
        Me.GeneralGroup.Controls.Add(Me.LevelPrefixBox)
        Me.GeneralGroup.Controls.Add(Me.LevelPrefixLabel)
        Me.GeneralGroup.Controls.Add(Me.DataPathBox)
        Me.GeneralGroup.Controls.Add(Me.DataPathLabel)
        Me.GeneralGroup.Controls.Add(Me.ReportPathBox)
        Me.GeneralGroup.Controls.Add(Me.ReportPathLabel)
        Me.GeneralGroup.Controls.Add(Me.ImageStorePathBox)
        Me.GeneralGroup.Controls.Add(Me.ImageStorePathLabel)
        Me.GeneralGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GeneralGroup.Name = "GroupBox2"
        Me.GeneralGroup.TabStop = False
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
        'StudNoTypeIRadio
        '
        resources.ApplyResources(Me.StudNoTypeIRadio, "radI")
        Me.StudNoTypeIRadio.ForeColor = System.Drawing.Color.Black
        Me.StudNoTypeIRadio.Name = "radI"
        Me.StudNoTypeIRadio.TabStop = True
        Me.StudNoTypeIRadio.UseVisualStyleBackColor = True
        '
        'StudNoTypeRRadio
        '
        resources.ApplyResources(Me.StudNoTypeRRadio, "radR")
        Me.StudNoTypeRRadio.ForeColor = System.Drawing.Color.Black
        Me.StudNoTypeRRadio.Name = "radR"
        Me.StudNoTypeRRadio.TabStop = True
        Me.StudNoTypeRRadio.UseVisualStyleBackColor = True
        '
        'StudNoTypeLabel
        '
        Me.StudNoTypeLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.StudNoTypeLabel, "Label11")
        Me.StudNoTypeLabel.ForeColor = System.Drawing.Color.Gray
        Me.StudNoTypeLabel.Name = "Label11"
        '
        'StudNoTypeNRadio
        '
        resources.ApplyResources(Me.StudNoTypeNRadio, "radN")
        Me.StudNoTypeNRadio.ForeColor = System.Drawing.Color.Black
        Me.StudNoTypeNRadio.Name = "radN"
        Me.StudNoTypeNRadio.TabStop = True
        Me.StudNoTypeNRadio.UseVisualStyleBackColor = True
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
        'ColorGroup
        '
        Me.ColorGroup.Controls.Add(Me.AnsKeyPanel)
        Me.ColorGroup.Controls.Add(Me.ColumnSelectButton)
        Me.ColorGroup.Controls.Add(Me.ColorPanel)
        resources.ApplyResources(Me.ColorGroup, "GroupBox3")
        Me.ColorGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ColorGroup.Name = "GroupBox3"
        Me.ColorGroup.TabStop = False
        '
        'AnsKeyPanel
        '
        Me.AnsKeyPanel.BackgroundImage = ImageResources.greyBG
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
        Me.AnsKeyPicture.BackgroundImage = ImageResources.AnsKey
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
        Me.ColumnSelectButton.Image = ImageResources.settings
        Me.ColumnSelectButton.Name = "btnCOLSEL"
        Me.ColumnSelectButton.UseVisualStyleBackColor = False
        '
        'ColorPanel
        '
        Me.ColorPanel.BackColor = System.Drawing.Color.Transparent
        Me.ColorPanel.BackgroundImage = ImageResources.greyBG
        resources.ApplyResources(Me.ColorPanel, "Panel3")
        Me.ColorPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ColorPanel.Controls.Add(Me.ColorSaveButton)
        Me.ColorPanel.Controls.Add(Me.ColorBottomButton)
        Me.ColorPanel.Controls.Add(Me.ColorBackgroundButton)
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
        Me.ToolTipHelper.SetToolTip(Me.ColorSaveButton, resources.GetString("btnCOLORSAVE.ToolTip"))
        Me.ColorSaveButton.UseVisualStyleBackColor = False
        '
        'ColorBottomButton
        '
        Me.ColorBottomButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ColorBottomButton, "btnCOLORBOTTOM")
        Me.ColorBottomButton.Name = "btnCOLORBOTTOM"
        Me.ToolTipHelper.SetToolTip(Me.ColorBottomButton, resources.GetString("btnCOLORBOTTOM.ToolTip"))
        Me.ColorBottomButton.UseVisualStyleBackColor = False
        '
        'ColorBackgroundButton
        '
        Me.ColorBackgroundButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ColorBackgroundButton, "btnCOLORBG")
        Me.ColorBackgroundButton.Name = "btnCOLORBG"
        Me.ToolTipHelper.SetToolTip(Me.ColorBackgroundButton, resources.GetString("btnCOLORBG.ToolTip"))
        Me.ColorBackgroundButton.UseVisualStyleBackColor = False
        '
        'ColorResetButton
        '
        Me.ColorResetButton.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ColorResetButton, "btnCOLORRESET")
        Me.ColorResetButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ColorResetButton.FlatAppearance.BorderSize = 2
        Me.ColorResetButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.ColorResetButton.Name = "btnCOLORRESET"
        Me.ToolTipHelper.SetToolTip(Me.ColorResetButton, resources.GetString("btnCOLORRESET.ToolTip"))
        Me.ColorResetButton.UseVisualStyleBackColor = False
        '
        'ColorPanelButton
        '
        Me.ColorPanelButton.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ColorPanelButton, "btnCOLORPANEL")
        Me.ColorPanelButton.Name = "btnCOLORPANEL"
        Me.ToolTipHelper.SetToolTip(Me.ColorPanelButton, resources.GetString("btnCOLORPANEL.ToolTip"))
        Me.ColorPanelButton.UseVisualStyleBackColor = False
        '
        'ColorTopButton
        '
        Me.ColorTopButton.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ColorTopButton, "btnCOLORTOP")
        Me.ColorTopButton.Name = "btnCOLORTOP"
        Me.ToolTipHelper.SetToolTip(Me.ColorTopButton, resources.GetString("btnCOLORTOP.ToolTip"))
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
        Me.CancelButton.Image = ImageResources.exit_no
        Me.CancelButton.Name = "btnCANCEL"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'OkButton
        '
        resources.ApplyResources(Me.OkButton, "btnOK")
        Me.OkButton.BackColor = System.Drawing.Color.Yellow
        Me.OkButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.OkButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.OkButton.Image = ImageResources.exit_yes
        Me.OkButton.Name = "btnOK"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'ScanEditCheckBox
        '
        resources.ApplyResources(Me.ScanEditCheckBox, "chkScanEdit")
        Me.ScanEditCheckBox.ForeColor = System.Drawing.Color.Teal
        Me.ScanEditCheckBox.Name = "chkScanEdit"
        Me.ScanEditCheckBox.UseVisualStyleBackColor = True
        '
        'SettingsForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorGroup)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.GeneralGroup)
        Me.Controls.Add(Me.StpGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetting"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StpGroup.ResumeLayout(False)
        Me.StpGroup.PerformLayout()
        Me.GeneralGroup.ResumeLayout(False)
        Me.GeneralGroup.PerformLayout()
        Me.ColorGroup.ResumeLayout(False)
        Me.AnsKeyPanel.ResumeLayout(False)
        CType(Me.AnsKeyPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColorPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StpAppNumLabel As System.Windows.Forms.Label
    Friend WithEvents StpGroup As System.Windows.Forms.GroupBox
    Friend WithEvents StpAppPathBox As System.Windows.Forms.TextBox
    Friend WithEvents StpImagePathLabel As System.Windows.Forms.Label
    Friend WithEvents StpProfilesPathLabel As System.Windows.Forms.Label
    Friend WithEvents StpDataPathLabel As System.Windows.Forms.Label
    Friend WithEvents StpAppPathLabel As System.Windows.Forms.Label
    Friend WithEvents StpImagePathBox As System.Windows.Forms.TextBox
    Friend WithEvents StpProfilesPathBox As System.Windows.Forms.TextBox
    Friend WithEvents StpDataPathBox As System.Windows.Forms.TextBox
    Friend WithEvents GeneralGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ImageStorePathBox As System.Windows.Forms.TextBox
    Friend WithEvents ImageStorePathLabel As System.Windows.Forms.Label
    Friend WithEvents ReportPathBox As System.Windows.Forms.TextBox
    Friend WithEvents ReportPathLabel As System.Windows.Forms.Label
    Friend WithEvents DataPathBox As System.Windows.Forms.TextBox
    Friend WithEvents DataPathLabel As System.Windows.Forms.Label
    Friend WithEvents StpProgramPathLabel As System.Windows.Forms.Label
    Friend WithEvents StpProgramPathBox As System.Windows.Forms.TextBox
    Friend WithEvents StpAppNumBox As System.Windows.Forms.TextBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents ClassPrefixBox As System.Windows.Forms.TextBox
    Friend WithEvents ClassPrefixLabel As System.Windows.Forms.Label
    Friend WithEvents LevelPrefixBox As System.Windows.Forms.TextBox
    Friend WithEvents LevelPrefixLabel As System.Windows.Forms.Label
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents StudNoTypeLabel As System.Windows.Forms.Label
    Friend WithEvents StudNoTypeNRadio As System.Windows.Forms.RadioButton
    Friend WithEvents StudNoTypeIRadio As System.Windows.Forms.RadioButton
    Friend WithEvents StudNoTypeRRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ColorGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ColorPanel As System.Windows.Forms.Panel
    Friend WithEvents ColorSaveButton As System.Windows.Forms.Button
    Friend WithEvents ColorBottomButton As System.Windows.Forms.Button
    Friend WithEvents ColorBackgroundButton As System.Windows.Forms.Button
    Friend WithEvents ColorResetButton As System.Windows.Forms.Button
    Friend WithEvents ColorPanelButton As System.Windows.Forms.Button
    Friend WithEvents ColorTopButton As System.Windows.Forms.Button
    Friend WithEvents ColorSetLabel As System.Windows.Forms.Label
    Friend WithEvents ColumnSelectButton As System.Windows.Forms.Button
    Friend WithEvents ToolTipHelper As System.Windows.Forms.ToolTip
    Friend WithEvents AnsKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents AnsKeyPicture As System.Windows.Forms.PictureBox
    Friend WithEvents AnsKeyLabel As System.Windows.Forms.Label
    Friend WithEvents AnsKeyShowRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AnsKeyHideRadio As System.Windows.Forms.RadioButton
    Friend WithEvents InitialiseDbCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LowestQuartileBox As System.Windows.Forms.TextBox
    Friend WithEvents LowestQuartileLabel As System.Windows.Forms.Label
    Friend WithEvents HighestQuartileBox As System.Windows.Forms.TextBox
    Friend WithEvents HighestQuartileLabel As System.Windows.Forms.Label
    Friend WithEvents TrimNricCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ScanEditCheckBox As System.Windows.Forms.CheckBox
End Class
