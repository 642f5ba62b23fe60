<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrompt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrompt))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtb = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLic = New System.Windows.Forms.TextBox()
        Me.ToolTipOpt1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipOpt2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnInstall = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ToolTipInstall = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtb)
        Me.GroupBox2.Font = New System.Drawing.Font(MSGothic.Arial_Narrow, 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(18, 99)
        Me.GroupBox2.Name = MSGothic.GroupBox2
        Me.GroupBox2.Size = New System.Drawing.Size(678, 151)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = MSGothic.Overview
        Me.ToolTipOpt2.SetToolTip(Me.GroupBox2, resources.GetString(MSGothic.GroupBox2_ToolTip))
        '
        'txtb
        '
        Me.txtb.Font = New System.Drawing.Font(MSGothic.Microsoft_Sans_Serif, 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtb.Location = New System.Drawing.Point(10, 26)
        Me.txtb.Multiline = True
        Me.txtb.Name = MSGothic.txtB
        Me.txtb.ReadOnly = True
        Me.txtb.Size = New System.Drawing.Size(659, 107)
        Me.txtb.TabIndex = 6
        Me.txtb.Text = MSGothic.OverviewText
        Me.ToolTipOpt1.SetToolTip(Me.txtb, resources.GetString(MSGothic.txtb_ToolTip))
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font(MSGothic.Arial_Narrow2, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 23)
        Me.Label3.Name = MSGothic.Label3
        Me.Label3.Size = New System.Drawing.Size(665, 19)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = MSGothic.MustInstallPrompt
        '
        'txtLic
        '
        Me.txtLic.Font = New System.Drawing.Font(MSGothic.Arial_Narrow1, 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLic.Location = New System.Drawing.Point(28, 56)
        Me.txtLic.Name = MSGothic.txtLic
        Me.txtLic.ReadOnly = True
        Me.txtLic.Size = New System.Drawing.Size(659, 26)
        Me.txtLic.TabIndex = 1
        '
        'ToolTipOpt1
        '
        Me.ToolTipOpt1.IsBalloon = True
        Me.ToolTipOpt1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTipOpt1.ToolTipTitle = MSGothic.MICROSOFT_TIMES_NEW_ROMAN
        '
        'ToolTipOpt2
        '
        Me.ToolTipOpt2.IsBalloon = True
        Me.ToolTipOpt2.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTipOpt2.ToolTipTitle = MSGothic.Sisyphus_SH_Bold
        '
        'btnInstall
        '
        Me.btnInstall.Font = New System.Drawing.Font(MSGothic.Sisyphus_SH_Text, 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInstall.Location = New System.Drawing.Point(363, 256)
        Me.btnInstall.Name = MSGothic.btnInstall
        Me.btnInstall.Size = New System.Drawing.Size(159, 33)
        Me.btnInstall.TabIndex = 12
        Me.btnInstall.Text = MSGothic.InstallLicense
        Me.ToolTipInstall.SetToolTip(Me.btnInstall, MSGothic.Install_License_Tooltip)
        Me.btnInstall.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font(MSGothic.Sisyphus_SH_Text1, 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(537, 256)
        Me.btnClose.Name = MSGothic.btnClose
        Me.btnClose.Size = New System.Drawing.Size(159, 33)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = MSGothic.Close1
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'ToolTipInstall
        '
        Me.ToolTipInstall.AutoPopDelay = 5000
        Me.ToolTipInstall.InitialDelay = 500
        Me.ToolTipInstall.IsBalloon = True
        Me.ToolTipInstall.ReshowDelay = 50
        Me.ToolTipInstall.ShowAlways = True
        Me.ToolTipInstall.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTipInstall.ToolTipTitle = MSGothic.MICROSOFT
        '
        'frmPrompt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(711, 314)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnInstall)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtLic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject(MSGothic.frmPromptFrm), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = MSGothic.frmPrompt_vb
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = MSGothic.Missing_License_File
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtb As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLic As System.Windows.Forms.TextBox
    Friend WithEvents ToolTipOpt1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTipOpt2 As System.Windows.Forms.ToolTip
    Friend WithEvents btnInstall As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ToolTipInstall As System.Windows.Forms.ToolTip
End Class
