<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TgParamForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SaveChangesButton = New System.Windows.Forms.Button()
        Me.SubClassTextBox = New System.Windows.Forms.TextBox()
        Me.NricTextBox = New System.Windows.Forms.TextBox()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.NumTextBox = New System.Windows.Forms.TextBox()
        Me.SubClassLabel = New System.Windows.Forms.Label()
        Me.NricLabel = New System.Windows.Forms.Label()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.NumLabel = New System.Windows.Forms.Label()
        Me.SubClassCaption = New System.Windows.Forms.Label()
        Me.NricCaption = New System.Windows.Forms.Label()
        Me.NameCaption = New System.Windows.Forms.Label()
        Me.NumCaption = New System.Windows.Forms.Label()
        Me.RowIndexF2TextBox = New System.Windows.Forms.TextBox()
        Me.RowIndexF2Label = New System.Windows.Forms.Label()
        Me.RowIndexF2Caption = New System.Windows.Forms.Label()
        Me.NumF2TextBox = New System.Windows.Forms.TextBox()
        Me.NumF2Label = New System.Windows.Forms.Label()
        Me.NumF2Caption = New System.Windows.Forms.Label()
        Me.FileFormat2Header = New System.Windows.Forms.Label()
        Me.FileFormat1Header = New System.Windows.Forms.Label()
        Me.MainClassF2TextBox = New System.Windows.Forms.TextBox()
        Me.MainClassF2Label = New System.Windows.Forms.Label()
        Me.MainClassF2Caption = New System.Windows.Forms.Label()
        Me.NameF2TextBox = New System.Windows.Forms.TextBox()
        Me.NameF2Label = New System.Windows.Forms.Label()
        Me.NameF2Caption = New System.Windows.Forms.Label()
        Me.RowIndexTextBox = New System.Windows.Forms.TextBox()
        Me.RowIndexLabel = New System.Windows.Forms.Label()
        Me.RowIndexCaption = New System.Windows.Forms.Label()
        Me.SubClassF2TextBox = New System.Windows.Forms.TextBox()
        Me.NricF2TextBox = New System.Windows.Forms.TextBox()
        Me.SubClassF2Label = New System.Windows.Forms.Label()
        Me.NricF2Label = New System.Windows.Forms.Label()
        Me.SubClassF2Caption = New System.Windows.Forms.Label()
        Me.NricF2Caption = New System.Windows.Forms.Label()
        Me.SaveInIniButton = New System.Windows.Forms.Button()
        Me.MainClassCaption = New System.Windows.Forms.Label()
        Me.MainClassLabel = New System.Windows.Forms.Label()
        Me.MainClassTextBox = New System.Windows.Forms.TextBox()
        Me.CopyFromIniButton = New System.Windows.Forms.Button()
        Me.RowIndexTgNameF2TextBox = New System.Windows.Forms.TextBox()
        Me.RowIndexTgNameF2Label = New System.Windows.Forms.Label()
        Me.RowIndexTgNameF2Caption = New System.Windows.Forms.Label()
        Me.RowIndexTgNameTextBox = New System.Windows.Forms.TextBox()
        Me.RowIndexTgNameLabel = New System.Windows.Forms.Label()
        Me.RowIndexTgNameCaption = New System.Windows.Forms.Label()
        Me.PdfStatusLabel = New System.Windows.Forms.Label()
        Me.PdfOptionLabel = New System.Windows.Forms.Label()
        Me.PdfOptionTextBox = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'SaveChangesButton
        '
        Me.SaveChangesButton.BackColor = System.Drawing.Color.MediumAquamarine
        Me.SaveChangesButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SaveChangesButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SaveChangesButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveChangesButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveChangesButton.Location = New System.Drawing.Point(-1, 519)
        Me.SaveChangesButton.Margin = New System.Windows.Forms.Padding(2)
        Me.SaveChangesButton.Name = "btn_savechanges"
        Me.SaveChangesButton.Size = New System.Drawing.Size(115, 24)
        Me.SaveChangesButton.TabIndex = 34
        Me.SaveChangesButton.Text = "Save Changes"
        Me.SaveChangesButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SaveChangesButton.UseVisualStyleBackColor = False
        '
        'SubClassTextBox
        '
        Me.SubClassTextBox.Location = New System.Drawing.Point(216, 182)
        Me.SubClassTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.SubClassTextBox.Name = "txt_SubClass"
        Me.SubClassTextBox.Size = New System.Drawing.Size(141, 20)
        Me.SubClassTextBox.TabIndex = 32
        '
        'NricTextBox
        '
        Me.NricTextBox.Location = New System.Drawing.Point(216, 157)
        Me.NricTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.NricTextBox.Name = "txt_NRIC"
        Me.NricTextBox.Size = New System.Drawing.Size(141, 20)
        Me.NricTextBox.TabIndex = 31
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(216, 109)
        Me.NameTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTextBox.Name = "txt_Name"
        Me.NameTextBox.Size = New System.Drawing.Size(141, 20)
        Me.NameTextBox.TabIndex = 30
        '
        'NumTextBox
        '
        Me.NumTextBox.Location = New System.Drawing.Point(216, 86)
        Me.NumTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.NumTextBox.Name = "txt_No"
        Me.NumTextBox.Size = New System.Drawing.Size(141, 20)
        Me.NumTextBox.TabIndex = 29
        '
        'SubClassLabel
        '
        Me.SubClassLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SubClassLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SubClassLabel.Location = New System.Drawing.Point(104, 182)
        Me.SubClassLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SubClassLabel.Name = "Lbl_SubClass"
        Me.SubClassLabel.Size = New System.Drawing.Size(108, 19)
        Me.SubClassLabel.TabIndex = 27
        '
        'NricLabel
        '
        Me.NricLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NricLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NricLabel.Location = New System.Drawing.Point(104, 157)
        Me.NricLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.NricLabel.Name = "Lbl_NRIC"
        Me.NricLabel.Size = New System.Drawing.Size(108, 19)
        Me.NricLabel.TabIndex = 26
        '
        'NameLabel
        '
        Me.NameLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NameLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NameLabel.Location = New System.Drawing.Point(104, 109)
        Me.NameLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.NameLabel.Name = "Lbl_Name"
        Me.NameLabel.Size = New System.Drawing.Size(108, 19)
        Me.NameLabel.TabIndex = 25
        '
        'NumLabel
        '
        Me.NumLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NumLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NumLabel.Location = New System.Drawing.Point(104, 86)
        Me.NumLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.NumLabel.Name = "lbl_No"
        Me.NumLabel.Size = New System.Drawing.Size(108, 19)
        Me.NumLabel.TabIndex = 24
        '
        'SubClassCaption
        '
        Me.SubClassCaption.AutoSize = True
        Me.SubClassCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.SubClassCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SubClassCaption.Location = New System.Drawing.Point(8, 182)
        Me.SubClassCaption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SubClassCaption.Name = "Label15"
        Me.SubClassCaption.Size = New System.Drawing.Size(79, 15)
        Me.SubClassCaption.TabIndex = 22
        Me.SubClassCaption.Text = "Sub Class     "
        '
        'NricCaption
        '
        Me.NricCaption.AutoSize = True
        Me.NricCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.NricCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NricCaption.Location = New System.Drawing.Point(8, 157)
        Me.NricCaption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.NricCaption.Name = "Label14"
        Me.NricCaption.Size = New System.Drawing.Size(87, 15)
        Me.NricCaption.TabIndex = 21
        Me.NricCaption.Text = "NRIC/ID             "
        '
        'NameCaption
        '
        Me.NameCaption.AutoSize = True
        Me.NameCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.NameCaption.ForeColor = System.Drawing.Color.DarkRed
        Me.NameCaption.Location = New System.Drawing.Point(8, 109)
        Me.NameCaption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.NameCaption.Name = "Label13"
        Me.NameCaption.Size = New System.Drawing.Size(96, 15)
        Me.NameCaption.TabIndex = 20
        Me.NameCaption.Text = "*Name                 "
        '
        'NumCaption
        '
        Me.NumCaption.AutoSize = True
        Me.NumCaption.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.NumCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.NumCaption.ForeColor = System.Drawing.Color.DarkRed
        Me.NumCaption.Location = New System.Drawing.Point(8, 86)
        Me.NumCaption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.NumCaption.Name = "Label12"
        Me.NumCaption.Size = New System.Drawing.Size(96, 15)
        Me.NumCaption.TabIndex = 19
        Me.NumCaption.Text = "*RegNo/S.No      "
        '
        'RowIndexF2TextBox
        '
        Me.RowIndexF2TextBox.Location = New System.Drawing.Point(216, 438)
        Me.RowIndexF2TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RowIndexF2TextBox.Name = "txt_rowindexF2"
        Me.RowIndexF2TextBox.Size = New System.Drawing.Size(141, 20)
        Me.RowIndexF2TextBox.TabIndex = 38
        '
        'RowIndexF2Label
        '
        Me.RowIndexF2Label.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RowIndexF2Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RowIndexF2Label.Location = New System.Drawing.Point(104, 439)
        Me.RowIndexF2Label.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RowIndexF2Label.Name = "lbl_rowindexF2"
        Me.RowIndexF2Label.Size = New System.Drawing.Size(108, 19)
        Me.RowIndexF2Label.TabIndex = 37
        '
        'RowIndexF2Caption
        '
        Me.RowIndexF2Caption.AutoSize = True
        Me.RowIndexF2Caption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.RowIndexF2Caption.ForeColor = System.Drawing.Color.DarkRed
        Me.RowIndexF2Caption.Location = New System.Drawing.Point(2, 443)
        Me.RowIndexF2Caption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RowIndexF2Caption.Name = "Label2"
        Me.RowIndexF2Caption.Size = New System.Drawing.Size(89, 15)
        Me.RowIndexF2Caption.TabIndex = 36
        Me.RowIndexF2Caption.Text = "*Row index      "
        '
        'NumF2TextBox
        '
        Me.NumF2TextBox.Location = New System.Drawing.Point(216, 303)
        Me.NumF2TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.NumF2TextBox.Name = "txt_RegNoF2"
        Me.NumF2TextBox.Size = New System.Drawing.Size(141, 20)
        Me.NumF2TextBox.TabIndex = 41
        '
        'NumF2Label
        '
        Me.NumF2Label.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NumF2Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NumF2Label.Location = New System.Drawing.Point(104, 304)
        Me.NumF2Label.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.NumF2Label.Name = "lbl_RegNoF2"
        Me.NumF2Label.Size = New System.Drawing.Size(108, 19)
        Me.NumF2Label.TabIndex = 40
        '
        'NumF2Caption
        '
        Me.NumF2Caption.AutoSize = True
        Me.NumF2Caption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.NumF2Caption.ForeColor = System.Drawing.Color.DarkRed
        Me.NumF2Caption.Location = New System.Drawing.Point(5, 308)
        Me.NumF2Caption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.NumF2Caption.Name = "Label3"
        Me.NumF2Caption.Size = New System.Drawing.Size(94, 15)
        Me.NumF2Caption.TabIndex = 39
        Me.NumF2Caption.Text = "*RegNo               "
        '
        'FileFormat2Header
        '
        Me.FileFormat2Header.BackColor = System.Drawing.Color.PaleTurquoise
        Me.FileFormat2Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileFormat2Header.Location = New System.Drawing.Point(-1, 274)
        Me.FileFormat2Header.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FileFormat2Header.Name = "Label4"
        Me.FileFormat2Header.Size = New System.Drawing.Size(358, 20)
        Me.FileFormat2Header.TabIndex = 42
        Me.FileFormat2Header.Text = "File Format 2"
        '
        'FileFormat1Header
        '
        Me.FileFormat1Header.BackColor = System.Drawing.Color.PaleTurquoise
        Me.FileFormat1Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileFormat1Header.Location = New System.Drawing.Point(-1, 51)
        Me.FileFormat1Header.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FileFormat1Header.Name = "Label5"
        Me.FileFormat1Header.Size = New System.Drawing.Size(358, 20)
        Me.FileFormat1Header.TabIndex = 43
        Me.FileFormat1Header.Text = "File Format 1"
        '
        'MainClassF2TextBox
        '
        Me.MainClassF2TextBox.Location = New System.Drawing.Point(216, 360)
        Me.MainClassF2TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.MainClassF2TextBox.Name = "txt_MainClassF2"
        Me.MainClassF2TextBox.Size = New System.Drawing.Size(141, 20)
        Me.MainClassF2TextBox.TabIndex = 48
        '
        'MainClassF2Label
        '
        Me.MainClassF2Label.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MainClassF2Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MainClassF2Label.Location = New System.Drawing.Point(104, 360)
        Me.MainClassF2Label.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.MainClassF2Label.Name = "lbl_MainClassF2"
        Me.MainClassF2Label.Size = New System.Drawing.Size(108, 19)
        Me.MainClassF2Label.TabIndex = 47
        '
        'MainClassF2Caption
        '
        Me.MainClassF2Caption.AutoSize = True
        Me.MainClassF2Caption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.MainClassF2Caption.ForeColor = System.Drawing.Color.DarkRed
        Me.MainClassF2Caption.Location = New System.Drawing.Point(8, 362)
        Me.MainClassF2Caption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.MainClassF2Caption.Name = "Label8"
        Me.MainClassF2Caption.Size = New System.Drawing.Size(110, 15)
        Me.MainClassF2Caption.TabIndex = 46
        Me.MainClassF2Caption.Text = "*MainClass             "
        '
        'NameF2TextBox
        '
        Me.NameF2TextBox.Location = New System.Drawing.Point(216, 330)
        Me.NameF2TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.NameF2TextBox.Name = "txt_NameF2"
        Me.NameF2TextBox.Size = New System.Drawing.Size(141, 20)
        Me.NameF2TextBox.TabIndex = 51
        '
        'NameF2Label
        '
        Me.NameF2Label.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NameF2Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NameF2Label.Location = New System.Drawing.Point(104, 331)
        Me.NameF2Label.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.NameF2Label.Name = "lbl_NameF2"
        Me.NameF2Label.Size = New System.Drawing.Size(108, 19)
        Me.NameF2Label.TabIndex = 50
        '
        'NameF2Caption
        '
        Me.NameF2Caption.AutoSize = True
        Me.NameF2Caption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.NameF2Caption.ForeColor = System.Drawing.Color.DarkRed
        Me.NameF2Caption.Location = New System.Drawing.Point(7, 335)
        Me.NameF2Caption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.NameF2Caption.Name = "Label9"
        Me.NameF2Caption.Size = New System.Drawing.Size(45, 15)
        Me.NameF2Caption.TabIndex = 49
        Me.NameF2Caption.Text = "*Name"
        '
        'RowIndexTextBox
        '
        Me.RowIndexTextBox.Location = New System.Drawing.Point(216, 206)
        Me.RowIndexTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RowIndexTextBox.Name = "txt_rowindex"
        Me.RowIndexTextBox.Size = New System.Drawing.Size(141, 20)
        Me.RowIndexTextBox.TabIndex = 54
        '
        'RowIndexLabel
        '
        Me.RowIndexLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RowIndexLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RowIndexLabel.Location = New System.Drawing.Point(104, 205)
        Me.RowIndexLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RowIndexLabel.Name = "lbl_rowindex"
        Me.RowIndexLabel.Size = New System.Drawing.Size(108, 19)
        Me.RowIndexLabel.TabIndex = 53
        '
        'RowIndexCaption
        '
        Me.RowIndexCaption.AutoSize = True
        Me.RowIndexCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.RowIndexCaption.ForeColor = System.Drawing.Color.DarkRed
        Me.RowIndexCaption.Location = New System.Drawing.Point(8, 209)
        Me.RowIndexCaption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RowIndexCaption.Name = "Label7"
        Me.RowIndexCaption.Size = New System.Drawing.Size(89, 15)
        Me.RowIndexCaption.TabIndex = 52
        Me.RowIndexCaption.Text = "*Row index      "
        '
        'SubClassF2TextBox
        '
        Me.SubClassF2TextBox.Location = New System.Drawing.Point(216, 409)
        Me.SubClassF2TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.SubClassF2TextBox.Name = "txt_SubclassF2"
        Me.SubClassF2TextBox.Size = New System.Drawing.Size(141, 20)
        Me.SubClassF2TextBox.TabIndex = 60
        '
        'NricF2TextBox
        '
        Me.NricF2TextBox.Location = New System.Drawing.Point(216, 385)
        Me.NricF2TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.NricF2TextBox.Name = "txt_NRICF2"
        Me.NricF2TextBox.Size = New System.Drawing.Size(141, 20)
        Me.NricF2TextBox.TabIndex = 59
        '
        'SubClassF2Label
        '
        Me.SubClassF2Label.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SubClassF2Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SubClassF2Label.Location = New System.Drawing.Point(104, 409)
        Me.SubClassF2Label.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SubClassF2Label.Name = "lbl_SubClassF2"
        Me.SubClassF2Label.Size = New System.Drawing.Size(108, 19)
        Me.SubClassF2Label.TabIndex = 58
        '
        'NricF2Label
        '
        Me.NricF2Label.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NricF2Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NricF2Label.Location = New System.Drawing.Point(104, 385)
        Me.NricF2Label.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.NricF2Label.Name = "lbl_NRICF2"
        Me.NricF2Label.Size = New System.Drawing.Size(108, 19)
        Me.NricF2Label.TabIndex = 57
        '
        'SubClassF2Caption
        '
        Me.SubClassF2Caption.AutoSize = True
        Me.SubClassF2Caption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.SubClassF2Caption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SubClassF2Caption.Location = New System.Drawing.Point(5, 409)
        Me.SubClassF2Caption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SubClassF2Caption.Name = "Label17"
        Me.SubClassF2Caption.Size = New System.Drawing.Size(79, 15)
        Me.SubClassF2Caption.TabIndex = 56
        Me.SubClassF2Caption.Text = "Sub Class     "
        '
        'NricF2Caption
        '
        Me.NricF2Caption.AutoSize = True
        Me.NricF2Caption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.NricF2Caption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NricF2Caption.Location = New System.Drawing.Point(5, 385)
        Me.NricF2Caption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.NricF2Caption.Name = "Label18"
        Me.NricF2Caption.Size = New System.Drawing.Size(87, 15)
        Me.NricF2Caption.TabIndex = 55
        Me.NricF2Caption.Text = "NRIC/ID             "
        '
        'SaveInIniButton
        '
        Me.SaveInIniButton.BackColor = System.Drawing.Color.MediumAquamarine
        Me.SaveInIniButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SaveInIniButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveInIniButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveInIniButton.Location = New System.Drawing.Point(266, 519)
        Me.SaveInIniButton.Margin = New System.Windows.Forms.Padding(2)
        Me.SaveInIniButton.Name = "btn_SaveinINIFile"
        Me.SaveInIniButton.Size = New System.Drawing.Size(144, 24)
        Me.SaveInIniButton.TabIndex = 61
        Me.SaveInIniButton.Text = "Save in INI FILE"
        Me.SaveInIniButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SaveInIniButton.UseVisualStyleBackColor = False
        '
        'MainClassCaption
        '
        Me.MainClassCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.MainClassCaption.ForeColor = System.Drawing.Color.DarkRed
        Me.MainClassCaption.Location = New System.Drawing.Point(8, 135)
        Me.MainClassCaption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.MainClassCaption.Name = "Label16"
        Me.MainClassCaption.Size = New System.Drawing.Size(108, 16)
        Me.MainClassCaption.TabIndex = 23
        Me.MainClassCaption.Text = "*Main Class      "
        '
        'MainClassLabel
        '
        Me.MainClassLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MainClassLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MainClassLabel.Location = New System.Drawing.Point(104, 135)
        Me.MainClassLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.MainClassLabel.Name = "Lbl_MainClass"
        Me.MainClassLabel.Size = New System.Drawing.Size(108, 19)
        Me.MainClassLabel.TabIndex = 28
        '
        'MainClassTextBox
        '
        Me.MainClassTextBox.Location = New System.Drawing.Point(216, 133)
        Me.MainClassTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.MainClassTextBox.Name = "txt_Mainclass"
        Me.MainClassTextBox.Size = New System.Drawing.Size(141, 20)
        Me.MainClassTextBox.TabIndex = 33
        '
        'CopyFromIniButton
        '
        Me.CopyFromIniButton.BackColor = System.Drawing.Color.MediumAquamarine
        Me.CopyFromIniButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CopyFromIniButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CopyFromIniButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyFromIniButton.Location = New System.Drawing.Point(118, 519)
        Me.CopyFromIniButton.Margin = New System.Windows.Forms.Padding(2)
        Me.CopyFromIniButton.Name = "btn_CopyfromINI"
        Me.CopyFromIniButton.Size = New System.Drawing.Size(144, 24)
        Me.CopyFromIniButton.TabIndex = 62
        Me.CopyFromIniButton.Text = "Copy from INI FILE"
        Me.CopyFromIniButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CopyFromIniButton.UseVisualStyleBackColor = False
        '
        'RowIndexTgNameF2TextBox
        '
        Me.RowIndexTgNameF2TextBox.Location = New System.Drawing.Point(216, 473)
        Me.RowIndexTgNameF2TextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RowIndexTgNameF2TextBox.Name = "txt_Rowindex_TGName_F2"
        Me.RowIndexTgNameF2TextBox.Size = New System.Drawing.Size(141, 20)
        Me.RowIndexTgNameF2TextBox.TabIndex = 65
        '
        'RowIndexTgNameF2Label
        '
        Me.RowIndexTgNameF2Label.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RowIndexTgNameF2Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RowIndexTgNameF2Label.Location = New System.Drawing.Point(104, 473)
        Me.RowIndexTgNameF2Label.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RowIndexTgNameF2Label.Name = "lbl_Rowindex_TGName_F2"
        Me.RowIndexTgNameF2Label.Size = New System.Drawing.Size(108, 19)
        Me.RowIndexTgNameF2Label.TabIndex = 64
        '
        'RowIndexTgNameF2Caption
        '
        Me.RowIndexTgNameF2Caption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.RowIndexTgNameF2Caption.ForeColor = System.Drawing.Color.DarkRed
        Me.RowIndexTgNameF2Caption.Location = New System.Drawing.Point(2, 469)
        Me.RowIndexTgNameF2Caption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RowIndexTgNameF2Caption.Name = "Label10"
        Me.RowIndexTgNameF2Caption.Size = New System.Drawing.Size(95, 34)
        Me.RowIndexTgNameF2Caption.TabIndex = 63
        Me.RowIndexTgNameF2Caption.Text = "*Row Address of Class Name "
        '
        'RowIndexTgNameTextBox
        '
        Me.RowIndexTgNameTextBox.Location = New System.Drawing.Point(216, 238)
        Me.RowIndexTgNameTextBox.Margin = New System.Windows.Forms.Padding(2)
        Me.RowIndexTgNameTextBox.Name = "txt_Rowindex_TGName"
        Me.RowIndexTgNameTextBox.Size = New System.Drawing.Size(141, 20)
        Me.RowIndexTgNameTextBox.TabIndex = 68
        '
        'RowIndexTgNameLabel
        '
        Me.RowIndexTgNameLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RowIndexTgNameLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RowIndexTgNameLabel.Location = New System.Drawing.Point(104, 238)
        Me.RowIndexTgNameLabel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RowIndexTgNameLabel.Name = "lbl_Rowindex_TGName"
        Me.RowIndexTgNameLabel.Size = New System.Drawing.Size(108, 19)
        Me.RowIndexTgNameLabel.TabIndex = 67
        '
        'RowIndexTgNameCaption
        '
        Me.RowIndexTgNameCaption.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.RowIndexTgNameCaption.ForeColor = System.Drawing.Color.Maroon
        Me.RowIndexTgNameCaption.Location = New System.Drawing.Point(2, 234)
        Me.RowIndexTgNameCaption.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RowIndexTgNameCaption.Name = "Label19"
        Me.RowIndexTgNameCaption.Size = New System.Drawing.Size(95, 40)
        Me.RowIndexTgNameCaption.TabIndex = 66
        Me.RowIndexTgNameCaption.Text = "*Row Address of Class Name "
        '
        'PdfStatusLabel
        '
        Me.PdfStatusLabel.AutoSize = True
        Me.PdfStatusLabel.Location = New System.Drawing.Point(377, 51)
        Me.PdfStatusLabel.Name = "lblPDF"
        Me.PdfStatusLabel.Size = New System.Drawing.Size(61, 13)
        Me.PdfStatusLabel.TabIndex = 69
        Me.PdfStatusLabel.Text = "PDF Status"
        '
        'PdfOptionLabel
        '
        Me.PdfOptionLabel.AutoSize = True
        Me.PdfOptionLabel.Location = New System.Drawing.Point(461, 51)
        Me.PdfOptionLabel.Name = "lbl_pdfoption"
        Me.PdfOptionLabel.Size = New System.Drawing.Size(39, 13)
        Me.PdfOptionLabel.TabIndex = 70
        Me.PdfOptionLabel.Text = "Label6"
        '
        'PdfOptionTextBox
        '
        Me.PdfOptionTextBox.Location = New System.Drawing.Point(561, 48)
        Me.PdfOptionTextBox.Name = "txt_pdfoption"
        Me.PdfOptionTextBox.Size = New System.Drawing.Size(89, 20)
        Me.PdfOptionTextBox.TabIndex = 71
        '
        'TgParamForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(677, 562)
        Me.Controls.Add(Me.PdfOptionTextBox)
        Me.Controls.Add(Me.PdfOptionLabel)
        Me.Controls.Add(Me.PdfStatusLabel)
        Me.Controls.Add(Me.RowIndexTgNameTextBox)
        Me.Controls.Add(Me.RowIndexTgNameLabel)
        Me.Controls.Add(Me.RowIndexTgNameCaption)
        Me.Controls.Add(Me.RowIndexTgNameF2TextBox)
        Me.Controls.Add(Me.RowIndexTgNameF2Label)
        Me.Controls.Add(Me.RowIndexTgNameF2Caption)
        Me.Controls.Add(Me.CopyFromIniButton)
        Me.Controls.Add(Me.SaveInIniButton)
        Me.Controls.Add(Me.SubClassF2TextBox)
        Me.Controls.Add(Me.NricF2TextBox)
        Me.Controls.Add(Me.SubClassF2Label)
        Me.Controls.Add(Me.NricF2Label)
        Me.Controls.Add(Me.SubClassF2Caption)
        Me.Controls.Add(Me.NricF2Caption)
        Me.Controls.Add(Me.RowIndexTextBox)
        Me.Controls.Add(Me.RowIndexLabel)
        Me.Controls.Add(Me.RowIndexCaption)
        Me.Controls.Add(Me.NameF2TextBox)
        Me.Controls.Add(Me.NameF2Label)
        Me.Controls.Add(Me.NameF2Caption)
        Me.Controls.Add(Me.MainClassF2TextBox)
        Me.Controls.Add(Me.MainClassF2Label)
        Me.Controls.Add(Me.MainClassF2Caption)
        Me.Controls.Add(Me.FileFormat1Header)
        Me.Controls.Add(Me.FileFormat2Header)
        Me.Controls.Add(Me.NumF2TextBox)
        Me.Controls.Add(Me.NumF2Label)
        Me.Controls.Add(Me.NumF2Caption)
        Me.Controls.Add(Me.RowIndexF2TextBox)
        Me.Controls.Add(Me.RowIndexF2Label)
        Me.Controls.Add(Me.RowIndexF2Caption)
        Me.Controls.Add(Me.SaveChangesButton)
        Me.Controls.Add(Me.MainClassTextBox)
        Me.Controls.Add(Me.SubClassTextBox)
        Me.Controls.Add(Me.NricTextBox)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.NumTextBox)
        Me.Controls.Add(Me.MainClassLabel)
        Me.Controls.Add(Me.SubClassLabel)
        Me.Controls.Add(Me.NricLabel)
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.NumLabel)
        Me.Controls.Add(Me.MainClassCaption)
        Me.Controls.Add(Me.SubClassCaption)
        Me.Controls.Add(Me.NricCaption)
        Me.Controls.Add(Me.NameCaption)
        Me.Controls.Add(Me.NumCaption)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmTgCVTParam"
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SaveChangesButton As System.Windows.Forms.Button
    Friend WithEvents SubClassTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NricTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NumTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SubClassLabel As System.Windows.Forms.Label
    Friend WithEvents NricLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents NumLabel As System.Windows.Forms.Label
    Friend WithEvents SubClassCaption As System.Windows.Forms.Label
    Friend WithEvents NricCaption As System.Windows.Forms.Label
    Friend WithEvents NameCaption As System.Windows.Forms.Label
    Friend WithEvents NumCaption As System.Windows.Forms.Label
    Friend WithEvents RowIndexF2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents RowIndexF2Label As System.Windows.Forms.Label
    Friend WithEvents RowIndexF2Caption As System.Windows.Forms.Label
    Friend WithEvents NumF2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents NumF2Label As System.Windows.Forms.Label
    Friend WithEvents NumF2Caption As System.Windows.Forms.Label
    Friend WithEvents FileFormat2Header As System.Windows.Forms.Label
    Friend WithEvents FileFormat1Header As System.Windows.Forms.Label
    Friend WithEvents MainClassF2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents MainClassF2Label As System.Windows.Forms.Label
    Friend WithEvents MainClassF2Caption As System.Windows.Forms.Label
    Friend WithEvents NameF2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents NameF2Label As System.Windows.Forms.Label
    Friend WithEvents NameF2Caption As System.Windows.Forms.Label
    Friend WithEvents RowIndexTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RowIndexLabel As System.Windows.Forms.Label
    Friend WithEvents RowIndexCaption As System.Windows.Forms.Label
    Friend WithEvents SubClassF2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents NricF2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents SubClassF2Label As System.Windows.Forms.Label
    Friend WithEvents NricF2Label As System.Windows.Forms.Label
    Friend WithEvents SubClassF2Caption As System.Windows.Forms.Label
    Friend WithEvents NricF2Caption As System.Windows.Forms.Label
    Friend WithEvents SaveInIniButton As System.Windows.Forms.Button
    Friend WithEvents MainClassCaption As System.Windows.Forms.Label
    Friend WithEvents MainClassLabel As System.Windows.Forms.Label
    Friend WithEvents MainClassTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CopyFromIniButton As System.Windows.Forms.Button
    Friend WithEvents RowIndexTgNameF2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents RowIndexTgNameF2Label As System.Windows.Forms.Label
    Friend WithEvents RowIndexTgNameF2Caption As System.Windows.Forms.Label
    Friend WithEvents RowIndexTgNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RowIndexTgNameLabel As System.Windows.Forms.Label
    Friend WithEvents RowIndexTgNameCaption As System.Windows.Forms.Label
    Friend WithEvents PdfStatusLabel As System.Windows.Forms.Label
    Friend WithEvents PdfOptionLabel As System.Windows.Forms.Label
    Friend WithEvents PdfOptionTextBox As System.Windows.Forms.TextBox
End Class
