<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportSchemeForm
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
        Me.ReportTypeGroup = New System.Windows.Forms.GroupBox
        Me.IndividualDataRadio = New System.Windows.Forms.RadioButton
        Me.MergeIndividualStudentRadio = New System.Windows.Forms.RadioButton
        Me.IndividualStudentRadio = New System.Windows.Forms.RadioButton
        Me.MergeClassRadio = New System.Windows.Forms.RadioButton
        Me.ClassRadio = New System.Windows.Forms.RadioButton
        Me.SessionGroup = New System.Windows.Forms.GroupBox
        Me.SelectedSessionComboBox = New System.Windows.Forms.ComboBox
        Me.MergePaperTextBox = New System.Windows.Forms.TextBox
        Me.MergePaperLabel = New System.Windows.Forms.Label
        Me.MergeSessionLabel = New System.Windows.Forms.Label
        Me.ClassGroup = New System.Windows.Forms.GroupBox
        Me.ClassComboBox = New System.Windows.Forms.ComboBox
        Me.ClassLabel = New System.Windows.Forms.Label
        Me.ClassPromptLabel = New System.Windows.Forms.Label
        Me.GenerateButton = New System.Windows.Forms.Button
        Me.FolderButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ProgressMessageLabel = New System.Windows.Forms.Label
        Me.PaperTextBox = New System.Windows.Forms.TextBox
        Me.PaperLabel = New System.Windows.Forms.Label
        Me.SessionTextBox = New System.Windows.Forms.TextBox
        Me.SessionLabel = New System.Windows.Forms.Label
        Me.ReportTypeGroup.SuspendLayout()
        Me.SessionGroup.SuspendLayout()
        Me.ClassGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.ReportTypeGroup.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ReportTypeGroup.Controls.Add(Me.IndividualDataRadio)
        Me.ReportTypeGroup.Controls.Add(Me.MergeIndividualStudentRadio)
        Me.ReportTypeGroup.Controls.Add(Me.IndividualStudentRadio)
        Me.ReportTypeGroup.Controls.Add(Me.MergeClassRadio)
        Me.ReportTypeGroup.Controls.Add(Me.ClassRadio)
        Me.ReportTypeGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportTypeGroup.Location = New System.Drawing.Point(12, 12)
        Me.ReportTypeGroup.Name = "GroupBox1"
        Me.ReportTypeGroup.Size = New System.Drawing.Size(485, 189)
        Me.ReportTypeGroup.TabIndex = 0
        Me.ReportTypeGroup.TabStop = False
        Me.ReportTypeGroup.Text = "[Choose One]"
        '
        'optIndvDRpt
        '
        Me.IndividualDataRadio.AutoSize = True
        Me.IndividualDataRadio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IndividualDataRadio.Location = New System.Drawing.Point(16, 147)
        Me.IndividualDataRadio.Name = "optIndvDRpt"
        Me.IndividualDataRadio.Size = New System.Drawing.Size(169, 21)
        Me.IndividualDataRadio.TabIndex = 4
        Me.IndividualDataRadio.TabStop = True
        Me.IndividualDataRadio.Text = "Individual Data Report"
        Me.IndividualDataRadio.UseVisualStyleBackColor = True
        '
        'optMIndvStudRpt
        '
        Me.MergeIndividualStudentRadio.AutoSize = True
        Me.MergeIndividualStudentRadio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MergeIndividualStudentRadio.Location = New System.Drawing.Point(16, 118)
        Me.MergeIndividualStudentRadio.Name = "optMIndvStudRpt"
        Me.MergeIndividualStudentRadio.Size = New System.Drawing.Size(232, 21)
        Me.MergeIndividualStudentRadio.TabIndex = 3
        Me.MergeIndividualStudentRadio.TabStop = True
        Me.MergeIndividualStudentRadio.Text = "Merge Individual Student Report"
        Me.MergeIndividualStudentRadio.UseVisualStyleBackColor = True
        '
        'optIndvStudRpt
        '
        Me.IndividualStudentRadio.AutoSize = True
        Me.IndividualStudentRadio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IndividualStudentRadio.Location = New System.Drawing.Point(16, 89)
        Me.IndividualStudentRadio.Name = "optIndvStudRpt"
        Me.IndividualStudentRadio.Size = New System.Drawing.Size(188, 21)
        Me.IndividualStudentRadio.TabIndex = 2
        Me.IndividualStudentRadio.TabStop = True
        Me.IndividualStudentRadio.Text = "Individual Student Report"
        Me.IndividualStudentRadio.UseVisualStyleBackColor = True
        '
        'optMergeClass
        '
        Me.MergeClassRadio.AutoSize = True
        Me.MergeClassRadio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MergeClassRadio.Location = New System.Drawing.Point(16, 60)
        Me.MergeClassRadio.Name = "optMergeClass"
        Me.MergeClassRadio.Size = New System.Drawing.Size(154, 21)
        Me.MergeClassRadio.TabIndex = 1
        Me.MergeClassRadio.TabStop = True
        Me.MergeClassRadio.Text = "Merge Class Report"
        Me.MergeClassRadio.UseVisualStyleBackColor = True
        '
        'optClass
        '
        Me.ClassRadio.AutoSize = True
        Me.ClassRadio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassRadio.Location = New System.Drawing.Point(16, 31)
        Me.ClassRadio.Name = "optClass"
        Me.ClassRadio.Size = New System.Drawing.Size(110, 21)
        Me.ClassRadio.TabIndex = 0
        Me.ClassRadio.TabStop = True
        Me.ClassRadio.Text = "Class Report"
        Me.ClassRadio.UseVisualStyleBackColor = True
        '
        'frSelSession
        '
        Me.SessionGroup.Controls.Add(Me.SelectedSessionComboBox)
        Me.SessionGroup.Controls.Add(Me.MergePaperTextBox)
        Me.SessionGroup.Controls.Add(Me.MergePaperLabel)
        Me.SessionGroup.Controls.Add(Me.MergeSessionLabel)
        Me.SessionGroup.Location = New System.Drawing.Point(12, 235)
        Me.SessionGroup.Name = "frSelSession"
        Me.SessionGroup.Size = New System.Drawing.Size(485, 56)
        Me.SessionGroup.TabIndex = 10
        Me.SessionGroup.TabStop = False
        '
        'cboSelSession
        '
        Me.SelectedSessionComboBox.FormattingEnabled = True
        Me.SelectedSessionComboBox.Location = New System.Drawing.Point(83, 21)
        Me.SelectedSessionComboBox.Name = "cboSelSession"
        Me.SelectedSessionComboBox.Size = New System.Drawing.Size(247, 24)
        Me.SelectedSessionComboBox.TabIndex = 5
        '
        'txtMPaper
        '
        Me.MergePaperTextBox.BackColor = System.Drawing.SystemColors.Info
        Me.MergePaperTextBox.Location = New System.Drawing.Point(413, 21)
        Me.MergePaperTextBox.Name = "txtMPaper"
        Me.MergePaperTextBox.ReadOnly = True
        Me.MergePaperTextBox.Size = New System.Drawing.Size(67, 22)
        Me.MergePaperTextBox.TabIndex = 7
        '
        'Label3
        '
        Me.MergePaperLabel.AutoSize = True
        Me.MergePaperLabel.Location = New System.Drawing.Point(343, 23)
        Me.MergePaperLabel.Name = "Label3"
        Me.MergePaperLabel.Size = New System.Drawing.Size(50, 17)
        Me.MergePaperLabel.TabIndex = 6
        Me.MergePaperLabel.Text = "Paper:"
        '
        'Label4
        '
        Me.MergeSessionLabel.AutoSize = True
        Me.MergeSessionLabel.Location = New System.Drawing.Point(5, 23)
        Me.MergeSessionLabel.Name = "Label4"
        Me.MergeSessionLabel.Size = New System.Drawing.Size(62, 17)
        Me.MergeSessionLabel.TabIndex = 4
        Me.MergeSessionLabel.Text = "Session:"
        '
        'GroupBox3
        '
        Me.ClassGroup.Controls.Add(Me.ClassComboBox)
        Me.ClassGroup.Controls.Add(Me.ClassLabel)
        Me.ClassGroup.Controls.Add(Me.ClassPromptLabel)
        Me.ClassGroup.Location = New System.Drawing.Point(12, 294)
        Me.ClassGroup.Name = "GroupBox3"
        Me.ClassGroup.Size = New System.Drawing.Size(358, 100)
        Me.ClassGroup.TabIndex = 15
        Me.ClassGroup.TabStop = False
        '
        'cboClass
        '
        Me.ClassComboBox.FormattingEnabled = True
        Me.ClassComboBox.Location = New System.Drawing.Point(85, 54)
        Me.ClassComboBox.Name = "cboClass"
        Me.ClassComboBox.Size = New System.Drawing.Size(184, 24)
        Me.ClassComboBox.TabIndex = 2
        '
        'Label6
        '
        Me.ClassLabel.AutoSize = True
        Me.ClassLabel.Location = New System.Drawing.Point(10, 56)
        Me.ClassLabel.Name = "Label6"
        Me.ClassLabel.Size = New System.Drawing.Size(46, 17)
        Me.ClassLabel.TabIndex = 1
        Me.ClassLabel.Text = "Class:"
        '
        'Label5
        '
        Me.ClassPromptLabel.AutoSize = True
        Me.ClassPromptLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassPromptLabel.Location = New System.Drawing.Point(19, 22)
        Me.ClassPromptLabel.Name = "Label5"
        Me.ClassPromptLabel.Size = New System.Drawing.Size(267, 17)
        Me.ClassPromptLabel.TabIndex = 0
        Me.ClassPromptLabel.Text = "Please Select Class For The Report"
        '
        'btnGenerate
        '
        Me.GenerateButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GenerateButton.Location = New System.Drawing.Point(387, 303)
        Me.GenerateButton.Name = "btnGenerate"
        Me.GenerateButton.Size = New System.Drawing.Size(104, 39)
        Me.GenerateButton.TabIndex = 20
        Me.GenerateButton.Text = "Generate"
        Me.GenerateButton.UseVisualStyleBackColor = True
        '
        'btnFolder
        '
        Me.FolderButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.FolderButton.Location = New System.Drawing.Point(387, 354)
        Me.FolderButton.Name = "btnFolder"
        Me.FolderButton.Size = New System.Drawing.Size(104, 39)
        Me.FolderButton.TabIndex = 25
        Me.FolderButton.Text = "Folder"
        Me.FolderButton.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Location = New System.Drawing.Point(387, 406)
        Me.CloseButton.Name = "btnClose"
        Me.CloseButton.Size = New System.Drawing.Size(104, 39)
        Me.CloseButton.TabIndex = 30
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'lblPrgMsg
        '
        Me.ProgressMessageLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ProgressMessageLabel.Location = New System.Drawing.Point(13, 463)
        Me.ProgressMessageLabel.Name = "lblPrgMsg"
        Me.ProgressMessageLabel.Size = New System.Drawing.Size(478, 23)
        Me.ProgressMessageLabel.TabIndex = 35
        '
        'txtPaper
        '
        Me.PaperTextBox.BackColor = System.Drawing.SystemColors.Info
        Me.PaperTextBox.Location = New System.Drawing.Point(424, 210)
        Me.PaperTextBox.Name = "txtPaper"
        Me.PaperTextBox.ReadOnly = True
        Me.PaperTextBox.Size = New System.Drawing.Size(67, 22)
        Me.PaperTextBox.TabIndex = 4
        '
        'Label2
        '
        Me.PaperLabel.AutoSize = True
        Me.PaperLabel.Location = New System.Drawing.Point(355, 211)
        Me.PaperLabel.Name = "Label2"
        Me.PaperLabel.Size = New System.Drawing.Size(50, 17)
        Me.PaperLabel.TabIndex = 3
        Me.PaperLabel.Text = "Paper:"
        '
        'txtSession
        '
        Me.SessionTextBox.Location = New System.Drawing.Point(95, 210)
        Me.SessionTextBox.Name = "txtSession"
        Me.SessionTextBox.ReadOnly = True
        Me.SessionTextBox.Size = New System.Drawing.Size(247, 22)
        Me.SessionTextBox.TabIndex = 2
        '
        'Label1
        '
        Me.SessionLabel.AutoSize = True
        Me.SessionLabel.Location = New System.Drawing.Point(16, 210)
        Me.SessionLabel.Name = "Label1"
        Me.SessionLabel.Size = New System.Drawing.Size(62, 17)
        Me.SessionLabel.TabIndex = 1
        Me.SessionLabel.Text = "Session:"
        '
        'frmReportScheme
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(508, 507)
        Me.Controls.Add(Me.PaperTextBox)
        Me.Controls.Add(Me.PaperLabel)
        Me.Controls.Add(Me.SessionTextBox)
        Me.Controls.Add(Me.SessionLabel)
        Me.Controls.Add(Me.ProgressMessageLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.FolderButton)
        Me.Controls.Add(Me.GenerateButton)
        Me.Controls.Add(Me.ClassGroup)
        Me.Controls.Add(Me.SessionGroup)
        Me.Controls.Add(Me.ReportTypeGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReportScheme"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report Generation"
        Me.ReportTypeGroup.ResumeLayout(False)
        Me.ReportTypeGroup.PerformLayout()
        Me.SessionGroup.ResumeLayout(False)
        Me.SessionGroup.PerformLayout()
        Me.ClassGroup.ResumeLayout(False)
        Me.ClassGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ReportTypeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents MergeIndividualStudentRadio As System.Windows.Forms.RadioButton
    Friend WithEvents IndividualStudentRadio As System.Windows.Forms.RadioButton
    Friend WithEvents MergeClassRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ClassRadio As System.Windows.Forms.RadioButton
    Friend WithEvents IndividualDataRadio As System.Windows.Forms.RadioButton
    Friend WithEvents SessionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents MergePaperTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MergePaperLabel As System.Windows.Forms.Label
    Friend WithEvents MergeSessionLabel As System.Windows.Forms.Label
    Friend WithEvents SelectedSessionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ClassGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ClassPromptLabel As System.Windows.Forms.Label
    Friend WithEvents ClassComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ClassLabel As System.Windows.Forms.Label
    Friend WithEvents GenerateButton As System.Windows.Forms.Button
    Friend WithEvents FolderButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ProgressMessageLabel As System.Windows.Forms.Label
    Friend WithEvents PaperTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PaperLabel As System.Windows.Forms.Label
    Friend WithEvents SessionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SessionLabel As System.Windows.Forms.Label
End Class
