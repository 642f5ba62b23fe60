<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicensePrompt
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLicensePrompt))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ToolTipOpt1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipOpt2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtLic = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font(My.Resources.fontName, 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(650, 26)
        Me.Button1.Name = My.Resources.ButtonURL
        Me.Button1.Size = New System.Drawing.Size(96, 43)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = My.Resources.ButtonURL_text
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Font = New System.Drawing.Font(My.Resources.fontName, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 260)
        Me.GroupBox1.Name = My.Resources.gbURL
        Me.GroupBox1.Size = New System.Drawing.Size(440, 85)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = My.Resources.gbURL_text
        Me.ToolTipOpt2.SetToolTip(Me.GroupBox1, resources.GetString(My.Resources.tips & "49"))
        Me.GroupBox1.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font(My.Resources.fontName, 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(8, 30)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = My.Resources.TextBox3
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(636, 39)
        Me.TextBox2.TabIndex = 7
        Me.TextBox2.Text = My.Resources.txt14
        Me.ToolTipOpt2.SetToolTip(Me.TextBox2, resources.GetString(My.Resources.tips & "x"))
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(My.Resources.fontName, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = My.Resources.Label3
        Me.Label3.Size = New System.Drawing.Size(669, 19)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = My.Resources.lbl23
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Font = New System.Drawing.Font(My.Resources.fontName, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 85)
        Me.GroupBox2.Name = My.Resources.gbLic
        Me.GroupBox2.Size = New System.Drawing.Size(678, 151)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = My.Resources.gbLic_text
        Me.ToolTipOpt1.SetToolTip(Me.GroupBox2, resources.GetString(My.Resources.tips & "32"))
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font(My.Resources.fontName, 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(10, 26)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = My.Resources.TextBox2
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(659, 107)
        Me.TextBox1.TabIndex = 6
        Me.TextBox1.Text = My.Resources.sTest16a
        Me.ToolTipOpt1.SetToolTip(Me.TextBox1, resources.GetString(My.Resources.tips & "49"))
        '
        'ToolTipOpt1
        '
        Me.ToolTipOpt1.IsBalloon = True
        Me.ToolTipOpt1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTipOpt1.ToolTipTitle = My.Resources.Label1
        '
        'ToolTipOpt2
        '
        Me.ToolTipOpt2.IsBalloon = True
        Me.ToolTipOpt2.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTipOpt2.ToolTipTitle = My.Resources.GroupBox1
        '
        'txtLic
        '
        Me.txtLic.Font = New System.Drawing.Font(My.Resources.fontName, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLic.Location = New System.Drawing.Point(22, 42)
        Me.txtLic.Name = My.Resources.txtLic
        Me.txtLic.ReadOnly = True
        Me.txtLic.Size = New System.Drawing.Size(659, 26)
        Me.txtLic.TabIndex = 8
        '
        'frmLicensePrompt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(876, 242)
        Me.Controls.Add(Me.txtLic)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject(My.Resources.icon0), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(886, 265)
        Me.Name = My.Resources.frmLP
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = My.Resources.frmLP_text
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents ToolTipOpt1 As ToolTip
    Friend WithEvents ToolTipOpt2 As ToolTip
    Friend WithEvents txtLic As TextBox
End Class
