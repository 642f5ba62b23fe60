<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScannerConfigForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScannerConfigForm))
        Me.ModelLabel = New System.Windows.Forms.Label()
        Me.ModelComboBox = New System.Windows.Forms.ComboBox()
        Me.TransportPrinterCheckBox = New System.Windows.Forms.CheckBox()
        Me.ScannerSettingGroup = New System.Windows.Forms.GroupBox()
        Me.PortLabel = New System.Windows.Forms.Label()
        Me.ParityLabel = New System.Windows.Forms.Label()
        Me.BaudRateLabel = New System.Windows.Forms.Label()
        Me.DataBitsLabel = New System.Windows.Forms.Label()
        Me.StopBitsLabel = New System.Windows.Forms.Label()
        Me.TimeoutLabel = New System.Windows.Forms.Label()
        Me.PortComboBox = New System.Windows.Forms.ComboBox()
        Me.ParityComboBox = New System.Windows.Forms.ComboBox()
        Me.BaudRateComboBox = New System.Windows.Forms.ComboBox()
        Me.DataBitsComboBox = New System.Windows.Forms.ComboBox()
        Me.StopBitsComboBox = New System.Windows.Forms.ComboBox()
        Me.TimeoutTextBox = New System.Windows.Forms.TextBox()
        Me.CommunicationsGroup = New System.Windows.Forms.GroupBox()
        Me.SetDefaultButton = New System.Windows.Forms.Button()
        Me.LightSourceGroup = New System.Windows.Forms.GroupBox()
        Me.InkReadRadio = New System.Windows.Forms.RadioButton()
        Me.PencilReadRadio = New System.Windows.Forms.RadioButton()
        Me.ReadLevelGroup = New System.Windows.Forms.GroupBox()
        Me.UsePrimaryCheckBox = New System.Windows.Forms.CheckBox()
        Me.DiscriminationComboBox = New System.Windows.Forms.ComboBox()
        Me.ThresholdComboBox = New System.Windows.Forms.ComboBox()
        Me.DiscriminationLabel = New System.Windows.Forms.Label()
        Me.MarkThresholdLabel = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.DataSourceGroup = New System.Windows.Forms.GroupBox()
        Me.FormTypeComboBox = New System.Windows.Forms.ComboBox()
        Me.FormTypeLabel = New System.Windows.Forms.Label()
        Me.DpiComboBox = New System.Windows.Forms.ComboBox()
        Me.DpiLabel = New System.Windows.Forms.Label()
        Me.MarkThresholdTextBox = New System.Windows.Forms.TextBox()
        Me.DataSourceMarkThresholdLabel = New System.Windows.Forms.Label()
        Me.BatchFilePathTextBox = New System.Windows.Forms.TextBox()
        Me.BatchFilePathLabel = New System.Windows.Forms.Label()
        Me.DeviceNoTextBox = New System.Windows.Forms.TextBox()
        Me.DeviceNoLabel = New System.Windows.Forms.Label()
        Me.OutputPathTextBox = New System.Windows.Forms.TextBox()
        Me.OutputPathLabel = New System.Windows.Forms.Label()
        Me.ImportPathTextBox = New System.Windows.Forms.TextBox()
        Me.ImportPathLabel = New System.Windows.Forms.Label()
        Me.ScannerSettingGroup.SuspendLayout()
        Me.CommunicationsGroup.SuspendLayout()
        Me.LightSourceGroup.SuspendLayout()
        Me.ReadLevelGroup.SuspendLayout()
        Me.DataSourceGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ModelLabel
        '
        Me.ModelLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.ModelLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ModelLabel.Location = New System.Drawing.Point(3, 36)
        Me.ModelLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ModelLabel.Name = "Label1"
        Me.ModelLabel.Size = New System.Drawing.Size(201, 26)
        Me.ModelLabel.TabIndex = 0
        Me.ModelLabel.Text = "Scanner Model :"
        Me.ModelLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ModelComboBox
        '
        Me.ModelComboBox.DropDownHeight = 300
        Me.ModelComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModelComboBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.ModelComboBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ModelComboBox.FormattingEnabled = True
        Me.ModelComboBox.IntegralHeight = False
        Me.ModelComboBox.Location = New System.Drawing.Point(220, 34)
        Me.ModelComboBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ModelComboBox.Name = "cboMODEL"
        Me.ModelComboBox.Size = New System.Drawing.Size(319, 25)
        Me.ModelComboBox.TabIndex = 1
        '
        'TransportPrinterCheckBox
        '
        Me.TransportPrinterCheckBox.AutoSize = True
        Me.TransportPrinterCheckBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.TransportPrinterCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TransportPrinterCheckBox.Location = New System.Drawing.Point(556, 36)
        Me.TransportPrinterCheckBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TransportPrinterCheckBox.Name = "chkPRINTER"
        Me.TransportPrinterCheckBox.Size = New System.Drawing.Size(142, 23)
        Me.TransportPrinterCheckBox.TabIndex = 2
        Me.TransportPrinterCheckBox.Text = " Transport Printer"
        Me.TransportPrinterCheckBox.UseVisualStyleBackColor = True
        '
        'ScannerSettingGroup
        '
        Me.ScannerSettingGroup.BackColor = System.Drawing.Color.Transparent
        Me.ScannerSettingGroup.Controls.Add(Me.TransportPrinterCheckBox)
        Me.ScannerSettingGroup.Controls.Add(Me.ModelLabel)
        Me.ScannerSettingGroup.Controls.Add(Me.ModelComboBox)
        Me.ScannerSettingGroup.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ScannerSettingGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ScannerSettingGroup.Location = New System.Drawing.Point(8, 7)
        Me.ScannerSettingGroup.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ScannerSettingGroup.Name = "GroupBox1"
        Me.ScannerSettingGroup.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ScannerSettingGroup.Size = New System.Drawing.Size(771, 82)
        Me.ScannerSettingGroup.TabIndex = 0
        Me.ScannerSettingGroup.TabStop = False
        Me.ScannerSettingGroup.Text = "[ Scanner Setting ]"
        '
        'PortLabel
        '
        Me.PortLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.PortLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PortLabel.Location = New System.Drawing.Point(15, 38)
        Me.PortLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PortLabel.Name = "Label2"
        Me.PortLabel.Size = New System.Drawing.Size(115, 26)
        Me.PortLabel.TabIndex = 4
        Me.PortLabel.Text = "Port :"
        Me.PortLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ParityLabel
        '
        Me.ParityLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.ParityLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ParityLabel.Location = New System.Drawing.Point(5, 75)
        Me.ParityLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ParityLabel.Name = "Label3"
        Me.ParityLabel.Size = New System.Drawing.Size(124, 26)
        Me.ParityLabel.TabIndex = 5
        Me.ParityLabel.Text = "Parity :"
        Me.ParityLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BaudRateLabel
        '
        Me.BaudRateLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.BaudRateLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BaudRateLabel.Location = New System.Drawing.Point(-1, 113)
        Me.BaudRateLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.BaudRateLabel.Name = "Label4"
        Me.BaudRateLabel.Size = New System.Drawing.Size(131, 26)
        Me.BaudRateLabel.TabIndex = 6
        Me.BaudRateLabel.Text = "BaudRate :"
        Me.BaudRateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataBitsLabel
        '
        Me.DataBitsLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.DataBitsLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DataBitsLabel.Location = New System.Drawing.Point(11, 151)
        Me.DataBitsLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DataBitsLabel.Name = "Label5"
        Me.DataBitsLabel.Size = New System.Drawing.Size(119, 26)
        Me.DataBitsLabel.TabIndex = 7
        Me.DataBitsLabel.Text = "Data Bits :"
        Me.DataBitsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StopBitsLabel
        '
        Me.StopBitsLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.StopBitsLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StopBitsLabel.Location = New System.Drawing.Point(11, 193)
        Me.StopBitsLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.StopBitsLabel.Name = "Label6"
        Me.StopBitsLabel.Size = New System.Drawing.Size(119, 26)
        Me.StopBitsLabel.TabIndex = 8
        Me.StopBitsLabel.Text = "Stop Bits :"
        Me.StopBitsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TimeoutLabel
        '
        Me.TimeoutLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.TimeoutLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TimeoutLabel.Location = New System.Drawing.Point(11, 230)
        Me.TimeoutLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TimeoutLabel.Name = "Label7"
        Me.TimeoutLabel.Size = New System.Drawing.Size(119, 26)
        Me.TimeoutLabel.TabIndex = 9
        Me.TimeoutLabel.Text = "Timeout :"
        Me.TimeoutLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PortComboBox
        '
        Me.PortComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PortComboBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.PortComboBox.FormattingEnabled = True
        Me.PortComboBox.Location = New System.Drawing.Point(159, 38)
        Me.PortComboBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PortComboBox.Name = "cboPORT"
        Me.PortComboBox.Size = New System.Drawing.Size(103, 25)
        Me.PortComboBox.TabIndex = 4
        '
        'ParityComboBox
        '
        Me.ParityComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ParityComboBox.Enabled = False
        Me.ParityComboBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.ParityComboBox.FormattingEnabled = True
        Me.ParityComboBox.Location = New System.Drawing.Point(159, 75)
        Me.ParityComboBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ParityComboBox.Name = "cboPARITY"
        Me.ParityComboBox.Size = New System.Drawing.Size(103, 25)
        Me.ParityComboBox.TabIndex = 5
        '
        'BaudRateComboBox
        '
        Me.BaudRateComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BaudRateComboBox.Enabled = False
        Me.BaudRateComboBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.BaudRateComboBox.FormattingEnabled = True
        Me.BaudRateComboBox.Location = New System.Drawing.Point(159, 113)
        Me.BaudRateComboBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BaudRateComboBox.Name = "cboBAUDRATE"
        Me.BaudRateComboBox.Size = New System.Drawing.Size(103, 25)
        Me.BaudRateComboBox.TabIndex = 6
        '
        'DataBitsComboBox
        '
        Me.DataBitsComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DataBitsComboBox.Enabled = False
        Me.DataBitsComboBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.DataBitsComboBox.FormattingEnabled = True
        Me.DataBitsComboBox.Location = New System.Drawing.Point(159, 151)
        Me.DataBitsComboBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataBitsComboBox.Name = "cboDATABITS"
        Me.DataBitsComboBox.Size = New System.Drawing.Size(103, 25)
        Me.DataBitsComboBox.TabIndex = 7
        '
        'StopBitsComboBox
        '
        Me.StopBitsComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StopBitsComboBox.Enabled = False
        Me.StopBitsComboBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.StopBitsComboBox.FormattingEnabled = True
        Me.StopBitsComboBox.Location = New System.Drawing.Point(159, 190)
        Me.StopBitsComboBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.StopBitsComboBox.Name = "cboSTOPBITS"
        Me.StopBitsComboBox.Size = New System.Drawing.Size(103, 25)
        Me.StopBitsComboBox.TabIndex = 8
        '
        'TimeoutTextBox
        '
        Me.TimeoutTextBox.Enabled = False
        Me.TimeoutTextBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.TimeoutTextBox.Location = New System.Drawing.Point(159, 230)
        Me.TimeoutTextBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TimeoutTextBox.Name = "txtTIMEOUT"
        Me.TimeoutTextBox.Size = New System.Drawing.Size(103, 24)
        Me.TimeoutTextBox.TabIndex = 9
        '
        'CommunicationsGroup
        '
        Me.CommunicationsGroup.BackColor = System.Drawing.Color.Transparent
        Me.CommunicationsGroup.Controls.Add(Me.SetDefaultButton)
        Me.CommunicationsGroup.Controls.Add(Me.BaudRateComboBox)
        Me.CommunicationsGroup.Controls.Add(Me.TimeoutTextBox)
        Me.CommunicationsGroup.Controls.Add(Me.PortLabel)
        Me.CommunicationsGroup.Controls.Add(Me.StopBitsComboBox)
        Me.CommunicationsGroup.Controls.Add(Me.ParityLabel)
        Me.CommunicationsGroup.Controls.Add(Me.DataBitsComboBox)
        Me.CommunicationsGroup.Controls.Add(Me.BaudRateLabel)
        Me.CommunicationsGroup.Controls.Add(Me.DataBitsLabel)
        Me.CommunicationsGroup.Controls.Add(Me.ParityComboBox)
        Me.CommunicationsGroup.Controls.Add(Me.StopBitsLabel)
        Me.CommunicationsGroup.Controls.Add(Me.PortComboBox)
        Me.CommunicationsGroup.Controls.Add(Me.TimeoutLabel)
        Me.CommunicationsGroup.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CommunicationsGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CommunicationsGroup.Location = New System.Drawing.Point(9, 97)
        Me.CommunicationsGroup.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CommunicationsGroup.Name = "GroupBox2"
        Me.CommunicationsGroup.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CommunicationsGroup.Size = New System.Drawing.Size(272, 318)
        Me.CommunicationsGroup.TabIndex = 3
        Me.CommunicationsGroup.TabStop = False
        Me.CommunicationsGroup.Text = "[ Communications ]"
        '
        'SetDefaultButton
        '
        Me.SetDefaultButton.BackColor = System.Drawing.Color.Snow
        Me.SetDefaultButton.BackgroundImage = CType(resources.GetObject("btnSetDefault.BackgroundImage"), System.Drawing.Image)
        Me.SetDefaultButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SetDefaultButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SetDefaultButton.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.SetDefaultButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSalmon
        Me.SetDefaultButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SetDefaultButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SetDefaultButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SetDefaultButton.ForeColor = System.Drawing.Color.Black
        Me.SetDefaultButton.Location = New System.Drawing.Point(91, 274)
        Me.SetDefaultButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SetDefaultButton.Name = "btnSetDefault"
        Me.SetDefaultButton.Size = New System.Drawing.Size(171, 30)
        Me.SetDefaultButton.TabIndex = 26
        Me.SetDefaultButton.Text = "Reset Default"
        Me.SetDefaultButton.UseVisualStyleBackColor = False
        '
        'LightSourceGroup
        '
        Me.LightSourceGroup.BackColor = System.Drawing.Color.Transparent
        Me.LightSourceGroup.Controls.Add(Me.InkReadRadio)
        Me.LightSourceGroup.Controls.Add(Me.PencilReadRadio)
        Me.LightSourceGroup.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LightSourceGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LightSourceGroup.Location = New System.Drawing.Point(289, 258)
        Me.LightSourceGroup.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LightSourceGroup.Name = "GroupBox3"
        Me.LightSourceGroup.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LightSourceGroup.Size = New System.Drawing.Size(312, 126)
        Me.LightSourceGroup.TabIndex = 13
        Me.LightSourceGroup.TabStop = False
        Me.LightSourceGroup.Text = "[ Light Source ]"
        '
        'InkReadRadio
        '
        Me.InkReadRadio.AutoSize = True
        Me.InkReadRadio.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.InkReadRadio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.InkReadRadio.Location = New System.Drawing.Point(28, 75)
        Me.InkReadRadio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.InkReadRadio.Name = "radLSINK"
        Me.InkReadRadio.Size = New System.Drawing.Size(141, 23)
        Me.InkReadRadio.TabIndex = 15
        Me.InkReadRadio.TabStop = True
        Me.InkReadRadio.Text = "  Red (Ink Read)"
        Me.InkReadRadio.UseVisualStyleBackColor = True
        '
        'PencilReadRadio
        '
        Me.PencilReadRadio.AutoSize = True
        Me.PencilReadRadio.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.PencilReadRadio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PencilReadRadio.Location = New System.Drawing.Point(28, 37)
        Me.PencilReadRadio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PencilReadRadio.Name = "radLSPENCIL"
        Me.PencilReadRadio.Size = New System.Drawing.Size(188, 23)
        Me.PencilReadRadio.TabIndex = 14
        Me.PencilReadRadio.TabStop = True
        Me.PencilReadRadio.Text = "  Infrared (Pencil Read)"
        Me.PencilReadRadio.UseVisualStyleBackColor = True
        '
        'ReadLevelGroup
        '
        Me.ReadLevelGroup.BackColor = System.Drawing.Color.Transparent
        Me.ReadLevelGroup.Controls.Add(Me.UsePrimaryCheckBox)
        Me.ReadLevelGroup.Controls.Add(Me.DiscriminationComboBox)
        Me.ReadLevelGroup.Controls.Add(Me.ThresholdComboBox)
        Me.ReadLevelGroup.Controls.Add(Me.DiscriminationLabel)
        Me.ReadLevelGroup.Controls.Add(Me.MarkThresholdLabel)
        Me.ReadLevelGroup.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ReadLevelGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ReadLevelGroup.Location = New System.Drawing.Point(289, 98)
        Me.ReadLevelGroup.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ReadLevelGroup.Name = "GroupBox4"
        Me.ReadLevelGroup.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ReadLevelGroup.Size = New System.Drawing.Size(491, 146)
        Me.ReadLevelGroup.TabIndex = 10
        Me.ReadLevelGroup.TabStop = False
        Me.ReadLevelGroup.Text = "[ Read Level Setting ]"
        '
        'UsePrimaryCheckBox
        '
        Me.UsePrimaryCheckBox.AutoSize = True
        Me.UsePrimaryCheckBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.UsePrimaryCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.UsePrimaryCheckBox.Location = New System.Drawing.Point(63, 27)
        Me.UsePrimaryCheckBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UsePrimaryCheckBox.Name = "chkUSEPRIMARY"
        Me.UsePrimaryCheckBox.Size = New System.Drawing.Size(145, 23)
        Me.UsePrimaryCheckBox.TabIndex = 18
        Me.UsePrimaryCheckBox.Text = "Use Primary Form"
        Me.UsePrimaryCheckBox.UseVisualStyleBackColor = True
        '
        'DiscriminationComboBox
        '
        Me.DiscriminationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DiscriminationComboBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.DiscriminationComboBox.FormattingEnabled = True
        Me.DiscriminationComboBox.Location = New System.Drawing.Point(275, 106)
        Me.DiscriminationComboBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DiscriminationComboBox.Name = "cboDISCRIMINATION"
        Me.DiscriminationComboBox.Size = New System.Drawing.Size(200, 25)
        Me.DiscriminationComboBox.TabIndex = 12
        '
        'ThresholdComboBox
        '
        Me.ThresholdComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ThresholdComboBox.DropDownWidth = 151
        Me.ThresholdComboBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.ThresholdComboBox.FormattingEnabled = True
        Me.ThresholdComboBox.Location = New System.Drawing.Point(275, 64)
        Me.ThresholdComboBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ThresholdComboBox.Name = "cboTHRESHOLD"
        Me.ThresholdComboBox.Size = New System.Drawing.Size(200, 25)
        Me.ThresholdComboBox.TabIndex = 11
        '
        'DiscriminationLabel
        '
        Me.DiscriminationLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.DiscriminationLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DiscriminationLabel.Location = New System.Drawing.Point(8, 106)
        Me.DiscriminationLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DiscriminationLabel.Name = "Label9"
        Me.DiscriminationLabel.Size = New System.Drawing.Size(253, 26)
        Me.DiscriminationLabel.TabIndex = 8
        Me.DiscriminationLabel.Text = "Discrimination Margin :"
        Me.DiscriminationLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MarkThresholdLabel
        '
        Me.MarkThresholdLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.MarkThresholdLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.MarkThresholdLabel.Location = New System.Drawing.Point(49, 64)
        Me.MarkThresholdLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MarkThresholdLabel.Name = "Label8"
        Me.MarkThresholdLabel.Size = New System.Drawing.Size(213, 26)
        Me.MarkThresholdLabel.TabIndex = 7
        Me.MarkThresholdLabel.Text = "Mark Threshold :"
        Me.MarkThresholdLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CancelButton
        '
        Me.CancelButton.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CancelButton.BackColor = System.Drawing.Color.Lime
        Me.CancelButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CancelButton.FlatAppearance.BorderColor = System.Drawing.Color.Teal
        Me.CancelButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.CancelButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Teal
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CancelButton.Image = CType(ImageResources.Cancel1, System.Drawing.Image)
        Me.CancelButton.Location = New System.Drawing.Point(641, 398)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CancelButton.Name = "btnCANCEL"
        Me.CancelButton.Size = New System.Drawing.Size(108, 32)
        Me.CancelButton.TabIndex = 17
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OkButton.BackColor = System.Drawing.Color.Lime
        Me.OkButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.OkButton.FlatAppearance.BorderColor = System.Drawing.Color.Teal
        Me.OkButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Teal
        Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OkButton.Image = CType(ImageResources.OK1, System.Drawing.Image)
        Me.OkButton.Location = New System.Drawing.Point(641, 351)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(108, 32)
        Me.OkButton.TabIndex = 16
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'DataSourceGroup
        '
        Me.DataSourceGroup.BackColor = System.Drawing.Color.Transparent
        Me.DataSourceGroup.Controls.Add(Me.FormTypeComboBox)
        Me.DataSourceGroup.Controls.Add(Me.FormTypeLabel)
        Me.DataSourceGroup.Controls.Add(Me.DpiComboBox)
        Me.DataSourceGroup.Controls.Add(Me.DpiLabel)
        Me.DataSourceGroup.Controls.Add(Me.MarkThresholdTextBox)
        Me.DataSourceGroup.Controls.Add(Me.DataSourceMarkThresholdLabel)
        Me.DataSourceGroup.Controls.Add(Me.BatchFilePathTextBox)
        Me.DataSourceGroup.Controls.Add(Me.BatchFilePathLabel)
        Me.DataSourceGroup.Controls.Add(Me.DeviceNoTextBox)
        Me.DataSourceGroup.Controls.Add(Me.DeviceNoLabel)
        Me.DataSourceGroup.Controls.Add(Me.OutputPathTextBox)
        Me.DataSourceGroup.Controls.Add(Me.OutputPathLabel)
        Me.DataSourceGroup.Controls.Add(Me.ImportPathTextBox)
        Me.DataSourceGroup.Controls.Add(Me.ImportPathLabel)
        Me.DataSourceGroup.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.DataSourceGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataSourceGroup.Location = New System.Drawing.Point(9, 114)
        Me.DataSourceGroup.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataSourceGroup.Name = "GroupBox5"
        Me.DataSourceGroup.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DataSourceGroup.Size = New System.Drawing.Size(768, 220)
        Me.DataSourceGroup.TabIndex = 19
        Me.DataSourceGroup.TabStop = False
        Me.DataSourceGroup.Text = "[ Data Source ]"
        '
        'FormTypeComboBox
        '
        Me.FormTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FormTypeComboBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.FormTypeComboBox.FormattingEnabled = True
        Me.FormTypeComboBox.Location = New System.Drawing.Point(479, 175)
        Me.FormTypeComboBox.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FormTypeComboBox.Name = "cbxFormType"
        Me.FormTypeComboBox.Size = New System.Drawing.Size(215, 25)
        Me.FormTypeComboBox.TabIndex = 27
        '
        'FormTypeLabel
        '
        Me.FormTypeLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.FormTypeLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormTypeLabel.Location = New System.Drawing.Point(307, 175)
        Me.FormTypeLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.FormTypeLabel.Name = "Label16"
        Me.FormTypeLabel.Size = New System.Drawing.Size(148, 26)
        Me.FormTypeLabel.TabIndex = 26
        Me.FormTypeLabel.Text = "Form Type :"
        Me.FormTypeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DpiComboBox
        '
        Me.DpiComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DpiComboBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.DpiComboBox.FormattingEnabled = True
        Me.DpiComboBox.Location = New System.Drawing.Point(197, 176)
        Me.DpiComboBox.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DpiComboBox.Name = "cbxDPI"
        Me.DpiComboBox.Size = New System.Drawing.Size(103, 25)
        Me.DpiComboBox.TabIndex = 25
        '
        'DpiLabel
        '
        Me.DpiLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.DpiLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DpiLabel.Location = New System.Drawing.Point(9, 176)
        Me.DpiLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DpiLabel.Name = "Label15"
        Me.DpiLabel.Size = New System.Drawing.Size(175, 26)
        Me.DpiLabel.TabIndex = 24
        Me.DpiLabel.Text = "DPI :"
        Me.DpiLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MarkThresholdTextBox
        '
        Me.MarkThresholdTextBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.MarkThresholdTextBox.Location = New System.Drawing.Point(565, 139)
        Me.MarkThresholdTextBox.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MarkThresholdTextBox.Name = "txtMarkThrhold"
        Me.MarkThresholdTextBox.Size = New System.Drawing.Size(128, 24)
        Me.MarkThresholdTextBox.TabIndex = 23
        '
        'DataSourceMarkThresholdLabel
        '
        Me.DataSourceMarkThresholdLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.DataSourceMarkThresholdLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DataSourceMarkThresholdLabel.Location = New System.Drawing.Point(365, 139)
        Me.DataSourceMarkThresholdLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DataSourceMarkThresholdLabel.Name = "Label14"
        Me.DataSourceMarkThresholdLabel.Size = New System.Drawing.Size(193, 26)
        Me.DataSourceMarkThresholdLabel.TabIndex = 21
        Me.DataSourceMarkThresholdLabel.Text = "Mark Threshold :"
        Me.DataSourceMarkThresholdLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BatchFilePathTextBox
        '
        Me.BatchFilePathTextBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.BatchFilePathTextBox.Location = New System.Drawing.Point(197, 101)
        Me.BatchFilePathTextBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BatchFilePathTextBox.Name = "txtBatFilePath"
        Me.BatchFilePathTextBox.Size = New System.Drawing.Size(496, 24)
        Me.BatchFilePathTextBox.TabIndex = 15
        Me.BatchFilePathTextBox.Visible = False
        '
        'BatchFilePathLabel
        '
        Me.BatchFilePathLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.BatchFilePathLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BatchFilePathLabel.Location = New System.Drawing.Point(8, 101)
        Me.BatchFilePathLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.BatchFilePathLabel.Name = "Label13"
        Me.BatchFilePathLabel.Size = New System.Drawing.Size(188, 26)
        Me.BatchFilePathLabel.TabIndex = 19
        Me.BatchFilePathLabel.Text = "Bat File Path :"
        Me.BatchFilePathLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BatchFilePathLabel.Visible = False
        '
        'DeviceNoTextBox
        '
        Me.DeviceNoTextBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.DeviceNoTextBox.Location = New System.Drawing.Point(197, 139)
        Me.DeviceNoTextBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DeviceNoTextBox.Name = "txtDeviceNo"
        Me.DeviceNoTextBox.Size = New System.Drawing.Size(103, 24)
        Me.DeviceNoTextBox.TabIndex = 20
        '
        'DeviceNoLabel
        '
        Me.DeviceNoLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.DeviceNoLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DeviceNoLabel.Location = New System.Drawing.Point(8, 139)
        Me.DeviceNoLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DeviceNoLabel.Name = "Label12"
        Me.DeviceNoLabel.Size = New System.Drawing.Size(188, 26)
        Me.DeviceNoLabel.TabIndex = 14
        Me.DeviceNoLabel.Text = "Device No. :"
        Me.DeviceNoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OutputPathTextBox
        '
        Me.OutputPathTextBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.OutputPathTextBox.Location = New System.Drawing.Point(197, 62)
        Me.OutputPathTextBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.OutputPathTextBox.Name = "txtOutputPath"
        Me.OutputPathTextBox.Size = New System.Drawing.Size(496, 24)
        Me.OutputPathTextBox.TabIndex = 13
        '
        'OutputPathLabel
        '
        Me.OutputPathLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.OutputPathLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.OutputPathLabel.Location = New System.Drawing.Point(8, 62)
        Me.OutputPathLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.OutputPathLabel.Name = "Label11"
        Me.OutputPathLabel.Size = New System.Drawing.Size(188, 26)
        Me.OutputPathLabel.TabIndex = 12
        Me.OutputPathLabel.Text = "Output Path :"
        Me.OutputPathLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImportPathTextBox
        '
        Me.ImportPathTextBox.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.ImportPathTextBox.Location = New System.Drawing.Point(197, 25)
        Me.ImportPathTextBox.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ImportPathTextBox.Name = "txtImportPath"
        Me.ImportPathTextBox.Size = New System.Drawing.Size(496, 24)
        Me.ImportPathTextBox.TabIndex = 11
        '
        'ImportPathLabel
        '
        Me.ImportPathLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
        Me.ImportPathLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ImportPathLabel.Location = New System.Drawing.Point(8, 25)
        Me.ImportPathLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ImportPathLabel.Name = "Label10"
        Me.ImportPathLabel.Size = New System.Drawing.Size(188, 26)
        Me.ImportPathLabel.TabIndex = 10
        Me.ImportPathLabel.Text = "Import File Path :"
        Me.ImportPathLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ScannerConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(789, 476)
        Me.ControlBox = False
        Me.Controls.Add(Me.DataSourceGroup)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.ScannerSettingGroup)
        Me.Controls.Add(Me.ReadLevelGroup)
        Me.Controls.Add(Me.LightSourceGroup)
        Me.Controls.Add(Me.CommunicationsGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScannerCFG"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Scanner Configuration"
        Me.ScannerSettingGroup.ResumeLayout(False)
        Me.ScannerSettingGroup.PerformLayout()
        Me.CommunicationsGroup.ResumeLayout(False)
        Me.CommunicationsGroup.PerformLayout()
        Me.LightSourceGroup.ResumeLayout(False)
        Me.LightSourceGroup.PerformLayout()
        Me.ReadLevelGroup.ResumeLayout(False)
        Me.ReadLevelGroup.PerformLayout()
        Me.DataSourceGroup.ResumeLayout(False)
        Me.DataSourceGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ModelLabel As System.Windows.Forms.Label
    Friend WithEvents ModelComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TransportPrinterCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ScannerSettingGroup As System.Windows.Forms.GroupBox
    Friend WithEvents PortLabel As System.Windows.Forms.Label
    Friend WithEvents ParityLabel As System.Windows.Forms.Label
    Friend WithEvents BaudRateLabel As System.Windows.Forms.Label
    Friend WithEvents DataBitsLabel As System.Windows.Forms.Label
    Friend WithEvents StopBitsLabel As System.Windows.Forms.Label
    Friend WithEvents TimeoutLabel As System.Windows.Forms.Label
    Friend WithEvents PortComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ParityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents BaudRateComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DataBitsComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents StopBitsComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TimeoutTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CommunicationsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents LightSourceGroup As System.Windows.Forms.GroupBox
    Friend WithEvents InkReadRadio As System.Windows.Forms.RadioButton
    Friend WithEvents PencilReadRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ReadLevelGroup As System.Windows.Forms.GroupBox
    Friend WithEvents DiscriminationComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ThresholdComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DiscriminationLabel As System.Windows.Forms.Label
    Friend WithEvents MarkThresholdLabel As System.Windows.Forms.Label
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents UsePrimaryCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SetDefaultButton As System.Windows.Forms.Button
    Friend WithEvents DataSourceGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FormTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FormTypeLabel As System.Windows.Forms.Label
    Friend WithEvents DpiComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DpiLabel As System.Windows.Forms.Label
    Friend WithEvents MarkThresholdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DataSourceMarkThresholdLabel As System.Windows.Forms.Label
    Friend WithEvents BatchFilePathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BatchFilePathLabel As System.Windows.Forms.Label
    Friend WithEvents DeviceNoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DeviceNoLabel As System.Windows.Forms.Label
    Friend WithEvents OutputPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OutputPathLabel As System.Windows.Forms.Label
    Friend WithEvents ImportPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ImportPathLabel As System.Windows.Forms.Label
End Class
