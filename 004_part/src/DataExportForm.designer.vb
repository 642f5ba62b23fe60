<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataExportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataExportForm))
        Me.StudentListCheckBox = New System.Windows.Forms.CheckBox()
        Me.AnswerKeyCheckBox = New System.Windows.Forms.CheckBox()
        Me.DataCheckBox = New System.Windows.Forms.CheckBox()
        Me.PercentageCheckBox = New System.Windows.Forms.CheckBox()
        Me.PercentageTextBox = New System.Windows.Forms.TextBox()
        Me.PassPercentageLabel = New System.Windows.Forms.Label()
        Me.ResponseDataGroup = New System.Windows.Forms.GroupBox()
        Me.ScoreResponsesCheckBox = New System.Windows.Forms.CheckBox()
        Me.ItemAnalysisCheckBox = New System.Windows.Forms.CheckBox()
        Me.WithAnswerKeyCheckBox = New System.Windows.Forms.CheckBox()
        Me.OthersGroup = New System.Windows.Forms.GroupBox()
        Me.AnswerKeyLabel = New System.Windows.Forms.Label()
        Me.StudentListLabel = New System.Windows.Forms.Label()
        Me.ExportButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.FolderPromptLabel = New System.Windows.Forms.Label()
        Me.FolderPictureBox = New System.Windows.Forms.PictureBox()
        Me.FolderTextBox = New System.Windows.Forms.TextBox()
        Me.ResponseDataGroup.SuspendLayout()
        Me.OthersGroup.SuspendLayout()
        CType(Me.FolderPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StudentListCheckBox
        '
        Me.StudentListCheckBox.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StudentListCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StudentListCheckBox.Location = New System.Drawing.Point(10, 44)
        Me.StudentListCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.StudentListCheckBox.Name = "chkSTUDLIST"
        Me.StudentListCheckBox.Size = New System.Drawing.Size(25, 28)
        Me.StudentListCheckBox.TabIndex = 0
        Me.StudentListCheckBox.UseVisualStyleBackColor = True
        '
        'AnswerKeyCheckBox
        '
        Me.AnswerKeyCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.AnswerKeyCheckBox.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnswerKeyCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.AnswerKeyCheckBox.Location = New System.Drawing.Point(281, 42)
        Me.AnswerKeyCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.AnswerKeyCheckBox.Name = "chkANSKEY"
        Me.AnswerKeyCheckBox.Size = New System.Drawing.Size(25, 33)
        Me.AnswerKeyCheckBox.TabIndex = 1
        Me.AnswerKeyCheckBox.UseVisualStyleBackColor = False
        '
        'DataCheckBox
        '
        Me.DataCheckBox.AutoSize = True
        Me.DataCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.DataCheckBox.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.DataCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DataCheckBox.Location = New System.Drawing.Point(9, 75)
        Me.DataCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.DataCheckBox.Name = "chkDATA"
        Me.DataCheckBox.Size = New System.Drawing.Size(174, 20)
        Me.DataCheckBox.TabIndex = 2
        Me.DataCheckBox.Text = " Student Responses"
        Me.DataCheckBox.UseVisualStyleBackColor = False
        '
        'PercentageCheckBox
        '
        Me.PercentageCheckBox.AutoSize = True
        Me.PercentageCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.PercentageCheckBox.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PercentageCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentageCheckBox.Location = New System.Drawing.Point(434, 37)
        Me.PercentageCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.PercentageCheckBox.Name = "chkPERCENTAGE"
        Me.PercentageCheckBox.Size = New System.Drawing.Size(166, 20)
        Me.PercentageCheckBox.TabIndex = 14
        Me.PercentageCheckBox.Text = " Score Percentage"
        Me.PercentageCheckBox.UseVisualStyleBackColor = False
        '
        'PercentageTextBox
        '
        Me.PercentageTextBox.BackColor = System.Drawing.Color.White
        Me.PercentageTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentageTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PercentageTextBox.Location = New System.Drawing.Point(368, 152)
        Me.PercentageTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.PercentageTextBox.MaxLength = 3
        Me.PercentageTextBox.Name = "txtPERCENTAGE"
        Me.PercentageTextBox.Size = New System.Drawing.Size(71, 26)
        Me.PercentageTextBox.TabIndex = 38
        Me.PercentageTextBox.Text = "0"
        Me.PercentageTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.PercentageTextBox.WordWrap = False
        '
        'PassPercentageLabel
        '
        Me.PassPercentageLabel.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PassPercentageLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PassPercentageLabel.Location = New System.Drawing.Point(23, 155)
        Me.PassPercentageLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PassPercentageLabel.Name = "Label5"
        Me.PassPercentageLabel.Size = New System.Drawing.Size(337, 23)
        Me.PassPercentageLabel.TabIndex = 37
        Me.PassPercentageLabel.Text = "Pass Percentage (%) :"
        '
        'ResponseDataGroup
        '
        Me.ResponseDataGroup.BackColor = System.Drawing.Color.Transparent
        Me.ResponseDataGroup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ResponseDataGroup.Controls.Add(Me.ScoreResponsesCheckBox)
        Me.ResponseDataGroup.Controls.Add(Me.ItemAnalysisCheckBox)
        Me.ResponseDataGroup.Controls.Add(Me.WithAnswerKeyCheckBox)
        Me.ResponseDataGroup.Controls.Add(Me.PercentageCheckBox)
        Me.ResponseDataGroup.Controls.Add(Me.PercentageTextBox)
        Me.ResponseDataGroup.Controls.Add(Me.PassPercentageLabel)
        Me.ResponseDataGroup.Controls.Add(Me.DataCheckBox)
        Me.ResponseDataGroup.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.ResponseDataGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ResponseDataGroup.Location = New System.Drawing.Point(7, 75)
        Me.ResponseDataGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.ResponseDataGroup.Name = "grpRSP"
        Me.ResponseDataGroup.Padding = New System.Windows.Forms.Padding(4)
        Me.ResponseDataGroup.Size = New System.Drawing.Size(738, 209)
        Me.ResponseDataGroup.TabIndex = 39
        Me.ResponseDataGroup.TabStop = False
        Me.ResponseDataGroup.Text = "[ Response Data ]"
        '
        'ScoreResponsesCheckBox
        '
        Me.ScoreResponsesCheckBox.AutoSize = True
        Me.ScoreResponsesCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ScoreResponsesCheckBox.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ScoreResponsesCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ScoreResponsesCheckBox.Location = New System.Drawing.Point(10, 37)
        Me.ScoreResponsesCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.ScoreResponsesCheckBox.Name = "chkDATAScore"
        Me.ScoreResponsesCheckBox.Size = New System.Drawing.Size(222, 20)
        Me.ScoreResponsesCheckBox.TabIndex = 42
        Me.ScoreResponsesCheckBox.Text = " Student Score Responses"
        Me.ScoreResponsesCheckBox.UseVisualStyleBackColor = False
        '
        'ItemAnalysisCheckBox
        '
        Me.ItemAnalysisCheckBox.AutoSize = True
        Me.ItemAnalysisCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ItemAnalysisCheckBox.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ItemAnalysisCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ItemAnalysisCheckBox.Location = New System.Drawing.Point(434, 75)
        Me.ItemAnalysisCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.ItemAnalysisCheckBox.Name = "chkIA"
        Me.ItemAnalysisCheckBox.Size = New System.Drawing.Size(142, 20)
        Me.ItemAnalysisCheckBox.TabIndex = 40
        Me.ItemAnalysisCheckBox.Text = " Item Analysis"
        Me.ItemAnalysisCheckBox.UseVisualStyleBackColor = False
        '
        'WithAnswerKeyCheckBox
        '
        Me.WithAnswerKeyCheckBox.AutoSize = True
        Me.WithAnswerKeyCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.WithAnswerKeyCheckBox.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.WithAnswerKeyCheckBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.WithAnswerKeyCheckBox.Location = New System.Drawing.Point(35, 111)
        Me.WithAnswerKeyCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.WithAnswerKeyCheckBox.Name = "chkWITHANSKEY"
        Me.WithAnswerKeyCheckBox.Size = New System.Drawing.Size(158, 20)
        Me.WithAnswerKeyCheckBox.TabIndex = 39
        Me.WithAnswerKeyCheckBox.Text = " With Answer Key"
        Me.WithAnswerKeyCheckBox.UseVisualStyleBackColor = False
        '
        'OthersGroup
        '
        Me.OthersGroup.BackColor = System.Drawing.Color.Transparent
        Me.OthersGroup.Controls.Add(Me.AnswerKeyLabel)
        Me.OthersGroup.Controls.Add(Me.AnswerKeyCheckBox)
        Me.OthersGroup.Controls.Add(Me.StudentListLabel)
        Me.OthersGroup.Controls.Add(Me.StudentListCheckBox)
        Me.OthersGroup.Font = New System.Drawing.Font("Trebuchet MS", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.OthersGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OthersGroup.Location = New System.Drawing.Point(11, 292)
        Me.OthersGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.OthersGroup.Name = "grpOTHERS"
        Me.OthersGroup.Padding = New System.Windows.Forms.Padding(4)
        Me.OthersGroup.Size = New System.Drawing.Size(605, 96)
        Me.OthersGroup.TabIndex = 40
        Me.OthersGroup.TabStop = False
        Me.OthersGroup.Text = "[ Others ]"
        '
        'AnswerKeyLabel
        '
        Me.AnswerKeyLabel.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.AnswerKeyLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.AnswerKeyLabel.Location = New System.Drawing.Point(323, 47)
        Me.AnswerKeyLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AnswerKeyLabel.Name = "lblANSKEY"
        Me.AnswerKeyLabel.Size = New System.Drawing.Size(261, 23)
        Me.AnswerKeyLabel.TabIndex = 42
        Me.AnswerKeyLabel.Text = "Answer Key Sheet"
        '
        'StudentListLabel
        '
        Me.StudentListLabel.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.StudentListLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.StudentListLabel.Location = New System.Drawing.Point(53, 46)
        Me.StudentListLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.StudentListLabel.Name = "lblSTUDLIST"
        Me.StudentListLabel.Size = New System.Drawing.Size(202, 23)
        Me.StudentListLabel.TabIndex = 41
        Me.StudentListLabel.Text = "Student List"
        '
        'ExportButton
        '
        Me.ExportButton.BackColor = System.Drawing.Color.Gold
        Me.ExportButton.BackgroundImage = ImageResources.FIRE
        Me.ExportButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ExportButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ExportButton.Font = New System.Drawing.Font("Arial", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.ExportButton.ForeColor = System.Drawing.Color.Black
        Me.ExportButton.Location = New System.Drawing.Point(624, 304)
        Me.ExportButton.Margin = New System.Windows.Forms.Padding(4)
        Me.ExportButton.Name = "btnEXPORT"
        Me.ExportButton.Size = New System.Drawing.Size(120, 38)
        Me.ExportButton.TabIndex = 13
        Me.ExportButton.Text = "EXPORT"
        Me.ExportButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Gold
        Me.CloseButton.BackgroundImage = ImageResources.FIRE
        Me.CloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Font = New System.Drawing.Font("Arial", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.CloseButton.ForeColor = System.Drawing.Color.Black
        Me.CloseButton.Location = New System.Drawing.Point(624, 348)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(4)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(120, 38)
        Me.CloseButton.TabIndex = 12
        Me.CloseButton.Text = "CLOSE"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'FolderPromptLabel
        '
        Me.FolderPromptLabel.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold)
        Me.FolderPromptLabel.ForeColor = System.Drawing.Color.Black
        Me.FolderPromptLabel.Location = New System.Drawing.Point(8, 10)
        Me.FolderPromptLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.FolderPromptLabel.Name = "Label1"
        Me.FolderPromptLabel.Size = New System.Drawing.Size(585, 23)
        Me.FolderPromptLabel.TabIndex = 41
        Me.FolderPromptLabel.Text = "Please Select Your Output Folder :-"
        '
        'FolderPictureBox
        '
        Me.FolderPictureBox.BackColor = System.Drawing.Color.Transparent
        Me.FolderPictureBox.BackgroundImage = CType(resources.GetObject("picFOLDER.BackgroundImage"), System.Drawing.Image)
        Me.FolderPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.FolderPictureBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FolderPictureBox.Location = New System.Drawing.Point(644, 39)
        Me.FolderPictureBox.Margin = New System.Windows.Forms.Padding(4)
        Me.FolderPictureBox.Name = "picFOLDER"
        Me.FolderPictureBox.Size = New System.Drawing.Size(32, 25)
        Me.FolderPictureBox.TabIndex = 43
        Me.FolderPictureBox.TabStop = False
        '
        'FolderTextBox
        '
        Me.FolderTextBox.BackColor = System.Drawing.Color.White
        Me.FolderTextBox.Font = New System.Drawing.Font("Century Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FolderTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FolderTextBox.Location = New System.Drawing.Point(8, 38)
        Me.FolderTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.FolderTextBox.MaxLength = 0
        Me.FolderTextBox.Name = "txtFOLDER"
        Me.FolderTextBox.ReadOnly = True
        Me.FolderTextBox.Size = New System.Drawing.Size(623, 26)
        Me.FolderTextBox.TabIndex = 44
        '
        'DataExportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(754, 430)
        Me.ControlBox = False
        Me.Controls.Add(Me.FolderTextBox)
        Me.Controls.Add(Me.FolderPictureBox)
        Me.Controls.Add(Me.FolderPromptLabel)
        Me.Controls.Add(Me.OthersGroup)
        Me.Controls.Add(Me.ResponseDataGroup)
        Me.Controls.Add(Me.ExportButton)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataExport"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "  Data Export"
        Me.ResponseDataGroup.ResumeLayout(False)
        Me.ResponseDataGroup.PerformLayout()
        Me.OthersGroup.ResumeLayout(False)
        CType(Me.FolderPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StudentListCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AnswerKeyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DataCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ExportButton As System.Windows.Forms.Button
    Friend WithEvents PercentageCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PercentageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PassPercentageLabel As System.Windows.Forms.Label
    Friend WithEvents ResponseDataGroup As System.Windows.Forms.GroupBox
    Friend WithEvents OthersGroup As System.Windows.Forms.GroupBox
    Friend WithEvents WithAnswerKeyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ItemAnalysisCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AnswerKeyLabel As System.Windows.Forms.Label
    Friend WithEvents StudentListLabel As System.Windows.Forms.Label
    Friend WithEvents FolderPromptLabel As System.Windows.Forms.Label
    Friend WithEvents FolderPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents FolderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ScoreResponsesCheckBox As System.Windows.Forms.CheckBox
End Class
