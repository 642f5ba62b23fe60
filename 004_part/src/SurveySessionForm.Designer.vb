<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurveySessionForm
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
        Me.SessionListView = New System.Windows.Forms.ListView
        Me.SessionNoHeader = New System.Windows.Forms.ColumnHeader
        Me.DescriptionHeader = New System.Windows.Forms.ColumnHeader
        Me.YearHeader = New System.Windows.Forms.ColumnHeader
        Me.MaxQnHeader = New System.Windows.Forms.ColumnHeader
        Me.ResponseTypeHeader = New System.Windows.Forms.ColumnHeader
        Me.FormTypeHeader = New System.Windows.Forms.ColumnHeader
        Me.SessionNoLabel = New System.Windows.Forms.Label
        Me.SessionNoValueLabel = New System.Windows.Forms.Label
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.MaxQnTextBox = New System.Windows.Forms.TextBox
        Me.DetailsPanel = New System.Windows.Forms.Panel
        Me.YearCaptionLabel = New System.Windows.Forms.Label
        Me.SettingsGroup = New System.Windows.Forms.GroupBox
        Me.FormTypeComboBox = New System.Windows.Forms.ComboBox
        Me.FormTypeLabel = New System.Windows.Forms.Label
        Me.ResponseTypeLabel = New System.Windows.Forms.Label
        Me.MaxQnLabel = New System.Windows.Forms.Label
        Me.NumericRadio = New System.Windows.Forms.RadioButton
        Me.AlphaRadio = New System.Windows.Forms.RadioButton
        Me.YearValueLabel = New System.Windows.Forms.Label
        Me.YearListBox = New System.Windows.Forms.ListBox
        Me.YearTitleLabel = New System.Windows.Forms.Label
        Me.CloseButton = New System.Windows.Forms.Button
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.SaveButton = New System.Windows.Forms.Button
        Me.NewButton = New System.Windows.Forms.Button
        Me.RecordCountLabel = New System.Windows.Forms.Label
        Me.DetailsPanel.SuspendLayout()
        Me.SettingsGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'SessionListView
        '
        Me.SessionListView.BackColor = System.Drawing.Color.GhostWhite
        Me.SessionListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SessionNoHeader, Me.DescriptionHeader, Me.YearHeader, Me.MaxQnHeader, Me.ResponseTypeHeader, Me.FormTypeHeader})
        Me.SessionListView.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.SessionListView.FullRowSelect = True
        Me.SessionListView.GridLines = True
        Me.SessionListView.HideSelection = False
        Me.SessionListView.Location = New System.Drawing.Point(100, 159)
        Me.SessionListView.Margin = New System.Windows.Forms.Padding(4)
        Me.SessionListView.Name = "lvwSESSION"
        Me.SessionListView.Size = New System.Drawing.Size(773, 532)
        Me.SessionListView.TabIndex = 1
        Me.SessionListView.UseCompatibleStateImageBehavior = False
        Me.SessionListView.View = System.Windows.Forms.View.Details
        '
        'SessionNoHeader
        '
        Me.SessionNoHeader.Text = "Session No."
        Me.SessionNoHeader.Width = 92
        '
        'DescriptionHeader
        '
        Me.DescriptionHeader.Text = "Description"
        Me.DescriptionHeader.Width = 300
        '
        'YearHeader
        '
        Me.YearHeader.Text = "Year"
        Me.YearHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.YearHeader.Width = 0
        '
        'MaxQnHeader
        '
        Me.MaxQnHeader.Text = "No. of QNs"
        Me.MaxQnHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaxQnHeader.Width = 85
        '
        'ResponseTypeHeader
        '
        Me.ResponseTypeHeader.Text = "Response Type"
        Me.ResponseTypeHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ResponseTypeHeader.Width = 0
        '
        'FormTypeHeader
        '
        Me.FormTypeHeader.Text = "Form Type"
        Me.FormTypeHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.FormTypeHeader.Width = 80
        '
        'SessionNoLabel
        '
        Me.SessionNoLabel.Font = New System.Drawing.Font("Century Gothic", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionNoLabel.Location = New System.Drawing.Point(156, 12)
        Me.SessionNoLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SessionNoLabel.Name = "Label3"
        Me.SessionNoLabel.Size = New System.Drawing.Size(123, 23)
        Me.SessionNoLabel.TabIndex = 25
        Me.SessionNoLabel.Text = "Session No. :"
        '
        'SessionNoValueLabel
        '
        Me.SessionNoValueLabel.BackColor = System.Drawing.Color.LemonChiffon
        Me.SessionNoValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SessionNoValueLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionNoValueLabel.Location = New System.Drawing.Point(265, 10)
        Me.SessionNoValueLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SessionNoValueLabel.Name = "lblSSNO"
        Me.SessionNoValueLabel.Size = New System.Drawing.Size(64, 26)
        Me.SessionNoValueLabel.TabIndex = 27
        Me.SessionNoValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.BackColor = System.Drawing.Color.White
        Me.DescriptionTextBox.Enabled = False
        Me.DescriptionTextBox.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DescriptionTextBox.Location = New System.Drawing.Point(459, 11)
        Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.DescriptionTextBox.MaxLength = 50
        Me.DescriptionTextBox.Name = "txtSSDESC"
        Me.DescriptionTextBox.Size = New System.Drawing.Size(403, 24)
        Me.DescriptionTextBox.TabIndex = 2
        Me.DescriptionTextBox.WordWrap = False
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.Font = New System.Drawing.Font("Century Gothic", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionLabel.Location = New System.Drawing.Point(349, 14)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DescriptionLabel.Name = "Label5"
        Me.DescriptionLabel.Size = New System.Drawing.Size(132, 21)
        Me.DescriptionLabel.TabIndex = 31
        Me.DescriptionLabel.Text = "Description :"
        '
        'MaxQnTextBox
        '
        Me.MaxQnTextBox.BackColor = System.Drawing.Color.White
        Me.MaxQnTextBox.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxQnTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.MaxQnTextBox.Location = New System.Drawing.Point(271, 23)
        Me.MaxQnTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.MaxQnTextBox.MaxLength = 3
        Me.MaxQnTextBox.Name = "txtMAXQN"
        Me.MaxQnTextBox.Size = New System.Drawing.Size(76, 24)
        Me.MaxQnTextBox.TabIndex = 3
        Me.MaxQnTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MaxQnTextBox.WordWrap = False
        '
        'DetailsPanel
        '
        Me.DetailsPanel.BackColor = System.Drawing.Color.Transparent
        Me.DetailsPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DetailsPanel.Controls.Add(Me.DescriptionTextBox)
        Me.DetailsPanel.Controls.Add(Me.SessionNoValueLabel)
        Me.DetailsPanel.Controls.Add(Me.YearCaptionLabel)
        Me.DetailsPanel.Controls.Add(Me.SettingsGroup)
        Me.DetailsPanel.Controls.Add(Me.SessionNoLabel)
        Me.DetailsPanel.Controls.Add(Me.YearValueLabel)
        Me.DetailsPanel.Controls.Add(Me.DescriptionLabel)
        Me.DetailsPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DetailsPanel.Location = New System.Drawing.Point(7, 39)
        Me.DetailsPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.DetailsPanel.Name = "Panel1"
        Me.DetailsPanel.Size = New System.Drawing.Size(895, 115)
        Me.DetailsPanel.TabIndex = 39
        '
        'YearCaptionLabel
        '
        Me.YearCaptionLabel.Font = New System.Drawing.Font("Century Gothic", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearCaptionLabel.Location = New System.Drawing.Point(9, 15)
        Me.YearCaptionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.YearCaptionLabel.Name = "Label4"
        Me.YearCaptionLabel.Size = New System.Drawing.Size(56, 23)
        Me.YearCaptionLabel.TabIndex = 42
        Me.YearCaptionLabel.Text = "Year :"
        '
        'SettingsGroup
        '
        Me.SettingsGroup.BackColor = System.Drawing.Color.Transparent
        Me.SettingsGroup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SettingsGroup.Controls.Add(Me.MaxQnTextBox)
        Me.SettingsGroup.Controls.Add(Me.FormTypeComboBox)
        Me.SettingsGroup.Controls.Add(Me.FormTypeLabel)
        Me.SettingsGroup.Controls.Add(Me.ResponseTypeLabel)
        Me.SettingsGroup.Controls.Add(Me.MaxQnLabel)
        Me.SettingsGroup.Controls.Add(Me.NumericRadio)
        Me.SettingsGroup.Controls.Add(Me.AlphaRadio)
        Me.SettingsGroup.Enabled = False
        Me.SettingsGroup.Font = New System.Drawing.Font("Courier New", 8.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.SettingsGroup.Location = New System.Drawing.Point(7, 41)
        Me.SettingsGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.SettingsGroup.Name = "grpSETTING"
        Me.SettingsGroup.Padding = New System.Windows.Forms.Padding(4)
        Me.SettingsGroup.Size = New System.Drawing.Size(857, 64)
        Me.SettingsGroup.TabIndex = 41
        Me.SettingsGroup.TabStop = False
        '
        'FormTypeComboBox
        '
        Me.FormTypeComboBox.BackColor = System.Drawing.Color.White
        Me.FormTypeComboBox.Font = New System.Drawing.Font("Courier New", 8.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.FormTypeComboBox.FormattingEnabled = True
        Me.FormTypeComboBox.Location = New System.Drawing.Point(464, 23)
        Me.FormTypeComboBox.Margin = New System.Windows.Forms.Padding(4)
        Me.FormTypeComboBox.Name = "cboFORMTYPE"
        Me.FormTypeComboBox.Size = New System.Drawing.Size(379, 26)
        Me.FormTypeComboBox.TabIndex = 6
        '
        'FormTypeLabel
        '
        Me.FormTypeLabel.BackColor = System.Drawing.Color.Transparent
        Me.FormTypeLabel.Enabled = False
        Me.FormTypeLabel.Font = New System.Drawing.Font("Century Gothic", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormTypeLabel.Location = New System.Drawing.Point(363, 25)
        Me.FormTypeLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.FormTypeLabel.Name = "Label6"
        Me.FormTypeLabel.Size = New System.Drawing.Size(126, 23)
        Me.FormTypeLabel.TabIndex = 45
        Me.FormTypeLabel.Text = "Form Type :"
        '
        'ResponseTypeLabel
        '
        Me.ResponseTypeLabel.BackColor = System.Drawing.Color.Transparent
        Me.ResponseTypeLabel.Enabled = False
        Me.ResponseTypeLabel.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResponseTypeLabel.Location = New System.Drawing.Point(496, 188)
        Me.ResponseTypeLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ResponseTypeLabel.Name = "Label1"
        Me.ResponseTypeLabel.Size = New System.Drawing.Size(136, 23)
        Me.ResponseTypeLabel.TabIndex = 44
        Me.ResponseTypeLabel.Text = "Response Type :"
        '
        'MaxQnLabel
        '
        Me.MaxQnLabel.BackColor = System.Drawing.Color.Transparent
        Me.MaxQnLabel.Enabled = False
        Me.MaxQnLabel.Font = New System.Drawing.Font("Century Gothic", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaxQnLabel.Location = New System.Drawing.Point(1, 25)
        Me.MaxQnLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MaxQnLabel.Name = "Label2"
        Me.MaxQnLabel.Size = New System.Drawing.Size(285, 23)
        Me.MaxQnLabel.TabIndex = 38
        Me.MaxQnLabel.Text = " Max No. Of Survey Question  :"
        '
        'NumericRadio
        '
        Me.NumericRadio.AutoSize = True
        Me.NumericRadio.BackColor = System.Drawing.Color.Transparent
        Me.NumericRadio.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.NumericRadio.Location = New System.Drawing.Point(641, 217)
        Me.NumericRadio.Margin = New System.Windows.Forms.Padding(4)
        Me.NumericRadio.Name = "radNUMBERIC"
        Me.NumericRadio.Size = New System.Drawing.Size(209, 21)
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
        Me.AlphaRadio.Location = New System.Drawing.Point(643, 188)
        Me.AlphaRadio.Margin = New System.Windows.Forms.Padding(4)
        Me.AlphaRadio.Name = "radALPHA"
        Me.AlphaRadio.Size = New System.Drawing.Size(209, 21)
        Me.AlphaRadio.TabIndex = 4
        Me.AlphaRadio.TabStop = True
        Me.AlphaRadio.Text = "Alpha    [ A,B,....]"
        Me.AlphaRadio.UseVisualStyleBackColor = False
        '
        'YearValueLabel
        '
        Me.YearValueLabel.BackColor = System.Drawing.Color.LemonChiffon
        Me.YearValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.YearValueLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearValueLabel.Location = New System.Drawing.Point(69, 12)
        Me.YearValueLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.YearValueLabel.Name = "lblYEAR"
        Me.YearValueLabel.Size = New System.Drawing.Size(64, 26)
        Me.YearValueLabel.TabIndex = 43
        Me.YearValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'YearListBox
        '
        Me.YearListBox.AllowDrop = True
        Me.YearListBox.BackColor = System.Drawing.Color.White
        Me.YearListBox.Font = New System.Drawing.Font("Courier New", 7.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.YearListBox.ForeColor = System.Drawing.Color.Black
        Me.YearListBox.FormattingEnabled = True
        Me.YearListBox.IntegralHeight = False
        Me.YearListBox.ItemHeight = 16
        Me.YearListBox.Location = New System.Drawing.Point(7, 187)
        Me.YearListBox.Margin = New System.Windows.Forms.Padding(4)
        Me.YearListBox.Name = "lstYEAR"
        Me.YearListBox.Size = New System.Drawing.Size(88, 504)
        Me.YearListBox.TabIndex = 0
        '
        'YearTitleLabel
        '
        Me.YearTitleLabel.BackColor = System.Drawing.Color.Cornsilk
        Me.YearTitleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.YearTitleLabel.Font = New System.Drawing.Font("Century Gothic", 8.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearTitleLabel.ForeColor = System.Drawing.Color.SteelBlue
        Me.YearTitleLabel.Image = ImageResources.subFolder1
        Me.YearTitleLabel.Location = New System.Drawing.Point(7, 160)
        Me.YearTitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.YearTitleLabel.Name = "Label7"
        Me.YearTitleLabel.Size = New System.Drawing.Size(89, 24)
        Me.YearTitleLabel.TabIndex = 47
        Me.YearTitleLabel.Text = "Year"
        Me.YearTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Lime
        Me.CloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.CloseButton.Image = ImageResources.EXIT
        Me.CloseButton.Location = New System.Drawing.Point(351, 1)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(4)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(112, 37)
        Me.CloseButton.TabIndex = 10
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.Lime
        Me.DeleteButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.DeleteButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.DeleteButton.Image = ImageResources.EDITCANCEL
        Me.DeleteButton.Location = New System.Drawing.Point(236, 1)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(4)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.Size = New System.Drawing.Size(112, 37)
        Me.DeleteButton.TabIndex = 9
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.Lime
        Me.SaveButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.SaveButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.SaveButton.Image = ImageResources.EDITSAVE
        Me.SaveButton.Location = New System.Drawing.Point(121, 1)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(4)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(112, 37)
        Me.SaveButton.TabIndex = 8
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'NewButton
        '
        Me.NewButton.BackColor = System.Drawing.Color.Lime
        Me.NewButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NewButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.NewButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.NewButton.ForeColor = System.Drawing.Color.PowderBlue
        Me.NewButton.Image = ImageResources.NEWFILE
        Me.NewButton.Location = New System.Drawing.Point(7, 1)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(4)
        Me.NewButton.Name = "btnNEW"
        Me.NewButton.Size = New System.Drawing.Size(112, 37)
        Me.NewButton.TabIndex = 7
        Me.NewButton.UseVisualStyleBackColor = False
        '
        'RecordCountLabel
        '
        Me.RecordCountLabel.BackColor = System.Drawing.Color.LightGray
        Me.RecordCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RecordCountLabel.Font = New System.Drawing.Font("Courier New", 8.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RecordCountLabel.ForeColor = System.Drawing.Color.Navy
        Me.RecordCountLabel.Location = New System.Drawing.Point(7, 697)
        Me.RecordCountLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RecordCountLabel.Name = "lblRECCNT"
        Me.RecordCountLabel.Size = New System.Drawing.Size(869, 31)
        Me.RecordCountLabel.TabIndex = 48
        Me.RecordCountLabel.Text = " Total Number of Session(s) : 0"
        Me.RecordCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SurveySessionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(883, 730)
        Me.ControlBox = False
        Me.Controls.Add(Me.RecordCountLabel)
        Me.Controls.Add(Me.YearTitleLabel)
        Me.Controls.Add(Me.YearListBox)
        Me.Controls.Add(Me.DetailsPanel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.SessionListView)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.NewButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSessionSurvey"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create/Delete Survey Session"
        Me.DetailsPanel.ResumeLayout(False)
        Me.DetailsPanel.PerformLayout()
        Me.SettingsGroup.ResumeLayout(False)
        Me.SettingsGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents NewButton As System.Windows.Forms.Button
    Friend WithEvents SessionListView As System.Windows.Forms.ListView
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SessionNoLabel As System.Windows.Forms.Label
    Friend WithEvents SessionNoValueLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents MaxQnTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SessionNoHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents DescriptionHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents MaxQnHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResponseTypeHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents DetailsPanel As System.Windows.Forms.Panel
    Friend WithEvents MaxQnLabel As System.Windows.Forms.Label
    Friend WithEvents NumericRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AlphaRadio As System.Windows.Forms.RadioButton
    Friend WithEvents YearHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents SettingsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ResponseTypeLabel As System.Windows.Forms.Label
    Friend WithEvents YearCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents YearValueLabel As System.Windows.Forms.Label
    Friend WithEvents FormTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FormTypeLabel As System.Windows.Forms.Label
    Friend WithEvents FormTypeHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents YearListBox As System.Windows.Forms.ListBox
    Friend WithEvents YearTitleLabel As System.Windows.Forms.Label
    Friend WithEvents RecordCountLabel As System.Windows.Forms.Label
End Class
