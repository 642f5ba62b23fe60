''' <summary>
''' The borderless "please wait" window that long jobs show while they run; they write progress
''' into MessageLabel, refresh it, and close it when done. Laid out like TalmeLin's frmStatus.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class StatusForm
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'MessageLabel
        '
        Me.MessageLabel.BackColor = System.Drawing.Color.Transparent
        Me.MessageLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MessageLabel.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageLabel.ForeColor = System.Drawing.Color.DarkGray
        Me.MessageLabel.Location = New System.Drawing.Point(5, 7)
        Me.MessageLabel.Name = "lblPRGMSG"
        Me.MessageLabel.Size = New System.Drawing.Size(396, 40)
        Me.MessageLabel.TabIndex = 0
        Me.MessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(407, 54)
        Me.Controls.Add(Me.MessageLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmStatus"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmStatus"
        Me.ResumeLayout(False)
    End Sub
    ''' <summary>
    ''' Created in InitializeComponent, whose Name property gives this label "lblPRGMSG".
    ''' </summary>
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
End Class
