<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActionInfoForm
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
        Me.IntroLabel = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ActionGroupBox = New System.Windows.Forms.GroupBox()
        Me.ActionTextBox = New System.Windows.Forms.TextBox()
        Me.ActionGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.IntroLabel.AutoSize = True
        Me.IntroLabel.Font = New System.Drawing.Font("Courier New", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IntroLabel.Location = New System.Drawing.Point(12, 14)
        Me.IntroLabel.Name = "Label1"
        Me.IntroLabel.Size = New System.Drawing.Size(579, 20)
        Me.IntroLabel.TabIndex = 0
        Me.IntroLabel.Text = "To proceed further, we need you to send us the following,"
        '
        'btnClose
        '
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.Location = New System.Drawing.Point(659, 391)
        Me.CloseButton.Name = "btnClose"
        Me.CloseButton.Size = New System.Drawing.Size(154, 35)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.ActionGroupBox.Controls.Add(Me.ActionTextBox)
        Me.ActionGroupBox.Location = New System.Drawing.Point(7, 47)
        Me.ActionGroupBox.Name = "GroupBox1"
        Me.ActionGroupBox.Size = New System.Drawing.Size(806, 337)
        Me.ActionGroupBox.TabIndex = 2
        Me.ActionGroupBox.TabStop = False
        Me.ActionGroupBox.Text = "Action Needed:"
        '
        'txtAction
        '
        Me.ActionTextBox.Font = New System.Drawing.Font("Courier New", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActionTextBox.Location = New System.Drawing.Point(8, 25)
        Me.ActionTextBox.Multiline = True
        Me.ActionTextBox.Name = "txtAction"
        Me.ActionTextBox.ReadOnly = True
        Me.ActionTextBox.Size = New System.Drawing.Size(790, 302)
        Me.ActionTextBox.TabIndex = 1
        '
        'frmActionInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(822, 450)
        Me.Controls.Add(Me.ActionGroupBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.IntroLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmActionInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User Action"
        Me.ActionGroupBox.ResumeLayout(False)
        Me.ActionGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IntroLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ActionGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ActionTextBox As System.Windows.Forms.TextBox
End Class
