<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanErrorForm2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScanErrorForm2))
        Me.MessageBox = New System.Windows.Forms.TextBox
        Me.CaptionLabel = New System.Windows.Forms.Label
        Me.MainPanel = New System.Windows.Forms.Panel
        Me.CloseButton = New System.Windows.Forms.Button
        Me.MainPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MessageBox
        '
        Me.MessageBox.BackColor = System.Drawing.Color.Snow
        Me.MessageBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MessageBox.Cursor = System.Windows.Forms.Cursors.No
        Me.MessageBox.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.MessageBox.Location = New System.Drawing.Point(6, 30)
        Me.MessageBox.Multiline = True
        Me.MessageBox.Name = "txtMsg"
        Me.MessageBox.ReadOnly = True
        Me.MessageBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.MessageBox.Size = New System.Drawing.Size(426, 467)
        Me.MessageBox.TabIndex = 2
        '
        'CaptionLabel
        '
        Me.CaptionLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CaptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CaptionLabel.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CaptionLabel.ForeColor = System.Drawing.Color.DarkSalmon
        Me.CaptionLabel.Location = New System.Drawing.Point(5, 4)
        Me.CaptionLabel.Name = "lblCAPTION"
        Me.CaptionLabel.Size = New System.Drawing.Size(399, 24)
        Me.CaptionLabel.TabIndex = 4
        Me.CaptionLabel.Text = " Scan Errors :-"
        Me.CaptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainPanel
        '
        Me.MainPanel.BackColor = System.Drawing.Color.White
        Me.MainPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MainPanel.Controls.Add(Me.MessageBox)
        Me.MainPanel.Controls.Add(Me.CaptionLabel)
        Me.MainPanel.Controls.Add(Me.CloseButton)
        Me.MainPanel.Location = New System.Drawing.Point(2, 2)
        Me.MainPanel.Name = "Panel1"
        Me.MainPanel.Size = New System.Drawing.Size(438, 504)
        Me.MainPanel.TabIndex = 5
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Tomato
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.Ivory
        Me.CloseButton.Location = New System.Drawing.Point(407, 4)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(25, 24)
        Me.CloseButton.TabIndex = 0
        Me.CloseButton.Text = "X"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ScanErrorForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(442, 507)
        Me.Controls.Add(Me.MainPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmError"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scan Errors"
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MessageBox As System.Windows.Forms.TextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
End Class
