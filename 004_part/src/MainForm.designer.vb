Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.stbMAIN = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel
        Me.tbrMAIN = New System.Windows.Forms.ToolBar
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me._components)
        Me.MAINMENU = New System.Windows.Forms.ContextMenu
        Me.mtmScan = New System.Windows.Forms.Timer(Me._components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.btnTVEXPNCOLP = New System.Windows.Forms.Button
        Me.CollapseButton = New System.Windows.Forms.Button
        Me.btnFILTER = New System.Windows.Forms.Button
        Me.MergeButton = New System.Windows.Forms.Button
        Me.SsImportButton = New System.Windows.Forms.Button
        Me.btnCOLORSAVE = New System.Windows.Forms.Button
        Me.btnCOLORRESET = New System.Windows.Forms.Button
        Me.btnDATAEXPORT = New System.Windows.Forms.Button
        Me.btnCOLSEL = New System.Windows.Forms.Button
        Me.btnPASTE = New System.Windows.Forms.Button
        Me.btnMARKALL = New System.Windows.Forms.Button
        Me.btnDELETE = New System.Windows.Forms.Button
        Me.btnSSEXPORT = New System.Windows.Forms.Button
        Me.btnPAGEVIEW = New System.Windows.Forms.Button
        Me.btnGRIDLINE = New System.Windows.Forms.Button
        Me.btnCOPY = New System.Windows.Forms.Button
        Me.HelpShowCheck = New System.Windows.Forms.CheckBox
        Me.ShowStudentNameCheck = New System.Windows.Forms.CheckBox
        Me.lblFILTER = New System.Windows.Forms.Label
        Me.lvwMAIN = New System.Windows.Forms.ListView
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me._components)
        Me.tvwMAIN = New System.Windows.Forms.TreeView
        Me.lvwSUBMAIN = New System.Windows.Forms.ListView
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.btnUG = New System.Windows.Forms.Button
        Me.btnABOUT = New System.Windows.Forms.Button
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.HelpPanel = New System.Windows.Forms.Panel
        Me.PreviewPicture = New System.Windows.Forms.PictureBox
        Me.CountLabel = New System.Windows.Forms.Label
        Me.ModeRadioOne = New System.Windows.Forms.RadioButton
        Me.ModeRadioTwo = New System.Windows.Forms.RadioButton
        Me.OptionsPanel = New System.Windows.Forms.Panel
        Me.LogoPicture = New System.Windows.Forms.PictureBox
        Me.ModeLabel = New System.Windows.Forms.Label
        Me.HideShowRadio = New System.Windows.Forms.RadioButton
        Me.HelpShowRadio = New System.Windows.Forms.RadioButton
        Me.pnlROWHEIGHT = New System.Windows.Forms.Panel
        Me.RoundPanel = New System.Windows.Forms.Panel
        Me.StatusPicture = New System.Windows.Forms.PictureBox
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.NumericRadio = New System.Windows.Forms.RadioButton
        Me.AlphaRadio = New System.Windows.Forms.RadioButton
        Me.RowHeightPicture = New System.Windows.Forms.PictureBox
        Me.radWIDE = New System.Windows.Forms.RadioButton
        Me.radNORMAL = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlANSKEY = New System.Windows.Forms.Panel
        Me.AnswerKeyPicture = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.radANSKEYHIDE = New System.Windows.Forms.RadioButton
        Me.radANSKEYSHOW = New System.Windows.Forms.RadioButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnCOLORBOTTOM = New System.Windows.Forms.Button
        Me.btnCOLORBG = New System.Windows.Forms.Button
        Me.btnCOLORPANEL = New System.Windows.Forms.Button
        Me.btnCOLORTOP = New System.Windows.Forms.Button
        Me.lblCOLORSET = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboYEAR = New System.Windows.Forms.ComboBox
        Me.pnlFILTER = New System.Windows.Forms.Panel
        Me.HeaderLabel = New System.Windows.Forms.Label
        Me.FooterLabel = New System.Windows.Forms.Label
        Me.ColumnComboBox = New System.Windows.Forms.ComboBox
        Me.RowComboBox = New System.Windows.Forms.ComboBox
        Me.CancelActionButton = New System.Windows.Forms.Button
        Me.OkButton = New System.Windows.Forms.Button
        Me.GridContextMenu = New System.Windows.Forms.ContextMenu
        Me.CopyMenuItem = New System.Windows.Forms.MenuItem
        Me.PasteMenuItem = New System.Windows.Forms.MenuItem
        Me.DeleteMenuItem = New System.Windows.Forms.MenuItem
        Me.CellMenuItem = New System.Windows.Forms.MenuItem
        Me.MarkAllMenuItem = New System.Windows.Forms.MenuItem
        Me.GridMenuItem = New System.Windows.Forms.MenuItem
        Me.DataExportMenuItem = New System.Windows.Forms.MenuItem
        Me.ShowImageMenuItem = New System.Windows.Forms.MenuItem
        Me.RowHeightLabel = New System.Windows.Forms.Label
        Me.ContextMenuAlt = New System.Windows.Forms.ContextMenu
        Me.HelpMenuItem = New System.Windows.Forms.MenuItem
        Me.NotesTextBox = New System.Windows.Forms.RichTextBox
        Me.StripContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FirstSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SecondSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExpandButton = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblDEPT = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.ModePanel = New System.Windows.Forms.Panel
        Me.RoundOneRadio = New System.Windows.Forms.RadioButton
        Me.RoundTwoRadio = New System.Windows.Forms.RadioButton
        Me.InfoLabel = New System.Windows.Forms.Label
        Me.AppEventLog = New System.Diagnostics.EventLog
        Me.lblDeptSTA = New System.Windows.Forms.Label
        Me.Panel_logoSTA = New System.Windows.Forms.Panel
        Me.CMS = New System.Windows.Forms.ContextMenuStrip(Me._components)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.HelpPanel.SuspendLayout()
        CType(Me.PreviewPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OptionsPanel.SuspendLayout()
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlROWHEIGHT.SuspendLayout()
        Me.RoundPanel.SuspendLayout()
        CType(Me.StatusPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeightPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlANSKEY.SuspendLayout()
        CType(Me.AnswerKeyPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.pnlFILTER.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ModePanel.SuspendLayout()
        CType(Me.AppEventLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'stbMAIN
        '
        Me.stbMAIN.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stbMAIN.Location = New System.Drawing.Point(0, 559)
        Me.stbMAIN.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.stbMAIN.Name = "stbMAIN"
        Me.stbMAIN.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3, Me.StatusBarPanel4, Me.StatusBarPanel5})
        Me.stbMAIN.ShowPanels = True
        Me.stbMAIN.Size = New System.Drawing.Size(1398, 25)
        Me.stbMAIN.TabIndex = 1
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Raised
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 330
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Raised
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Width = 651
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel3.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Raised
        Me.StatusBarPanel3.Name = "StatusBarPanel3"
        Me.StatusBarPanel3.Width = 210
        '
        'StatusBarPanel4
        '
        Me.StatusBarPanel4.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel4.Name = "StatusBarPanel4"
        '
        'StatusBarPanel5
        '
        Me.StatusBarPanel5.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel5.Name = "StatusBarPanel5"
        Me.StatusBarPanel5.Width = 90
        '
        'tbrMAIN
        '
        Me.tbrMAIN.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbrMAIN.AutoSize = False
        Me.tbrMAIN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbrMAIN.ButtonSize = New System.Drawing.Size(45, 25)
        Me.tbrMAIN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tbrMAIN.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrMAIN.DropDownArrows = True
        Me.tbrMAIN.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrMAIN.ImageList = Me.ImageList1
        Me.tbrMAIN.Location = New System.Drawing.Point(1, 61)
        Me.tbrMAIN.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbrMAIN.Name = "tbrMAIN"
        Me.tbrMAIN.ShowToolTips = True
        Me.tbrMAIN.Size = New System.Drawing.Size(1096, 36)
        Me.tbrMAIN.TabIndex = 2
        Me.tbrMAIN.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.tbrMAIN.Wrappable = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Export")
        Me.ImageList1.Images.SetKeyName(1, "Edit01.jpg")
        Me.ImageList1.Images.SetKeyName(2, "Document03.JPG")
        Me.ImageList1.Images.SetKeyName(3, "StudList02c.jpg")
        Me.ImageList1.Images.SetKeyName(4, "Database.png")
        Me.ImageList1.Images.SetKeyName(5, "AnswerKey.png")
        Me.ImageList1.Images.SetKeyName(6, "ClassMgtm.png")
        Me.ImageList1.Images.SetKeyName(7, "ScanForm.png")
        Me.ImageList1.Images.SetKeyName(8, "Report.png")
        Me.ImageList1.Images.SetKeyName(9, "Setting.png")
        Me.ImageList1.Images.SetKeyName(ScrollMargin, "StudentList.png")
        Me.ImageList1.Images.SetKeyName(ExitButtonImageIndex, "Exit.png")
        Me.ImageList1.Images.SetKeyName(viewItemAnalysisReportCode, "Session.png")
        '
        'mtmScan
        '
        Me.mtmScan.Enabled = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ShowAlways = True
        '
        'btnTVEXPNCOLP
        '
        Me.btnTVEXPNCOLP.BackColor = System.Drawing.Color.White
        Me.btnTVEXPNCOLP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnTVEXPNCOLP.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnTVEXPNCOLP.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.btnTVEXPNCOLP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTVEXPNCOLP.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTVEXPNCOLP.Location = New System.Drawing.Point(1285, 130)
        Me.btnTVEXPNCOLP.Name = "btnTVEXPNCOLP"
        Me.btnTVEXPNCOLP.Size = New System.Drawing.Size(ScrollMargin, 22)
        Me.btnTVEXPNCOLP.TabIndex = 5
        Me.btnTVEXPNCOLP.Tag = "5"
        Me.ToolTip1.SetToolTip(Me.btnTVEXPNCOLP, "Expand or Collapse  All Nodes")
        Me.btnTVEXPNCOLP.UseVisualStyleBackColor = False
        Me.btnTVEXPNCOLP.Visible = False
        '
        'CollapseButton
        '
        Me.CollapseButton.BackColor = System.Drawing.Color.White
        Me.CollapseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CollapseButton.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.CollapseButton.ForeColor = System.Drawing.Color.Black
        Me.CollapseButton.Image = CType(resources.GetObject("btnCollapse.Image"), System.Drawing.Image)
        Me.CollapseButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CollapseButton.Location = New System.Drawing.Point(108, 99)
        Me.CollapseButton.Name = "btnCollapse"
        Me.CollapseButton.Size = New System.Drawing.Size(90, 25)
        Me.CollapseButton.TabIndex = 105
        Me.CollapseButton.Text = "Collapse"
        Me.CollapseButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.CollapseButton, "Collapse All Nodes")
        Me.CollapseButton.UseVisualStyleBackColor = False
        '
        'btnFILTER
        '
        Me.btnFILTER.AllowDrop = True
        Me.btnFILTER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnFILTER.BackgroundImage = ImageResources.HandOBJCropped
        Me.btnFILTER.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFILTER.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnFILTER.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.btnFILTER.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFILTER.Font = New System.Drawing.Font("Arial", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFILTER.ForeColor = System.Drawing.Color.Black
        Me.btnFILTER.Location = New System.Drawing.Point(1266, 130)
        Me.btnFILTER.Name = "btnFILTER"
        Me.btnFILTER.Size = New System.Drawing.Size(ListRightInset, 22)
        Me.btnFILTER.TabIndex = 4
        Me.btnFILTER.Text = "f"
        Me.ToolTip1.SetToolTip(Me.btnFILTER, "Set Selection Filter ")
        Me.btnFILTER.UseVisualStyleBackColor = False
        Me.btnFILTER.Visible = False
        '
        'MergeButton
        '
        Me.MergeButton.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MergeButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MergeButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MergeButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.MergeButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.MergeButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.MergeButton.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.MergeButton.ForeColor = System.Drawing.Color.Black
        Me.MergeButton.Image = CType(resources.GetObject("btnMERGE.Image"), System.Drawing.Image)
        Me.MergeButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MergeButton.Location = New System.Drawing.Point(126, 3)
        Me.MergeButton.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MergeButton.Name = "btnMERGE"
        Me.MergeButton.Size = New System.Drawing.Size(74, 24)
        Me.MergeButton.TabIndex = 18
        Me.MergeButton.Text = "Merge"
        Me.MergeButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.MergeButton, "Merge Data To Virtual Class")
        Me.MergeButton.UseVisualStyleBackColor = False
        '
        'SsImportButton
        '
        Me.SsImportButton.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.SsImportButton.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SsImportButton.BackgroundImage = CType(resources.GetObject("btnSSIMPORT.BackgroundImage"), System.Drawing.Image)
        Me.SsImportButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.SsImportButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SsImportButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SsImportButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.SsImportButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SsImportButton.Location = New System.Drawing.Point(490, 4)
        Me.SsImportButton.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SsImportButton.Name = "btnSSIMPORT"
        Me.SsImportButton.Size = New System.Drawing.Size(19, 20)
        Me.SsImportButton.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.SsImportButton, "Import Session")
        Me.SsImportButton.UseVisualStyleBackColor = False
        Me.SsImportButton.Visible = False
        '
        'btnCOLORSAVE
        '
        Me.btnCOLORSAVE.BackColor = System.Drawing.Color.White
        Me.btnCOLORSAVE.BackgroundImage = CType(resources.GetObject("btnCOLORSAVE.BackgroundImage"), System.Drawing.Image)
        Me.btnCOLORSAVE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCOLORSAVE.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnCOLORSAVE.FlatAppearance.BorderSize = 2
        Me.btnCOLORSAVE.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.btnCOLORSAVE.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCOLORSAVE.Location = New System.Drawing.Point(130, 2)
        Me.btnCOLORSAVE.Name = "btnCOLORSAVE"
        Me.btnCOLORSAVE.Size = New System.Drawing.Size(19, 19)
        Me.btnCOLORSAVE.TabIndex = viewItemAnalysisReportCode
        Me.ToolTip1.SetToolTip(Me.btnCOLORSAVE, "Save Current Color As Default")
        Me.btnCOLORSAVE.UseVisualStyleBackColor = False
        '
        'btnCOLORRESET
        '
        Me.btnCOLORRESET.BackColor = System.Drawing.Color.White
        Me.btnCOLORRESET.BackgroundImage = CType(resources.GetObject("btnCOLORRESET.BackgroundImage"), System.Drawing.Image)
        Me.btnCOLORRESET.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCOLORRESET.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnCOLORRESET.FlatAppearance.BorderSize = 2
        Me.btnCOLORRESET.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.btnCOLORRESET.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCOLORRESET.Location = New System.Drawing.Point(153, 2)
        Me.btnCOLORRESET.Name = "btnCOLORRESET"
        Me.btnCOLORRESET.Size = New System.Drawing.Size(19, 19)
        Me.btnCOLORRESET.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.btnCOLORRESET, "Reset System Default Color Set")
        Me.btnCOLORRESET.UseVisualStyleBackColor = False
        '
        'btnDATAEXPORT
        '
        Me.btnDATAEXPORT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnDATAEXPORT.BackgroundImage = CType(resources.GetObject("btnDATAEXPORT.BackgroundImage"), System.Drawing.Image)
        Me.btnDATAEXPORT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDATAEXPORT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDATAEXPORT.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnDATAEXPORT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnDATAEXPORT.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDATAEXPORT.Location = New System.Drawing.Point(438, 4)
        Me.btnDATAEXPORT.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnDATAEXPORT.Name = "btnDATAEXPORT"
        Me.btnDATAEXPORT.Size = New System.Drawing.Size(20, 20)
        Me.btnDATAEXPORT.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.btnDATAEXPORT, "Export Formated Raw Data To File")
        Me.btnDATAEXPORT.UseVisualStyleBackColor = False
        Me.btnDATAEXPORT.Visible = False
        '
        'btnCOLSEL
        '
        Me.btnCOLSEL.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCOLSEL.BackgroundImage = CType(resources.GetObject("btnCOLSEL.BackgroundImage"), System.Drawing.Image)
        Me.btnCOLSEL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCOLSEL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCOLSEL.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCOLSEL.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnCOLSEL.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnCOLSEL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCOLSEL.Location = New System.Drawing.Point(281, 4)
        Me.btnCOLSEL.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCOLSEL.Name = "btnCOLSEL"
        Me.btnCOLSEL.Size = New System.Drawing.Size(20, 20)
        Me.btnCOLSEL.TabIndex = exportIndividualReportCode
        Me.ToolTip1.SetToolTip(Me.btnCOLSEL, "Toggle Column Display")
        Me.btnCOLSEL.UseVisualStyleBackColor = False
        Me.btnCOLSEL.Visible = False
        '
        'btnPASTE
        '
        Me.btnPASTE.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnPASTE.BackgroundImage = CType(resources.GetObject("btnPASTE.BackgroundImage"), System.Drawing.Image)
        Me.btnPASTE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPASTE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPASTE.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnPASTE.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnPASTE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPASTE.Location = New System.Drawing.Point(360, 4)
        Me.btnPASTE.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPASTE.Name = "btnPASTE"
        Me.btnPASTE.Size = New System.Drawing.Size(20, 20)
        Me.btnPASTE.TabIndex = exportRawDataCode
        Me.ToolTip1.SetToolTip(Me.btnPASTE, "Paste Record(s) From Windows Clipboard")
        Me.btnPASTE.UseVisualStyleBackColor = False
        Me.btnPASTE.Visible = False
        '
        'btnMARKALL
        '
        Me.btnMARKALL.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.btnMARKALL.BackColor = System.Drawing.Color.White
        Me.btnMARKALL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMARKALL.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMARKALL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMARKALL.Font = New System.Drawing.Font("Arial", 7.0!)
        Me.btnMARKALL.Image = ImageResources.CheckList
        Me.btnMARKALL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMARKALL.Location = New System.Drawing.Point(5, 3)
        Me.btnMARKALL.Name = "btnMARKALL"
        Me.btnMARKALL.Size = New System.Drawing.Size(119, 24)
        Me.btnMARKALL.TabIndex = 6
        Me.btnMARKALL.Text = "Mark All Records"
        Me.btnMARKALL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnMARKALL, "Mark All Records")
        Me.btnMARKALL.UseVisualStyleBackColor = False
        '
        'btnDELETE
        '
        Me.btnDELETE.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnDELETE.BackgroundImage = CType(resources.GetObject("btnDELETE.BackgroundImage"), System.Drawing.Image)
        Me.btnDELETE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDELETE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDELETE.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnDELETE.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnDELETE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDELETE.Location = New System.Drawing.Point(386, 4)
        Me.btnDELETE.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnDELETE.Name = "btnDELETE"
        Me.btnDELETE.Size = New System.Drawing.Size(20, 20)
        Me.btnDELETE.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.btnDELETE, "Delete Record (s)")
        Me.btnDELETE.UseVisualStyleBackColor = False
        Me.btnDELETE.Visible = False
        '
        'btnSSEXPORT
        '
        Me.btnSSEXPORT.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.btnSSEXPORT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnSSEXPORT.BackgroundImage = CType(resources.GetObject("btnSSEXPORT.BackgroundImage"), System.Drawing.Image)
        Me.btnSSEXPORT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSSEXPORT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSSEXPORT.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnSSEXPORT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnSSEXPORT.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSSEXPORT.Location = New System.Drawing.Point(464, 4)
        Me.btnSSEXPORT.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSSEXPORT.Name = "btnSSEXPORT"
        Me.btnSSEXPORT.Size = New System.Drawing.Size(20, 20)
        Me.btnSSEXPORT.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.btnSSEXPORT, "Export Session")
        Me.btnSSEXPORT.UseVisualStyleBackColor = False
        Me.btnSSEXPORT.Visible = False
        '
        'btnPAGEVIEW
        '
        Me.btnPAGEVIEW.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnPAGEVIEW.BackgroundImage = CType(resources.GetObject("btnPAGEVIEW.BackgroundImage"), System.Drawing.Image)
        Me.btnPAGEVIEW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPAGEVIEW.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPAGEVIEW.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnPAGEVIEW.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnPAGEVIEW.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPAGEVIEW.Location = New System.Drawing.Point(412, 4)
        Me.btnPAGEVIEW.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnPAGEVIEW.Name = "btnPAGEVIEW"
        Me.btnPAGEVIEW.Size = New System.Drawing.Size(20, 20)
        Me.btnPAGEVIEW.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.btnPAGEVIEW, "View Form Pages")
        Me.btnPAGEVIEW.UseVisualStyleBackColor = False
        Me.btnPAGEVIEW.Visible = False
        '
        'btnGRIDLINE
        '
        Me.btnGRIDLINE.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnGRIDLINE.BackgroundImage = CType(resources.GetObject("btnGRIDLINE.BackgroundImage"), System.Drawing.Image)
        Me.btnGRIDLINE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGRIDLINE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGRIDLINE.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnGRIDLINE.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnGRIDLINE.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnGRIDLINE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGRIDLINE.Location = New System.Drawing.Point(307, 4)
        Me.btnGRIDLINE.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnGRIDLINE.Name = "btnGRIDLINE"
        Me.btnGRIDLINE.Size = New System.Drawing.Size(20, 20)
        Me.btnGRIDLINE.TabIndex = ListRightInset
        Me.ToolTip1.SetToolTip(Me.btnGRIDLINE, "Toggle On/Off Gridlines")
        Me.btnGRIDLINE.UseVisualStyleBackColor = False
        Me.btnGRIDLINE.Visible = False
        '
        'btnCOPY
        '
        Me.btnCOPY.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCOPY.BackgroundImage = CType(resources.GetObject("btnCOPY.BackgroundImage"), System.Drawing.Image)
        Me.btnCOPY.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCOPY.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCOPY.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnCOPY.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnCOPY.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCOPY.Location = New System.Drawing.Point(333, 4)
        Me.btnCOPY.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCOPY.Name = "btnCOPY"
        Me.btnCOPY.Size = New System.Drawing.Size(20, 20)
        Me.btnCOPY.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.btnCOPY, "Copy Selected Record(s) To Windows Clipboard")
        Me.btnCOPY.UseVisualStyleBackColor = False
        Me.btnCOPY.Visible = False
        '
        'HelpShowCheck
        '
        Me.HelpShowCheck.BackColor = System.Drawing.Color.Transparent
        Me.HelpShowCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.HelpShowCheck.Location = New System.Drawing.Point(8, 2)
        Me.HelpShowCheck.Name = "chkHelpShow"
        Me.HelpShowCheck.Size = New System.Drawing.Size(119, 20)
        Me.HelpShowCheck.TabIndex = 79
        Me.HelpShowCheck.Text = "Show Help"
        Me.ToolTip1.SetToolTip(Me.HelpShowCheck, "Select the first level of Node to view help (Eg. Virtual)")
        Me.HelpShowCheck.UseVisualStyleBackColor = False
        '
        'ShowStudentNameCheck
        '
        Me.ShowStudentNameCheck.AutoSize = True
        Me.ShowStudentNameCheck.BackColor = System.Drawing.Color.Transparent
        Me.ShowStudentNameCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ShowStudentNameCheck.Location = New System.Drawing.Point(8, 1)
        Me.ShowStudentNameCheck.Name = "chkShowStudName"
        Me.ShowStudentNameCheck.Size = New System.Drawing.Size(149, 18)
        Me.ShowStudentNameCheck.TabIndex = 79
        Me.ShowStudentNameCheck.Text = "Show Student Name    "
        Me.ToolTip1.SetToolTip(Me.ShowStudentNameCheck, "Select the first level of Node to view help (Eg. Virtual)")
        Me.ShowStudentNameCheck.UseVisualStyleBackColor = False
        '
        'lblFILTER
        '
        Me.lblFILTER.BackColor = System.Drawing.Color.Snow
        Me.lblFILTER.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFILTER.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFILTER.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFILTER.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblFILTER.Location = New System.Drawing.Point(1112, 130)
        Me.lblFILTER.Name = "lblFILTER"
        Me.lblFILTER.Size = New System.Drawing.Size(153, 21)
        Me.lblFILTER.TabIndex = 75
        Me.lblFILTER.Text = "ALL | ALL"
        Me.lblFILTER.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFILTER.Visible = False
        '
        'lvwMAIN
        '
        Me.lvwMAIN.AutoArrange = False
        Me.lvwMAIN.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lvwMAIN.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lvwMAIN.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwMAIN.ForeColor = System.Drawing.Color.DimGray
        Me.lvwMAIN.FullRowSelect = True
        Me.lvwMAIN.GridLines = True
        Me.lvwMAIN.HideSelection = False
        Me.lvwMAIN.Location = New System.Drawing.Point(291, 129)
        Me.lvwMAIN.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lvwMAIN.Name = "lvwMAIN"
        Me.lvwMAIN.ShowItemToolTips = True
        Me.lvwMAIN.Size = New System.Drawing.Size(621, 257)
        Me.lvwMAIN.TabIndex = 1
        Me.lvwMAIN.TileSize = New System.Drawing.Size(253, 38)
        Me.lvwMAIN.UseCompatibleStateImageBehavior = False
        Me.lvwMAIN.View = System.Windows.Forms.View.Details
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "Level-Tree.png")
        Me.ImageList2.Images.SetKeyName(1, "Class-Tree.png")
        Me.ImageList2.Images.SetKeyName(2, "VirtualClass-Tree.png")
        Me.ImageList2.Images.SetKeyName(3, "TestTitle-Tree.png")
        Me.ImageList2.Images.SetKeyName(4, "Open-Tree.png")
        Me.ImageList2.Images.SetKeyName(5, "Collapse01.jpg")
        Me.ImageList2.Images.SetKeyName(6, "Expand01.jpg")
        Me.ImageList2.Images.SetKeyName(7, "Class-with-data_32x32 copy.png")
        Me.ImageList2.Images.SetKeyName(8, "Std-Class-32x32.png")
        Me.ImageList2.Images.SetKeyName(9, "Open-Tree.png")
        Me.ImageList2.Images.SetKeyName(ScrollMargin, "Std_1Page_Quick Guide.bmp")
        '
        'tvwMAIN
        '
        Me.tvwMAIN.BackColor = System.Drawing.Color.White
        Me.tvwMAIN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tvwMAIN.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvwMAIN.ForeColor = System.Drawing.Color.Black
        Me.tvwMAIN.FullRowSelect = True
        Me.tvwMAIN.HideSelection = False
        Me.tvwMAIN.ImageIndex = 0
        Me.tvwMAIN.ImageList = Me.ImageList2
        Me.tvwMAIN.Indent = 19
        Me.tvwMAIN.ItemHeight = exportRawDataCode
        Me.tvwMAIN.Location = New System.Drawing.Point(1, 129)
        Me.tvwMAIN.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tvwMAIN.Name = "tvwMAIN"
        Me.tvwMAIN.SelectedImageIndex = 0
        Me.tvwMAIN.ShowNodeToolTips = True
        Me.tvwMAIN.Size = New System.Drawing.Size(286, 278)
        Me.tvwMAIN.TabIndex = 0
        '
        'lvwSUBMAIN
        '
        Me.lvwSUBMAIN.BackColor = System.Drawing.Color.White
        Me.lvwSUBMAIN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwSUBMAIN.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwSUBMAIN.ForeColor = System.Drawing.Color.Black
        Me.lvwSUBMAIN.FullRowSelect = True
        Me.lvwSUBMAIN.GridLines = True
        Me.lvwSUBMAIN.HideSelection = False
        Me.lvwSUBMAIN.LargeImageList = Me.ImageList1
        Me.lvwSUBMAIN.Location = New System.Drawing.Point(291, 389)
        Me.lvwSUBMAIN.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lvwSUBMAIN.Name = "lvwSUBMAIN"
        Me.lvwSUBMAIN.Size = New System.Drawing.Size(621, 117)
        Me.lvwSUBMAIN.TabIndex = 55
        Me.lvwSUBMAIN.UseCompatibleStateImageBehavior = False
        Me.lvwSUBMAIN.View = System.Windows.Forms.View.Details
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.btnUG)
        Me.Panel6.Controls.Add(Me.btnABOUT)
        Me.Panel6.Location = New System.Drawing.Point(973, 67)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(121, 29)
        Me.Panel6.TabIndex = 30
        '
        'btnUG
        '
        Me.btnUG.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUG.ForeColor = System.Drawing.Color.Navy
        Me.btnUG.Location = New System.Drawing.Point(25, 4)
        Me.btnUG.Name = "btnUG"
        Me.btnUG.Size = New System.Drawing.Size(96, 24)
        Me.btnUG.TabIndex = 111
        Me.btnUG.Text = "User Guide"
        Me.btnUG.UseVisualStyleBackColor = True
        '
        'btnABOUT
        '
        Me.btnABOUT.BackColor = System.Drawing.Color.Snow
        Me.btnABOUT.BackgroundImage = CType(resources.GetObject("btnABOUT.BackgroundImage"), System.Drawing.Image)
        Me.btnABOUT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnABOUT.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnABOUT.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnABOUT.FlatAppearance.BorderSize = 0
        Me.btnABOUT.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnABOUT.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnABOUT.Location = New System.Drawing.Point(0, 5)
        Me.btnABOUT.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnABOUT.Name = "btnABOUT"
        Me.btnABOUT.Size = New System.Drawing.Size(22, 22)
        Me.btnABOUT.TabIndex = 31
        Me.btnABOUT.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        Me.Panel7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel7.Controls.Add(Me.HelpPanel)
        Me.Panel7.Controls.Add(Me.OptionsPanel)
        Me.Panel7.Controls.Add(Me.MergeButton)
        Me.Panel7.Controls.Add(Me.pnlROWHEIGHT)
        Me.Panel7.Controls.Add(Me.SsImportButton)
        Me.Panel7.Controls.Add(Me.pnlANSKEY)
        Me.Panel7.Controls.Add(Me.btnDATAEXPORT)
        Me.Panel7.Controls.Add(Me.btnCOLSEL)
        Me.Panel7.Controls.Add(Me.btnPASTE)
        Me.Panel7.Controls.Add(Me.btnMARKALL)
        Me.Panel7.Controls.Add(Me.btnDELETE)
        Me.Panel7.Controls.Add(Me.btnSSEXPORT)
        Me.Panel7.Controls.Add(Me.btnPAGEVIEW)
        Me.Panel7.Controls.Add(Me.btnGRIDLINE)
        Me.Panel7.Controls.Add(Me.btnCOPY)
        Me.Panel7.Controls.Add(Me.Panel3)
        Me.Panel7.Location = New System.Drawing.Point(287, 97)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1027, 27)
        Me.Panel7.TabIndex = 67
        '
        'HelpPanel
        '
        Me.HelpPanel.BackgroundImage = ImageResources.HandOBJCropped
        Me.HelpPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.HelpPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HelpPanel.Controls.Add(Me.ShowStudentNameCheck)
        Me.HelpPanel.Controls.Add(Me.PreviewPicture)
        Me.HelpPanel.Controls.Add(Me.CountLabel)
        Me.HelpPanel.Controls.Add(Me.ModeRadioOne)
        Me.HelpPanel.Controls.Add(Me.ModeRadioTwo)
        Me.HelpPanel.Location = New System.Drawing.Point(329, 3)
        Me.HelpPanel.Name = "PnlStudName"
        Me.HelpPanel.Size = New System.Drawing.Size(197, 24)
        Me.HelpPanel.TabIndex = 109
        '
        'PreviewPicture
        '
        Me.PreviewPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PreviewPicture.BackgroundImage = ImageResources.HandOBJ
        Me.PreviewPicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PreviewPicture.Location = New System.Drawing.Point(51, 0)
        Me.PreviewPicture.Name = "PictureBox2"
        Me.PreviewPicture.Size = New System.Drawing.Size(ExitButtonImageIndex, 21)
        Me.PreviewPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PreviewPicture.TabIndex = 78
        Me.PreviewPicture.TabStop = False
        Me.PreviewPicture.Visible = False
        '
        'CountLabel
        '
        Me.CountLabel.BackColor = System.Drawing.Color.Transparent
        Me.CountLabel.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CountLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CountLabel.Location = New System.Drawing.Point(5, -1)
        Me.CountLabel.Name = "Label7"
        Me.CountLabel.Size = New System.Drawing.Size(40, 20)
        Me.CountLabel.TabIndex = 57
        Me.CountLabel.Text = "Help :"
        Me.CountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CountLabel.Visible = False
        '
        'ModeRadioOne
        '
        Me.ModeRadioOne.BackColor = System.Drawing.Color.Transparent
        Me.ModeRadioOne.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModeRadioOne.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ModeRadioOne.Location = New System.Drawing.Point(203, 1)
        Me.ModeRadioOne.Name = "RadioButton1"
        Me.ModeRadioOne.Size = New System.Drawing.Size(49, 18)
        Me.ModeRadioOne.TabIndex = 29
        Me.ModeRadioOne.Text = "Hide"
        Me.ModeRadioOne.UseVisualStyleBackColor = False
        '
        'ModeRadioTwo
        '
        Me.ModeRadioTwo.BackColor = System.Drawing.Color.Transparent
        Me.ModeRadioTwo.Checked = True
        Me.ModeRadioTwo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModeRadioTwo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ModeRadioTwo.Location = New System.Drawing.Point(113, 1)
        Me.ModeRadioTwo.Name = "RadioButton2"
        Me.ModeRadioTwo.Size = New System.Drawing.Size(56, 18)
        Me.ModeRadioTwo.TabIndex = 28
        Me.ModeRadioTwo.TabStop = True
        Me.ModeRadioTwo.Text = "Show"
        Me.ModeRadioTwo.UseVisualStyleBackColor = False
        Me.ModeRadioTwo.Visible = False
        '
        'OptionsPanel
        '
        Me.OptionsPanel.BackgroundImage = ImageResources.HandOBJCropped
        Me.OptionsPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OptionsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OptionsPanel.Controls.Add(Me.HelpShowCheck)
        Me.OptionsPanel.Controls.Add(Me.LogoPicture)
        Me.OptionsPanel.Controls.Add(Me.ModeLabel)
        Me.OptionsPanel.Controls.Add(Me.HideShowRadio)
        Me.OptionsPanel.Controls.Add(Me.HelpShowRadio)
        Me.OptionsPanel.Location = New System.Drawing.Point(202, 3)
        Me.OptionsPanel.Name = "pnlHelp"
        Me.OptionsPanel.Size = New System.Drawing.Size(125, 24)
        Me.OptionsPanel.TabIndex = 28
        '
        'LogoPicture
        '
        Me.LogoPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LogoPicture.BackgroundImage = ImageResources.HandOBJ
        Me.LogoPicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.LogoPicture.Location = New System.Drawing.Point(51, 0)
        Me.LogoPicture.Name = "PictureBox1"
        Me.LogoPicture.Size = New System.Drawing.Size(ExitButtonImageIndex, 21)
        Me.LogoPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.LogoPicture.TabIndex = 78
        Me.LogoPicture.TabStop = False
        Me.LogoPicture.Visible = False
        '
        'ModeLabel
        '
        Me.ModeLabel.BackColor = System.Drawing.Color.Transparent
        Me.ModeLabel.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModeLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ModeLabel.Location = New System.Drawing.Point(5, -1)
        Me.ModeLabel.Name = "Label6"
        Me.ModeLabel.Size = New System.Drawing.Size(40, 20)
        Me.ModeLabel.TabIndex = 57
        Me.ModeLabel.Text = "Help :"
        Me.ModeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ModeLabel.Visible = False
        '
        'HideShowRadio
        '
        Me.HideShowRadio.BackColor = System.Drawing.Color.Transparent
        Me.HideShowRadio.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HideShowRadio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.HideShowRadio.Location = New System.Drawing.Point(150, 1)
        Me.HideShowRadio.Name = "rbtHelpHide"
        Me.HideShowRadio.Size = New System.Drawing.Size(49, 18)
        Me.HideShowRadio.TabIndex = 29
        Me.HideShowRadio.Text = "Hide"
        Me.HideShowRadio.UseVisualStyleBackColor = False
        '
        'HelpShowRadio
        '
        Me.HelpShowRadio.BackColor = System.Drawing.Color.Transparent
        Me.HelpShowRadio.Checked = True
        Me.HelpShowRadio.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpShowRadio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.HelpShowRadio.Location = New System.Drawing.Point(113, 1)
        Me.HelpShowRadio.Name = "rbtHelpShow"
        Me.HelpShowRadio.Size = New System.Drawing.Size(56, 18)
        Me.HelpShowRadio.TabIndex = 28
        Me.HelpShowRadio.TabStop = True
        Me.HelpShowRadio.Text = "Show"
        Me.HelpShowRadio.UseVisualStyleBackColor = False
        Me.HelpShowRadio.Visible = False
        '
        'pnlROWHEIGHT
        '
        Me.pnlROWHEIGHT.BackColor = System.Drawing.Color.Transparent
        Me.pnlROWHEIGHT.BackgroundImage = ImageResources.HandOBJCropped
        Me.pnlROWHEIGHT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlROWHEIGHT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlROWHEIGHT.Controls.Add(Me.RoundPanel)
        Me.pnlROWHEIGHT.Controls.Add(Me.RowHeightPicture)
        Me.pnlROWHEIGHT.Controls.Add(Me.radWIDE)
        Me.pnlROWHEIGHT.Controls.Add(Me.radNORMAL)
        Me.pnlROWHEIGHT.Controls.Add(Me.Label2)
        Me.pnlROWHEIGHT.Location = New System.Drawing.Point(530, 2)
        Me.pnlROWHEIGHT.Name = "pnlROWHEIGHT"
        Me.pnlROWHEIGHT.Size = New System.Drawing.Size(209, 24)
        Me.pnlROWHEIGHT.TabIndex = 24
        Me.pnlROWHEIGHT.Visible = False
        '
        'RoundPanel
        '
        Me.RoundPanel.BackColor = System.Drawing.Color.Transparent
        Me.RoundPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RoundPanel.Controls.Add(Me.StatusPicture)
        Me.RoundPanel.Controls.Add(Me.StatusLabel)
        Me.RoundPanel.Controls.Add(Me.NumericRadio)
        Me.RoundPanel.Controls.Add(Me.AlphaRadio)
        Me.RoundPanel.Location = New System.Drawing.Point(57, -1)
        Me.RoundPanel.Name = "pnlRSPTYPE"
        Me.RoundPanel.Size = New System.Drawing.Size(244, 23)
        Me.RoundPanel.TabIndex = 110
        Me.RoundPanel.Visible = False
        '
        'StatusPicture
        '
        Me.StatusPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.StatusPicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.StatusPicture.Location = New System.Drawing.Point(89, 0)
        Me.StatusPicture.Name = "picRSPTYPE"
        Me.StatusPicture.Size = New System.Drawing.Size(13, 21)
        Me.StatusPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.StatusPicture.TabIndex = 69
        Me.StatusPicture.TabStop = False
        Me.StatusPicture.Visible = False
        '
        'StatusLabel
        '
        Me.StatusLabel.BackColor = System.Drawing.Color.Transparent
        Me.StatusLabel.Font = New System.Drawing.Font("Century Gothic", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.StatusLabel.Location = New System.Drawing.Point(4, 2)
        Me.StatusLabel.Name = "lblRSPTYPE"
        Me.StatusLabel.Size = New System.Drawing.Size(97, 16)
        Me.StatusLabel.TabIndex = 57
        Me.StatusLabel.Text = "Response Type  :"
        '
        'NumericRadio
        '
        Me.NumericRadio.AutoSize = True
        Me.NumericRadio.BackColor = System.Drawing.Color.Transparent
        Me.NumericRadio.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.NumericRadio.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericRadio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.NumericRadio.Location = New System.Drawing.Point(167, 2)
        Me.NumericRadio.Name = "radNUMERIC"
        Me.NumericRadio.Size = New System.Drawing.Size(70, 18)
        Me.NumericRadio.TabIndex = 2
        Me.NumericRadio.TabStop = True
        Me.NumericRadio.Text = "Numeric"
        Me.NumericRadio.UseVisualStyleBackColor = False
        '
        'AlphaRadio
        '
        Me.AlphaRadio.AutoSize = True
        Me.AlphaRadio.BackColor = System.Drawing.Color.Transparent
        Me.AlphaRadio.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AlphaRadio.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlphaRadio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.AlphaRadio.Location = New System.Drawing.Point(106, 2)
        Me.AlphaRadio.Name = "radALPHA"
        Me.AlphaRadio.Size = New System.Drawing.Size(55, 18)
        Me.AlphaRadio.TabIndex = 0
        Me.AlphaRadio.TabStop = True
        Me.AlphaRadio.Text = "Alpha"
        Me.AlphaRadio.UseVisualStyleBackColor = False
        '
        'RowHeightPicture
        '
        Me.RowHeightPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RowHeightPicture.BackgroundImage = ImageResources.HandOBJ
        Me.RowHeightPicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RowHeightPicture.Location = New System.Drawing.Point(74, 1)
        Me.RowHeightPicture.Name = "picROWHEIGHT"
        Me.RowHeightPicture.Size = New System.Drawing.Size(ExitButtonImageIndex, 21)
        Me.RowHeightPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.RowHeightPicture.TabIndex = 77
        Me.RowHeightPicture.TabStop = False
        Me.RowHeightPicture.Visible = False
        '
        'radWIDE
        '
        Me.radWIDE.AutoSize = True
        Me.radWIDE.BackColor = System.Drawing.Color.Transparent
        Me.radWIDE.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radWIDE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.radWIDE.Location = New System.Drawing.Point(155, 3)
        Me.radWIDE.Name = "radWIDE"
        Me.radWIDE.Size = New System.Drawing.Size(52, 18)
        Me.radWIDE.TabIndex = 26
        Me.radWIDE.Text = "Wide"
        Me.radWIDE.UseVisualStyleBackColor = False
        '
        'radNORMAL
        '
        Me.radNORMAL.AutoSize = True
        Me.radNORMAL.BackColor = System.Drawing.Color.Transparent
        Me.radNORMAL.Checked = True
        Me.radNORMAL.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radNORMAL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.radNORMAL.Location = New System.Drawing.Point(91, 3)
        Me.radNORMAL.Name = "radNORMAL"
        Me.radNORMAL.Size = New System.Drawing.Size(64, 18)
        Me.radNORMAL.TabIndex = 25
        Me.radNORMAL.TabStop = True
        Me.radNORMAL.Text = "Normal"
        Me.radNORMAL.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(19, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 16)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "Row Height :"
        '
        'pnlANSKEY
        '
        Me.pnlANSKEY.BackgroundImage = ImageResources.HandOBJCropped
        Me.pnlANSKEY.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlANSKEY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlANSKEY.Controls.Add(Me.AnswerKeyPicture)
        Me.pnlANSKEY.Controls.Add(Me.Label1)
        Me.pnlANSKEY.Controls.Add(Me.radANSKEYHIDE)
        Me.pnlANSKEY.Controls.Add(Me.radANSKEYSHOW)
        Me.pnlANSKEY.Location = New System.Drawing.Point(733, 2)
        Me.pnlANSKEY.Name = "pnlANSKEY"
        Me.pnlANSKEY.Size = New System.Drawing.Size(202, 24)
        Me.pnlANSKEY.TabIndex = 27
        Me.pnlANSKEY.Visible = False
        '
        'AnswerKeyPicture
        '
        Me.AnswerKeyPicture.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.AnswerKeyPicture.BackgroundImage = ImageResources.HandOBJ
        Me.AnswerKeyPicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.AnswerKeyPicture.Location = New System.Drawing.Point(75, 0)
        Me.AnswerKeyPicture.Name = "picANSKEY"
        Me.AnswerKeyPicture.Size = New System.Drawing.Size(ExitButtonImageIndex, 21)
        Me.AnswerKeyPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.AnswerKeyPicture.TabIndex = 78
        Me.AnswerKeyPicture.TabStop = False
        Me.AnswerKeyPicture.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(5, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 57
        Me.Label1.Text = "Answer Key :"
        '
        'radANSKEYHIDE
        '
        Me.radANSKEYHIDE.BackColor = System.Drawing.Color.Transparent
        Me.radANSKEYHIDE.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radANSKEYHIDE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.radANSKEYHIDE.Location = New System.Drawing.Point(148, 3)
        Me.radANSKEYHIDE.Name = "radANSKEYHIDE"
        Me.radANSKEYHIDE.Size = New System.Drawing.Size(49, 18)
        Me.radANSKEYHIDE.TabIndex = 29
        Me.radANSKEYHIDE.Text = "Hide"
        Me.radANSKEYHIDE.UseVisualStyleBackColor = False
        '
        'radANSKEYSHOW
        '
        Me.radANSKEYSHOW.BackColor = System.Drawing.Color.Transparent
        Me.radANSKEYSHOW.Checked = True
        Me.radANSKEYSHOW.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radANSKEYSHOW.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.radANSKEYSHOW.Location = New System.Drawing.Point(91, 3)
        Me.radANSKEYSHOW.Name = "radANSKEYSHOW"
        Me.radANSKEYSHOW.Size = New System.Drawing.Size(56, 18)
        Me.radANSKEYSHOW.TabIndex = 28
        Me.radANSKEYSHOW.TabStop = True
        Me.radANSKEYSHOW.Text = "Show"
        Me.radANSKEYSHOW.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BackgroundImage = ImageResources.HandOBJCropped
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.btnCOLORSAVE)
        Me.Panel3.Controls.Add(Me.btnCOLORBOTTOM)
        Me.Panel3.Controls.Add(Me.btnCOLORBG)
        Me.Panel3.Controls.Add(Me.btnCOLORRESET)
        Me.Panel3.Controls.Add(Me.btnCOLORPANEL)
        Me.Panel3.Controls.Add(Me.btnCOLORTOP)
        Me.Panel3.Controls.Add(Me.lblCOLORSET)
        Me.Panel3.Location = New System.Drawing.Point(333, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(191, 24)
        Me.Panel3.TabIndex = 7
        Me.Panel3.Visible = False
        '
        'btnCOLORBOTTOM
        '
        Me.btnCOLORBOTTOM.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCOLORBOTTOM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCOLORBOTTOM.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCOLORBOTTOM.Location = New System.Drawing.Point(95, ListRightInset)
        Me.btnCOLORBOTTOM.Name = "btnCOLORBOTTOM"
        Me.btnCOLORBOTTOM.Size = New System.Drawing.Size(30, 5)
        Me.btnCOLORBOTTOM.TabIndex = ExitButtonImageIndex
        Me.btnCOLORBOTTOM.UseVisualStyleBackColor = False
        '
        'btnCOLORBG
        '
        Me.btnCOLORBG.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCOLORBG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCOLORBG.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCOLORBG.Location = New System.Drawing.Point(74, 2)
        Me.btnCOLORBG.Name = "btnCOLORBG"
        Me.btnCOLORBG.Size = New System.Drawing.Size(51, 5)
        Me.btnCOLORBG.TabIndex = 8
        Me.btnCOLORBG.UseVisualStyleBackColor = False
        '
        'btnCOLORPANEL
        '
        Me.btnCOLORPANEL.BackColor = System.Drawing.Color.White
        Me.btnCOLORPANEL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCOLORPANEL.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCOLORPANEL.Location = New System.Drawing.Point(74, 9)
        Me.btnCOLORPANEL.Name = "btnCOLORPANEL"
        Me.btnCOLORPANEL.Size = New System.Drawing.Size(18, ExitButtonImageIndex)
        Me.btnCOLORPANEL.TabIndex = 9
        Me.btnCOLORPANEL.UseVisualStyleBackColor = False
        '
        'btnCOLORTOP
        '
        Me.btnCOLORTOP.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnCOLORTOP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCOLORTOP.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCOLORTOP.Location = New System.Drawing.Point(95, 9)
        Me.btnCOLORTOP.Name = "btnCOLORTOP"
        Me.btnCOLORTOP.Size = New System.Drawing.Size(30, 5)
        Me.btnCOLORTOP.TabIndex = ScrollMargin
        Me.btnCOLORTOP.UseVisualStyleBackColor = False
        '
        'lblCOLORSET
        '
        Me.lblCOLORSET.BackColor = System.Drawing.Color.Transparent
        Me.lblCOLORSET.Font = New System.Drawing.Font("Century Gothic", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCOLORSET.ForeColor = System.Drawing.Color.Teal
        Me.lblCOLORSET.Location = New System.Drawing.Point(9, 3)
        Me.lblCOLORSET.Name = "lblCOLORSET"
        Me.lblCOLORSET.Size = New System.Drawing.Size(56, 16)
        Me.lblCOLORSET.TabIndex = 56
        Me.lblCOLORSET.Text = "Color Set"
        Me.lblCOLORSET.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Trebuchet MS", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(2, 101)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 19)
        Me.Label5.TabIndex = 70
        Me.Label5.Text = "Year :"
        '
        'cboYEAR
        '
        Me.cboYEAR.BackColor = System.Drawing.Color.Ivory
        Me.cboYEAR.DropDownHeight = 400
        Me.cboYEAR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYEAR.DropDownWidth = 54
        Me.cboYEAR.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboYEAR.FormattingEnabled = True
        Me.cboYEAR.IntegralHeight = False
        Me.cboYEAR.ItemHeight = 16
        Me.cboYEAR.Location = New System.Drawing.Point(48, 99)
        Me.cboYEAR.Name = "cboYEAR"
        Me.cboYEAR.Size = New System.Drawing.Size(59, 24)
        Me.cboYEAR.TabIndex = 3
        '
        'pnlFILTER
        '
        Me.pnlFILTER.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlFILTER.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlFILTER.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFILTER.Controls.Add(Me.HeaderLabel)
        Me.pnlFILTER.Controls.Add(Me.FooterLabel)
        Me.pnlFILTER.Controls.Add(Me.ColumnComboBox)
        Me.pnlFILTER.Controls.Add(Me.RowComboBox)
        Me.pnlFILTER.Controls.Add(Me.CancelActionButton)
        Me.pnlFILTER.Controls.Add(Me.OkButton)
        Me.pnlFILTER.ForeColor = System.Drawing.Color.Gray
        Me.pnlFILTER.Location = New System.Drawing.Point(1112, 169)
        Me.pnlFILTER.Name = "pnlFILTER"
        Me.pnlFILTER.Size = New System.Drawing.Size(444, 58)
        Me.pnlFILTER.TabIndex = 32
        Me.pnlFILTER.Visible = False
        '
        'HeaderLabel
        '
        Me.HeaderLabel.BackColor = System.Drawing.Color.Transparent
        Me.HeaderLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderLabel.ForeColor = System.Drawing.Color.DimGray
        Me.HeaderLabel.Location = New System.Drawing.Point(175, 6)
        Me.HeaderLabel.Name = "Label3"
        Me.HeaderLabel.Size = New System.Drawing.Size(67, 16)
        Me.HeaderLabel.TabIndex = 65
        Me.HeaderLabel.Text = "Test :-"
        '
        'FooterLabel
        '
        Me.FooterLabel.BackColor = System.Drawing.Color.Transparent
        Me.FooterLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FooterLabel.ForeColor = System.Drawing.Color.DimGray
        Me.FooterLabel.Location = New System.Drawing.Point(ExitButtonImageIndex, 5)
        Me.FooterLabel.Name = "Label4"
        Me.FooterLabel.Size = New System.Drawing.Size(80, 16)
        Me.FooterLabel.TabIndex = 64
        Me.FooterLabel.Text = "Subject :-"
        '
        'ColumnComboBox
        '
        Me.ColumnComboBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ColumnComboBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ColumnComboBox.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColumnComboBox.ForeColor = System.Drawing.Color.Black
        Me.ColumnComboBox.FormattingEnabled = True
        Me.ColumnComboBox.Location = New System.Drawing.Point(176, 26)
        Me.ColumnComboBox.Name = "cboTEST"
        Me.ColumnComboBox.Size = New System.Drawing.Size(98, 22)
        Me.ColumnComboBox.TabIndex = 34
        '
        'RowComboBox
        '
        Me.RowComboBox.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RowComboBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RowComboBox.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RowComboBox.ForeColor = System.Drawing.Color.Black
        Me.RowComboBox.FormattingEnabled = True
        Me.RowComboBox.Location = New System.Drawing.Point(9, 26)
        Me.RowComboBox.Name = "cboSUBJECT"
        Me.RowComboBox.Size = New System.Drawing.Size(162, 22)
        Me.RowComboBox.TabIndex = 33
        '
        'CancelActionButton
        '
        Me.CancelActionButton.BackColor = System.Drawing.Color.Red
        Me.CancelActionButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CancelActionButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelActionButton.ForeColor = System.Drawing.Color.Black
        Me.CancelActionButton.Image = CType(resources.GetObject("btnCANCEL.Image"), System.Drawing.Image)
        Me.CancelActionButton.Location = New System.Drawing.Point(365, 23)
        Me.CancelActionButton.Name = "btnCANCEL"
        Me.CancelActionButton.Size = New System.Drawing.Size(67, 25)
        Me.CancelActionButton.TabIndex = 36
        Me.CancelActionButton.Text = "Cancel"
        Me.CancelActionButton.UseVisualStyleBackColor = False
        '
        'OkButton
        '
        Me.OkButton.BackColor = System.Drawing.Color.Red
        Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OkButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.Color.Black
        Me.OkButton.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.OkButton.Location = New System.Drawing.Point(288, 23)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(67, 25)
        Me.OkButton.TabIndex = 35
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'GridContextMenu
        '
        Me.GridContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.CopyMenuItem, Me.PasteMenuItem, Me.DeleteMenuItem, Me.CellMenuItem, Me.MarkAllMenuItem, Me.GridMenuItem, Me.DataExportMenuItem, Me.ShowImageMenuItem})
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Index = 0
        Me.CopyMenuItem.Text = "Copy ..."
        '
        'PasteMenuItem
        '
        Me.PasteMenuItem.Index = 1
        Me.PasteMenuItem.Text = "Paste ..."
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Index = 2
        Me.DeleteMenuItem.Text = "Delete Record (s) ..."
        '
        'CellMenuItem
        '
        Me.CellMenuItem.Index = 3
        Me.CellMenuItem.Text = "-"
        '
        'MarkAllMenuItem
        '
        Me.MarkAllMenuItem.Index = 4
        Me.MarkAllMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.MarkAllMenuItem.Text = "Select All"
        '
        'GridMenuItem
        '
        Me.GridMenuItem.Index = 5
        Me.GridMenuItem.Text = "-"
        '
        'DataExportMenuItem
        '
        Me.DataExportMenuItem.Index = 6
        Me.DataExportMenuItem.Text = "Export Data"
        '
        'ShowImageMenuItem
        '
        Me.ShowImageMenuItem.Index = 7
        Me.ShowImageMenuItem.Text = "Show Form Image"
        '
        'RowHeightLabel
        '
        Me.RowHeightLabel.BackColor = System.Drawing.Color.White
        Me.RowHeightLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RowHeightLabel.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RowHeightLabel.ForeColor = System.Drawing.Color.Gray
        Me.RowHeightLabel.Location = New System.Drawing.Point(3, 408)
        Me.RowHeightLabel.Name = "lblGUIDE"
        Me.RowHeightLabel.Size = New System.Drawing.Size(282, 109)
        Me.RowHeightLabel.TabIndex = 77
        '
        'ContextMenuAlt
        '
        Me.ContextMenuAlt.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.HelpMenuItem})
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Index = 0
        Me.HelpMenuItem.Text = "Help"
        '
        'NotesTextBox
        '
        Me.NotesTextBox.BackColor = System.Drawing.Color.White
        Me.NotesTextBox.Location = New System.Drawing.Point(940, 283)
        Me.NotesTextBox.MaxLength = 0
        Me.NotesTextBox.Name = "rtbHelp"
        Me.NotesTextBox.Size = New System.Drawing.Size(218, 140)
        Me.NotesTextBox.TabIndex = 108
        Me.NotesTextBox.Text = ""
        '
        'StripContextMenu
        '
        Me.StripContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StripContextMenu.Name = "ContextMenuStrip1"
        Me.StripContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.Name = "ClassManagementToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(287, 24)
        Me.FileToolStripMenuItem.Text = "Class Management"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "ImportStudentListToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(287, 24)
        Me.EditToolStripMenuItem.Text = "Import Student List"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.Name = "AnswerKeyToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(287, 24)
        Me.ViewToolStripMenuItem.Text = "Answer Key"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.Name = "FormScanToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(287, 24)
        Me.ToolsToolStripMenuItem.Text = "Form Scan"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "GenerateReportToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(287, 24)
        Me.OptionsToolStripMenuItem.Text = "Generate Report"
        '
        'FirstSeparator
        '
        Me.FirstSeparator.Name = "ToolStripSeparator1"
        Me.FirstSeparator.Size = New System.Drawing.Size(284, 6)
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.Name = "InitialiseDatabaseToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(287, 24)
        Me.ExportToolStripMenuItem.Text = "Initialise Database"
        '
        'SecondSeparator
        '
        Me.SecondSeparator.Name = "ToolStripSeparator4"
        Me.SecondSeparator.Size = New System.Drawing.Size(284, 6)
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "ProgramSettingToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(287, 24)
        Me.PrintToolStripMenuItem.Text = "Program Setting"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "ClassListConversionSettingToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(287, 24)
        Me.HelpToolStripMenuItem.Text = "Class List Conversion Setting"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "ScannerConfigurationToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(287, 24)
        Me.AboutToolStripMenuItem.Text = "Scanner Configuration"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "RunScannerDiagnoseToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(287, 24)
        Me.ExitToolStripMenuItem.Text = "Run Scanner Diagnose"
        '
        'ExpandButton
        '
        Me.ExpandButton.BackColor = System.Drawing.Color.White
        Me.ExpandButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ExpandButton.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.ExpandButton.ForeColor = System.Drawing.Color.Black
        Me.ExpandButton.Image = CType(resources.GetObject("btnExpand.Image"), System.Drawing.Image)
        Me.ExpandButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ExpandButton.Location = New System.Drawing.Point(199, 99)
        Me.ExpandButton.Name = "btnExpand"
        Me.ExpandButton.Size = New System.Drawing.Size(88, 25)
        Me.ExpandButton.TabIndex = 106
        Me.ExpandButton.Text = "Expand"
        Me.ExpandButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ExpandButton.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.lblDEPT)
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Location = New System.Drawing.Point(1, 3)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1103, 59)
        Me.Panel2.TabIndex = 45
        '
        'lblDEPT
        '
        Me.lblDEPT.BackColor = System.Drawing.Color.Transparent
        Me.lblDEPT.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDEPT.ForeColor = System.Drawing.Color.White
        Me.lblDEPT.Location = New System.Drawing.Point(834, 25)
        Me.lblDEPT.Name = "lblDEPT"
        Me.lblDEPT.Size = New System.Drawing.Size(112, 23)
        Me.lblDEPT.TabIndex = 43
        Me.lblDEPT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Verdana", 23.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(5, 6)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(824, 45)
        Me.lblTitle.TabIndex = 42
        Me.lblTitle.Text = "Winscore 8 Pro"
        '
        'ModePanel
        '
        Me.ModePanel.Controls.Add(Me.RoundOneRadio)
        Me.ModePanel.Controls.Add(Me.RoundTwoRadio)
        Me.ModePanel.Location = New System.Drawing.Point(1142, 97)
        Me.ModePanel.Name = "pnlRound"
        Me.ModePanel.Size = New System.Drawing.Size(243, 27)
        Me.ModePanel.TabIndex = 109
        '
        'RoundOneRadio
        '
        Me.RoundOneRadio.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RoundOneRadio.ForeColor = System.Drawing.Color.Olive
        Me.RoundOneRadio.Location = New System.Drawing.Point(21, 4)
        Me.RoundOneRadio.Name = "optRound1"
        Me.RoundOneRadio.Size = New System.Drawing.Size(96, 20)
        Me.RoundOneRadio.TabIndex = 6
        Me.RoundOneRadio.TabStop = True
        Me.RoundOneRadio.Text = "Round 1  "
        Me.RoundOneRadio.UseVisualStyleBackColor = True
        '
        'RoundTwoRadio
        '
        Me.RoundTwoRadio.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RoundTwoRadio.ForeColor = System.Drawing.Color.Olive
        Me.RoundTwoRadio.Location = New System.Drawing.Point(123, 4)
        Me.RoundTwoRadio.Name = "optRound2"
        Me.RoundTwoRadio.Size = New System.Drawing.Size(111, 20)
        Me.RoundTwoRadio.TabIndex = 7
        Me.RoundTwoRadio.TabStop = True
        Me.RoundTwoRadio.Text = "Round 2  "
        Me.RoundTwoRadio.UseVisualStyleBackColor = True
        '
        'InfoLabel
        '
        Me.InfoLabel.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel.ForeColor = System.Drawing.Color.SlateGray
        Me.InfoLabel.Location = New System.Drawing.Point(485, 207)
        Me.InfoLabel.Name = "lblTitleSTA"
        Me.InfoLabel.Size = New System.Drawing.Size(430, 51)
        Me.InfoLabel.TabIndex = 44
        Me.InfoLabel.Text = "       OMR Form Scanning Application" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Employee Examination Scanning Module"
        Me.InfoLabel.Visible = False
        '
        'AppEventLog
        '
        Me.AppEventLog.SynchronizingObject = Me
        '
        'lblDeptSTA
        '
        Me.lblDeptSTA.AutoSize = True
        Me.lblDeptSTA.Font = New System.Drawing.Font("Arial", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeptSTA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDeptSTA.Location = New System.Drawing.Point(713, 189)
        Me.lblDeptSTA.Name = "lblDeptSTA"
        Me.lblDeptSTA.Size = New System.Drawing.Size(191, 18)
        Me.lblDeptSTA.TabIndex = 47
        Me.lblDeptSTA.Text = "Technical Training Centre"
        Me.lblDeptSTA.Visible = False
        '
        'Panel_logoSTA
        '
        Me.Panel_logoSTA.BackgroundImage = CType(resources.GetObject("Panel_logoSTA.BackgroundImage"), System.Drawing.Image)
        Me.Panel_logoSTA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_logoSTA.Location = New System.Drawing.Point(578, 207)
        Me.Panel_logoSTA.Name = "Panel_logoSTA"
        Me.Panel_logoSTA.Size = New System.Drawing.Size(218, 61)
        Me.Panel_logoSTA.TabIndex = 110
        Me.Panel_logoSTA.Visible = False
        '
        'CMS
        '
        Me.CMS.Name = "CMS"
        Me.CMS.Size = New System.Drawing.Size(61, 4)
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(1398, 584)
        Me.Controls.Add(Me.lblDeptSTA)
        Me.Controls.Add(Me.Panel_logoSTA)
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.ModePanel)
        Me.Controls.Add(Me.lvwMAIN)
        Me.Controls.Add(Me.NotesTextBox)
        Me.Controls.Add(Me.pnlFILTER)
        Me.Controls.Add(Me.ExpandButton)
        Me.Controls.Add(Me.CollapseButton)
        Me.Controls.Add(Me.RowHeightLabel)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.tbrMAIN)
        Me.Controls.Add(Me.lblFILTER)
        Me.Controls.Add(Me.btnFILTER)
        Me.Controls.Add(Me.btnTVEXPNCOLP)
        Me.Controls.Add(Me.cboYEAR)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.tvwMAIN)
        Me.Controls.Add(Me.stbMAIN)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lvwSUBMAIN)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " "
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.HelpPanel.ResumeLayout(False)
        Me.HelpPanel.PerformLayout()
        CType(Me.PreviewPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OptionsPanel.ResumeLayout(False)
        CType(Me.LogoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlROWHEIGHT.ResumeLayout(False)
        Me.pnlROWHEIGHT.PerformLayout()
        Me.RoundPanel.ResumeLayout(False)
        Me.RoundPanel.PerformLayout()
        CType(Me.StatusPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeightPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlANSKEY.ResumeLayout(False)
        CType(Me.AnswerKeyPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.pnlFILTER.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ModePanel.ResumeLayout(False)
        CType(Me.AppEventLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
