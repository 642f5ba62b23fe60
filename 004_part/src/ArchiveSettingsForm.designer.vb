Imports System.ComponentModel.Design
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ArchiveSettingsForm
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

	Friend WithEvents OkButton As System.Windows.Forms.Button
	Friend WithEvents NewPasswordBox As System.Windows.Forms.TextBox
	Friend WithEvents UserIdBox As System.Windows.Forms.TextBox
	Friend WithEvents NewPasswordLabel As System.Windows.Forms.Label
	Friend WithEvents CancelButton As System.Windows.Forms.Button
	Friend WithEvents RetypePasswordBox As System.Windows.Forms.TextBox
	Friend WithEvents RetypePasswordLabel As System.Windows.Forms.Label
	Friend WithEvents SchoolIdBox As System.Windows.Forms.TextBox
	Friend WithEvents SchoolIdLabel As System.Windows.Forms.Label
    Friend WithEvents TestConnectionButton As System.Windows.Forms.Button
	Friend WithEvents DisableArchiveCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents UserIdLabel As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.OkButton = New System.Windows.Forms.Button
		Me.UserIdBox = New System.Windows.Forms.TextBox
		Me.NewPasswordBox = New System.Windows.Forms.TextBox
		Me.UserIdLabel = New System.Windows.Forms.Label
		Me.NewPasswordLabel = New System.Windows.Forms.Label
		Me.CancelButton = New System.Windows.Forms.Button
		Me.RetypePasswordBox = New System.Windows.Forms.TextBox
		Me.RetypePasswordLabel = New System.Windows.Forms.Label
		Me.SchoolIdBox = New System.Windows.Forms.TextBox
		Me.SchoolIdLabel = New System.Windows.Forms.Label
		Me.TestConnectionButton = New System.Windows.Forms.Button
		Me.DisableArchiveCheckBox = New System.Windows.Forms.CheckBox
		Me.SuspendLayout()
		'
		'OkButton
		'
		Me.OkButton.BackColor = System.Drawing.SystemColors.Control
		Me.OkButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
		Me.OkButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OkButton.Location = New System.Drawing.Point(115, 193)
		Me.OkButton.Name = "btnOK"
		Me.OkButton.Size = New System.Drawing.Size(90, 35)
		Me.OkButton.TabIndex = 20
		Me.OkButton.Text = "&Change"
		Me.OkButton.UseVisualStyleBackColor = False
		'
		'UserIdBox
		'
		Me.UserIdBox.BackColor = System.Drawing.SystemColors.Window
		Me.UserIdBox.ForeColor = System.Drawing.SystemColors.WindowText
		Me.UserIdBox.Location = New System.Drawing.Point(155, 75)
		Me.UserIdBox.MaxLength = 50
		Me.UserIdBox.Name = "txt_0"
		Me.UserIdBox.Size = New System.Drawing.Size(228, 23)
		Me.UserIdBox.TabIndex = 7
		'
		'NewPasswordBox
		'
		Me.NewPasswordBox.BackColor = System.Drawing.SystemColors.Window
		Me.NewPasswordBox.ForeColor = System.Drawing.SystemColors.WindowText
		Me.NewPasswordBox.Location = New System.Drawing.Point(155, 109)
		Me.NewPasswordBox.MaxLength = 12
		Me.NewPasswordBox.Name = "txt_1"
		Me.NewPasswordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.NewPasswordBox.Size = New System.Drawing.Size(148, 23)
		Me.NewPasswordBox.TabIndex = 9
		'
		'UserIdLabel
		'
		Me.UserIdLabel.BackColor = System.Drawing.Color.Transparent
		Me.UserIdLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
		Me.UserIdLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UserIdLabel.Location = New System.Drawing.Point(8, 76)
		Me.UserIdLabel.Name = "lbl_0"
		Me.UserIdLabel.Size = New System.Drawing.Size(74, 22)
		Me.UserIdLabel.TabIndex = 6
		Me.UserIdLabel.Text = "User ID"
		Me.UserIdLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'NewPasswordLabel
		'
		Me.NewPasswordLabel.BackColor = System.Drawing.Color.Transparent
		Me.NewPasswordLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
		Me.NewPasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.NewPasswordLabel.Location = New System.Drawing.Point(8, 110)
		Me.NewPasswordLabel.Name = "lbl_1"
		Me.NewPasswordLabel.Size = New System.Drawing.Size(126, 22)
		Me.NewPasswordLabel.TabIndex = 8
		Me.NewPasswordLabel.Text = "New Password"
		Me.NewPasswordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'CancelButton
		'
		Me.CancelButton.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
		Me.CancelButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CancelButton.Location = New System.Drawing.Point(262, 193)
		Me.CancelButton.Name = "btnCancel"
		Me.CancelButton.Size = New System.Drawing.Size(90, 35)
		Me.CancelButton.TabIndex = 21
		Me.CancelButton.Text = "&Close"
		Me.CancelButton.UseVisualStyleBackColor = False
		'
		'RetypePasswordBox
		'
		Me.RetypePasswordBox.BackColor = System.Drawing.SystemColors.Window
		Me.RetypePasswordBox.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RetypePasswordBox.Location = New System.Drawing.Point(155, 144)
		Me.RetypePasswordBox.MaxLength = 12
		Me.RetypePasswordBox.Name = "txt_2"
		Me.RetypePasswordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.RetypePasswordBox.Size = New System.Drawing.Size(228, 23)
		Me.RetypePasswordBox.TabIndex = 12
		'
		'RetypePasswordLabel
		'
		Me.RetypePasswordLabel.BackColor = System.Drawing.Color.Transparent
		Me.RetypePasswordLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
		Me.RetypePasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.RetypePasswordLabel.Location = New System.Drawing.Point(8, 145)
		Me.RetypePasswordLabel.Name = "Label1"
		Me.RetypePasswordLabel.Size = New System.Drawing.Size(137, 22)
		Me.RetypePasswordLabel.TabIndex = 11
		Me.RetypePasswordLabel.Text = "Retype Password"
		Me.RetypePasswordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'SchoolIdBox
		'
		Me.SchoolIdBox.BackColor = System.Drawing.SystemColors.ControlLight
		Me.SchoolIdBox.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SchoolIdBox.Location = New System.Drawing.Point(155, 40)
		Me.SchoolIdBox.MaxLength = 50
		Me.SchoolIdBox.Name = "txtSchoolID"
		Me.SchoolIdBox.ReadOnly = True
		Me.SchoolIdBox.Size = New System.Drawing.Size(228, 23)
		Me.SchoolIdBox.TabIndex = 2
		'
		'SchoolIdLabel
		'
		Me.SchoolIdLabel.BackColor = System.Drawing.Color.Transparent
		Me.SchoolIdLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
		Me.SchoolIdLabel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SchoolIdLabel.Location = New System.Drawing.Point(8, 42)
		Me.SchoolIdLabel.Name = "Label2"
		Me.SchoolIdLabel.Size = New System.Drawing.Size(74, 22)
		Me.SchoolIdLabel.TabIndex = 1
		Me.SchoolIdLabel.Text = "School ID"
		Me.SchoolIdLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'TestConnectionButton
		'
		Me.TestConnectionButton.BackColor = System.Drawing.SystemColors.Control
		Me.TestConnectionButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
		Me.TestConnectionButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TestConnectionButton.Location = New System.Drawing.Point(315, 103)
		Me.TestConnectionButton.Name = "btnTestConn"
		Me.TestConnectionButton.Size = New System.Drawing.Size(140, 35)
		Me.TestConnectionButton.TabIndex = 10
		Me.TestConnectionButton.Text = "Test Connection"
		Me.TestConnectionButton.UseVisualStyleBackColor = False
		'
		'DisableArchiveCheckBox
		'
		Me.DisableArchiveCheckBox.AutoSize = True
		Me.DisableArchiveCheckBox.Font = New System.Drawing.Font("Arial", 8.0!)
		Me.DisableArchiveCheckBox.Location = New System.Drawing.Point(155, 10)
		Me.DisableArchiveCheckBox.Name = "cbxDisableArchive"
		Me.DisableArchiveCheckBox.Size = New System.Drawing.Size(127, 20)
		Me.DisableArchiveCheckBox.TabIndex = 0
		Me.DisableArchiveCheckBox.Text = "Disable Archive"
		Me.DisableArchiveCheckBox.UseVisualStyleBackColor = True
		'
		'ArchiveSettingsForm
		'
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(466, 243)
		Me.Controls.Add(Me.DisableArchiveCheckBox)
		Me.Controls.Add(Me.TestConnectionButton)
		Me.Controls.Add(Me.SchoolIdBox)
		Me.Controls.Add(Me.SchoolIdLabel)
		Me.Controls.Add(Me.RetypePasswordBox)
		Me.Controls.Add(Me.RetypePasswordLabel)
		Me.Controls.Add(Me.CancelButton)
		Me.Controls.Add(Me.OkButton)
		Me.Controls.Add(Me.NewPasswordBox)
		Me.Controls.Add(Me.UserIdBox)
		Me.Controls.Add(Me.NewPasswordLabel)
		Me.Controls.Add(Me.UserIdLabel)
		Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmArchiveSettings"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Archive Setting"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
