<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatus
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatus))
        Me.lblPRGMSG = New System.Windows.Forms.Label()
        Me.btnCLOSE = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPRGMSG
        '
        Me.lblPRGMSG.BackColor = System.Drawing.Color.Transparent
        Me.lblPRGMSG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPRGMSG.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPRGMSG.ForeColor = System.Drawing.Color.DarkGray
        Me.lblPRGMSG.Location = New System.Drawing.Point(5, 7)
        Me.lblPRGMSG.Name = "lblPRGMSG"
        Me.lblPRGMSG.Size = New System.Drawing.Size(396, 40)
        Me.lblPRGMSG.TabIndex = 0
        Me.lblPRGMSG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCLOSE
        '
        Me.btnCLOSE.BackgroundImage = CType(resources.GetObject("btnCLOSE.BackgroundImage"), System.Drawing.Image)
        Me.btnCLOSE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCLOSE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCLOSE.Location = New System.Drawing.Point(382, 8)
        Me.btnCLOSE.Name = "btnCLOSE"
        Me.btnCLOSE.Size = New System.Drawing.Size(18, 16)
        Me.btnCLOSE.TabIndex = 1
        Me.btnCLOSE.UseVisualStyleBackColor = True
        Me.btnCLOSE.Visible = False
        '
        'frmStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(407, 54)
        Me.Controls.Add(Me.btnCLOSE)
        Me.Controls.Add(Me.lblPRGMSG)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmStatus"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmStatus"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPRGMSG As System.Windows.Forms.Label
    Friend WithEvents btnCLOSE As System.Windows.Forms.Button
End Class
