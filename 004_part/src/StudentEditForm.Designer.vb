<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StudentEditForm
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
        Me.RecordGroupBox = New System.Windows.Forms.GroupBox
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SaveButton = New System.Windows.Forms.Button
        Me.ClassTextBox = New System.Windows.Forms.TextBox
        Me.ClassLabel = New System.Windows.Forms.Label
        Me.StreamTextBox = New System.Windows.Forms.TextBox
        Me.StreamLabel = New System.Windows.Forms.Label
        Me.CentreTextBox = New System.Windows.Forms.TextBox
        Me.CentreLabel = New System.Windows.Forms.Label
        Me.OrgTextBox = New System.Windows.Forms.TextBox
        Me.OrgLabel = New System.Windows.Forms.Label
        Me.SchoolTextBox = New System.Windows.Forms.TextBox
        Me.SchoolLabel = New System.Windows.Forms.Label
        Me.NameTextBox = New System.Windows.Forms.TextBox
        Me.NameLabel = New System.Windows.Forms.Label
        Me.NricTextBox = New System.Windows.Forms.TextBox
        Me.NricLabel = New System.Windows.Forms.Label
        Me.IndexNoTextBox = New System.Windows.Forms.TextBox
        Me.IndexNoLabel = New System.Windows.Forms.Label
        Me.LanguageTextBox = New System.Windows.Forms.TextBox
        Me.LanguageLabel = New System.Windows.Forms.Label
        Me.LevelTextBox = New System.Windows.Forms.TextBox
        Me.LevelLabel = New System.Windows.Forms.Label
        Me.YearTextBox = New System.Windows.Forms.TextBox
        Me.YearLabel = New System.Windows.Forms.Label
        Me.RecordGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.RecordGroupBox.Controls.Add(Me.CloseButton)
        Me.RecordGroupBox.Controls.Add(Me.SaveButton)
        Me.RecordGroupBox.Controls.Add(Me.ClassTextBox)
        Me.RecordGroupBox.Controls.Add(Me.ClassLabel)
        Me.RecordGroupBox.Controls.Add(Me.StreamTextBox)
        Me.RecordGroupBox.Controls.Add(Me.StreamLabel)
        Me.RecordGroupBox.Controls.Add(Me.CentreTextBox)
        Me.RecordGroupBox.Controls.Add(Me.CentreLabel)
        Me.RecordGroupBox.Controls.Add(Me.OrgTextBox)
        Me.RecordGroupBox.Controls.Add(Me.OrgLabel)
        Me.RecordGroupBox.Controls.Add(Me.SchoolTextBox)
        Me.RecordGroupBox.Controls.Add(Me.SchoolLabel)
        Me.RecordGroupBox.Controls.Add(Me.NameTextBox)
        Me.RecordGroupBox.Controls.Add(Me.NameLabel)
        Me.RecordGroupBox.Controls.Add(Me.NricTextBox)
        Me.RecordGroupBox.Controls.Add(Me.NricLabel)
        Me.RecordGroupBox.Controls.Add(Me.IndexNoTextBox)
        Me.RecordGroupBox.Controls.Add(Me.IndexNoLabel)
        Me.RecordGroupBox.Controls.Add(Me.LanguageTextBox)
        Me.RecordGroupBox.Controls.Add(Me.LanguageLabel)
        Me.RecordGroupBox.Controls.Add(Me.LevelTextBox)
        Me.RecordGroupBox.Controls.Add(Me.LevelLabel)
        Me.RecordGroupBox.Controls.Add(Me.YearTextBox)
        Me.RecordGroupBox.Controls.Add(Me.YearLabel)
        Me.RecordGroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RecordGroupBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RecordGroupBox.Location = New System.Drawing.Point(12, 12)
        Me.RecordGroupBox.Name = "GroupBox1"
        Me.RecordGroupBox.Size = New System.Drawing.Size(868, 482)
        Me.RecordGroupBox.TabIndex = 0
        Me.RecordGroupBox.TabStop = False
        Me.RecordGroupBox.Text = "[ Edit Student Record ]"
        '
        'btnClose
        '
        Me.CloseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CloseButton.Location = New System.Drawing.Point(763, 418)
        Me.CloseButton.Name = "btnClose"
        Me.CloseButton.Size = New System.Drawing.Size(97, 48)
        Me.CloseButton.TabIndex = 60
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.SaveButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SaveButton.Location = New System.Drawing.Point(632, 418)
        Me.SaveButton.Name = "btnSave"
        Me.SaveButton.Size = New System.Drawing.Size(97, 48)
        Me.SaveButton.TabIndex = 55
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'txtClass
        '
        Me.ClassTextBox.Location = New System.Drawing.Point(472, 411)
        Me.ClassTextBox.MaxLength = 20
        Me.ClassTextBox.Name = "txtClass"
        Me.ClassTextBox.Size = New System.Drawing.Size(120, 30)
        Me.ClassTextBox.TabIndex = 50
        '
        'Label11
        '
        Me.ClassLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClassLabel.Location = New System.Drawing.Point(383, 415)
        Me.ClassLabel.Name = "Label11"
        Me.ClassLabel.Size = New System.Drawing.Size(75, 18)
        Me.ClassLabel.TabIndex = 49
        Me.ClassLabel.Text = "Class:"
        Me.ClassLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtStream
        '
        Me.StreamTextBox.Location = New System.Drawing.Point(245, 411)
        Me.StreamTextBox.MaxLength = 20
        Me.StreamTextBox.Name = "txtStream"
        Me.StreamTextBox.Size = New System.Drawing.Size(120, 30)
        Me.StreamTextBox.TabIndex = 45
        '
        'Label10
        '
        Me.StreamLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StreamLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StreamLabel.Location = New System.Drawing.Point(120, 415)
        Me.StreamLabel.Name = "Label10"
        Me.StreamLabel.Size = New System.Drawing.Size(95, 18)
        Me.StreamLabel.TabIndex = 44
        Me.StreamLabel.Text = "Stream:"
        Me.StreamLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCentre
        '
        Me.CentreTextBox.Location = New System.Drawing.Point(245, 369)
        Me.CentreTextBox.MaxLength = 50
        Me.CentreTextBox.Name = "txtCentre"
        Me.CentreTextBox.Size = New System.Drawing.Size(591, 30)
        Me.CentreTextBox.TabIndex = 40
        '
        'Label9
        '
        Me.CentreLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CentreLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CentreLabel.Location = New System.Drawing.Point(55, 375)
        Me.CentreLabel.Name = "Label9"
        Me.CentreLabel.Size = New System.Drawing.Size(160, 18)
        Me.CentreLabel.TabIndex = 39
        Me.CentreLabel.Text = "Centre:"
        Me.CentreLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOrg
        '
        Me.OrgTextBox.Location = New System.Drawing.Point(245, 328)
        Me.OrgTextBox.MaxLength = 50
        Me.OrgTextBox.Name = "txtOrg"
        Me.OrgTextBox.Size = New System.Drawing.Size(591, 30)
        Me.OrgTextBox.TabIndex = 35
        '
        'Label8
        '
        Me.OrgLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OrgLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OrgLabel.Location = New System.Drawing.Point(55, 334)
        Me.OrgLabel.Name = "Label8"
        Me.OrgLabel.Size = New System.Drawing.Size(160, 18)
        Me.OrgLabel.TabIndex = 34
        Me.OrgLabel.Text = "Organization:"
        Me.OrgLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSchool
        '
        Me.SchoolTextBox.Location = New System.Drawing.Point(245, 287)
        Me.SchoolTextBox.MaxLength = 50
        Me.SchoolTextBox.Name = "txtSchool"
        Me.SchoolTextBox.Size = New System.Drawing.Size(591, 30)
        Me.SchoolTextBox.TabIndex = 30
        '
        'Label7
        '
        Me.SchoolLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SchoolLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SchoolLabel.Location = New System.Drawing.Point(25, 294)
        Me.SchoolLabel.Name = "Label7"
        Me.SchoolLabel.Size = New System.Drawing.Size(190, 18)
        Me.SchoolLabel.TabIndex = 29
        Me.SchoolLabel.Text = "Name of School:"
        Me.SchoolLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtName
        '
        Me.NameTextBox.Location = New System.Drawing.Point(245, 245)
        Me.NameTextBox.MaxLength = 50
        Me.NameTextBox.Name = "txtName"
        Me.NameTextBox.Size = New System.Drawing.Size(591, 30)
        Me.NameTextBox.TabIndex = 25
        '
        'Label6
        '
        Me.NameLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NameLabel.Location = New System.Drawing.Point(55, 251)
        Me.NameLabel.Name = "Label6"
        Me.NameLabel.Size = New System.Drawing.Size(160, 18)
        Me.NameLabel.TabIndex = 24
        Me.NameLabel.Text = "Name:"
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNRIC
        '
        Me.NricTextBox.Location = New System.Drawing.Point(245, 202)
        Me.NricTextBox.MaxLength = 20
        Me.NricTextBox.Name = "txtNRIC"
        Me.NricTextBox.Size = New System.Drawing.Size(183, 30)
        Me.NricTextBox.TabIndex = 20
        '
        'Label5
        '
        Me.NricLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NricLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NricLabel.Location = New System.Drawing.Point(55, 208)
        Me.NricLabel.Name = "Label5"
        Me.NricLabel.Size = New System.Drawing.Size(160, 18)
        Me.NricLabel.TabIndex = 19
        Me.NricLabel.Text = "NRIC No.:"
        Me.NricLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIndexNo
        '
        Me.IndexNoTextBox.Location = New System.Drawing.Point(245, 161)
        Me.IndexNoTextBox.MaxLength = 6
        Me.IndexNoTextBox.Name = "txtIndexNo"
        Me.IndexNoTextBox.Size = New System.Drawing.Size(125, 30)
        Me.IndexNoTextBox.TabIndex = 15
        '
        'Label4
        '
        Me.IndexNoLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IndexNoLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IndexNoLabel.Location = New System.Drawing.Point(55, 166)
        Me.IndexNoLabel.Name = "Label4"
        Me.IndexNoLabel.Size = New System.Drawing.Size(160, 18)
        Me.IndexNoLabel.TabIndex = 14
        Me.IndexNoLabel.Text = "Index No.:"
        Me.IndexNoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLanguage
        '
        Me.LanguageTextBox.Location = New System.Drawing.Point(245, 120)
        Me.LanguageTextBox.MaxLength = 20
        Me.LanguageTextBox.Name = "txtLanguage"
        Me.LanguageTextBox.Size = New System.Drawing.Size(183, 30)
        Me.LanguageTextBox.TabIndex = 10
        '
        'Label3
        '
        Me.LanguageLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LanguageLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LanguageLabel.Location = New System.Drawing.Point(55, 123)
        Me.LanguageLabel.Name = "Label3"
        Me.LanguageLabel.Size = New System.Drawing.Size(160, 20)
        Me.LanguageLabel.TabIndex = 9
        Me.LanguageLabel.Text = "Language:"
        Me.LanguageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLevel
        '
        Me.LevelTextBox.Location = New System.Drawing.Point(245, 79)
        Me.LevelTextBox.MaxLength = 20
        Me.LevelTextBox.Name = "txtLevel"
        Me.LevelTextBox.Size = New System.Drawing.Size(183, 30)
        Me.LevelTextBox.TabIndex = 5
        '
        'Label2
        '
        Me.LevelLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LevelLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LevelLabel.Location = New System.Drawing.Point(130, 85)
        Me.LevelLabel.Name = "Label2"
        Me.LevelLabel.Size = New System.Drawing.Size(85, 18)
        Me.LevelLabel.TabIndex = 2
        Me.LevelLabel.Text = "Level:"
        Me.LevelLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtYear
        '
        Me.YearTextBox.Location = New System.Drawing.Point(245, 38)
        Me.YearTextBox.MaxLength = 4
        Me.YearTextBox.Name = "txtYear"
        Me.YearTextBox.Size = New System.Drawing.Size(74, 30)
        Me.YearTextBox.TabIndex = 1
        '
        'Label1
        '
        Me.YearLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YearLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.YearLabel.Location = New System.Drawing.Point(130, 38)
        Me.YearLabel.Name = "Label1"
        Me.YearLabel.Size = New System.Drawing.Size(85, 18)
        Me.YearLabel.TabIndex = 0
        Me.YearLabel.Text = "Year:"
        Me.YearLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmStudEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(892, 508)
        Me.ControlBox = False
        Me.Controls.Add(Me.RecordGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStudEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = ""
        Me.RecordGroupBox.ResumeLayout(False)
        Me.RecordGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RecordGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CentreTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CentreLabel As System.Windows.Forms.Label
    Friend WithEvents OrgTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OrgLabel As System.Windows.Forms.Label
    Friend WithEvents SchoolTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SchoolLabel As System.Windows.Forms.Label
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents NricTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NricLabel As System.Windows.Forms.Label
    Friend WithEvents IndexNoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents IndexNoLabel As System.Windows.Forms.Label
    Friend WithEvents LanguageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LanguageLabel As System.Windows.Forms.Label
    Friend WithEvents LevelTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LevelLabel As System.Windows.Forms.Label
    Friend WithEvents YearTextBox As System.Windows.Forms.TextBox
    Friend WithEvents YearLabel As System.Windows.Forms.Label
    Friend WithEvents ClassTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ClassLabel As System.Windows.Forms.Label
    Friend WithEvents StreamTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StreamLabel As System.Windows.Forms.Label
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button

End Class
