<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangePasswordForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents PendingItems As System.Collections.ArrayList
    Friend WithEvents ProcessedItems As System.Collections.ArrayList
    Friend WithEvents ErrorItems As System.Collections.ArrayList
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents NewPasswordBox As System.Windows.Forms.TextBox
    Friend WithEvents UserIdBox As System.Windows.Forms.TextBox
    Friend WithEvents NewPasswordLabel As System.Windows.Forms.Label
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents RetypePasswordBox As System.Windows.Forms.TextBox
    Friend WithEvents RetypePasswordLabel As System.Windows.Forms.Label
    Friend WithEvents UserIdLabel As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.UserIdBox = New System.Windows.Forms.TextBox()
        Me.NewPasswordBox = New System.Windows.Forms.TextBox()
        Me.UserIdLabel = New System.Windows.Forms.Label()
        Me.NewPasswordLabel = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.RetypePasswordBox = New System.Windows.Forms.TextBox()
        Me.RetypePasswordLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.OkButton.BackColor = System.Drawing.SystemColors.Control
        Me.OkButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OkButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OkButton.Location = New System.Drawing.Point(79, 126)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(82, 35)
        Me.OkButton.TabIndex = 8
        Me.OkButton.Text = "&Change"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'txt_0
        '
        Me.UserIdBox.BackColor = System.Drawing.SystemColors.Window
        Me.UserIdBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UserIdBox.Location = New System.Drawing.Point(155, 13)
        Me.UserIdBox.MaxLength = 15
        Me.UserIdBox.Name = "txt_0"
        Me.UserIdBox.ReadOnly = True
        Me.UserIdBox.Size = New System.Drawing.Size(228, 23)
        Me.UserIdBox.TabIndex = 1
        '
        'txt_1
        '
        Me.NewPasswordBox.BackColor = System.Drawing.SystemColors.Window
        Me.NewPasswordBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NewPasswordBox.Location = New System.Drawing.Point(155, 47)
        Me.NewPasswordBox.MaxLength = 12
        Me.NewPasswordBox.Name = "txt_1"
        Me.NewPasswordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.NewPasswordBox.Size = New System.Drawing.Size(228, 23)
        Me.NewPasswordBox.TabIndex = 3
        '
        'lbl_0
        '
        Me.UserIdLabel.BackColor = System.Drawing.Color.Transparent
        Me.UserIdLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserIdLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UserIdLabel.Location = New System.Drawing.Point(8, 14)
        Me.UserIdLabel.Name = "lbl_0"
        Me.UserIdLabel.Size = New System.Drawing.Size(74, 22)
        Me.UserIdLabel.TabIndex = 0
        Me.UserIdLabel.Text = "User ID"
        '
        'lbl_1
        '
        Me.NewPasswordLabel.BackColor = System.Drawing.Color.Transparent
        Me.NewPasswordLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewPasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NewPasswordLabel.Location = New System.Drawing.Point(8, 48)
        Me.NewPasswordLabel.Name = "lbl_1"
        Me.NewPasswordLabel.Size = New System.Drawing.Size(126, 22)
        Me.NewPasswordLabel.TabIndex = 2
        Me.NewPasswordLabel.Text = "New Password"
        '
        'btnCancel
        '
        Me.CancelButton.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton.Location = New System.Drawing.Point(215, 126)
        Me.CancelButton.Name = "btnCancel"
        Me.CancelButton.Size = New System.Drawing.Size(82, 35)
        Me.CancelButton.TabIndex = 9
        Me.CancelButton.Text = "&Cancel"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'txt_2
        '
        Me.RetypePasswordBox.BackColor = System.Drawing.SystemColors.Window
        Me.RetypePasswordBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RetypePasswordBox.Location = New System.Drawing.Point(155, 82)
        Me.RetypePasswordBox.MaxLength = 12
        Me.RetypePasswordBox.Name = "txt_2"
        Me.RetypePasswordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.RetypePasswordBox.Size = New System.Drawing.Size(228, 23)
        Me.RetypePasswordBox.TabIndex = 5
        '
        'Label1
        '
        Me.RetypePasswordLabel.BackColor = System.Drawing.Color.Transparent
        Me.RetypePasswordLabel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RetypePasswordLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RetypePasswordLabel.Location = New System.Drawing.Point(8, 83)
        Me.RetypePasswordLabel.Name = "Label1"
        Me.RetypePasswordLabel.Size = New System.Drawing.Size(137, 22)
        Me.RetypePasswordLabel.TabIndex = 4
        Me.RetypePasswordLabel.Text = "Retype Password"
        '
        'frmChangePwd
        '
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(391, 193)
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
        Me.Name = "frmChangePwd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Change Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
