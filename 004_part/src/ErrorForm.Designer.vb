<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ErrorForm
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
        Me.ErrorGroup = New System.Windows.Forms.GroupBox()
        Me.ErrorMessageBox = New System.Windows.Forms.TextBox()
        Me.StopButton = New System.Windows.Forms.Button()
        Me.ContinueButton = New System.Windows.Forms.Button()
        Me.ErrorGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorGroup
        '
        Me.ErrorGroup.AutoSize = True
        Me.ErrorGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ErrorGroup.Controls.Add(Me.ErrorMessageBox)
        Me.ErrorGroup.Font = New System.Drawing.Font("Arial", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorGroup.ForeColor = System.Drawing.Color.Red
        Me.ErrorGroup.Location = New System.Drawing.Point(5, 9)
        Me.ErrorGroup.Name = "fraError"
        Me.ErrorGroup.Size = New System.Drawing.Size(851, 554)
        Me.ErrorGroup.TabIndex = 1
        Me.ErrorGroup.TabStop = False
        Me.ErrorGroup.Text = "[ Error ]"
        '
        'ErrorMessageBox
        '
        Me.ErrorMessageBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ErrorMessageBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ErrorMessageBox.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorMessageBox.ForeColor = System.Drawing.Color.Black
        Me.ErrorMessageBox.Location = New System.Drawing.Point(3, 31)
        Me.ErrorMessageBox.Multiline = True
        Me.ErrorMessageBox.Name = "txtErrMsg"
        Me.ErrorMessageBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ErrorMessageBox.Size = New System.Drawing.Size(831, 499)
        Me.ErrorMessageBox.TabIndex = 2
        '
        'StopButton
        '
        Me.StopButton.BackColor = System.Drawing.SystemColors.Info
        Me.StopButton.Font = New System.Drawing.Font("Arial", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StopButton.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StopButton.Location = New System.Drawing.Point(481, 580)
        Me.StopButton.Name = "cmdStop"
        Me.StopButton.Size = New System.Drawing.Size(82, 37)
        Me.StopButton.TabIndex = 5
        Me.StopButton.Text = "Stop"
        Me.StopButton.UseVisualStyleBackColor = False
        '
        'ContinueButton
        '
        Me.ContinueButton.BackColor = System.Drawing.SystemColors.Info
        Me.ContinueButton.Font = New System.Drawing.Font("Arial", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContinueButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ContinueButton.Location = New System.Drawing.Point(584, 580)
        Me.ContinueButton.Name = "cmdERROR"
        Me.ContinueButton.Size = New System.Drawing.Size(255, 37)
        Me.ContinueButton.TabIndex = 4
        Me.ContinueButton.Text = "Continue Next Form"
        Me.ContinueButton.UseVisualStyleBackColor = False
        '
        'ErrorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(871, 648)
        Me.ControlBox = False
        Me.Controls.Add(Me.StopButton)
        Me.Controls.Add(Me.ContinueButton)
        Me.Controls.Add(Me.ErrorGroup)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmError"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ErrorGroup.ResumeLayout(False)
        Me.ErrorGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ErrorGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ErrorMessageBox As System.Windows.Forms.TextBox
    Friend WithEvents StopButton As System.Windows.Forms.Button
    Friend WithEvents ContinueButton As System.Windows.Forms.Button
End Class
