<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsForm5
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsForm5))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtSTPProgramPath = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtSTPImagePath = New System.Windows.Forms.TextBox()
        Me.txtSTPProfilesPath = New System.Windows.Forms.TextBox()
        Me.txtSTPDataPath = New System.Windows.Forms.TextBox()
        Me.txtSTPAppPath2 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkInitialiseDB = New System.Windows.Forms.CheckBox()
        Me.lblRSPTYPETEXT = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me._radNUMBERIC = New System.Windows.Forms.RadioButton()
        Me.radALPHA = New System.Windows.Forms.RadioButton()
        Me.txtAppsTitle = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDataPath = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRptPath2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtImageStorePath = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnCOLSEL = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnCOLORSAVE = New System.Windows.Forms.Button()
        Me._btnCOLORBOTTOM = New System.Windows.Forms.Button()
        Me.btnCOLORBG2 = New System.Windows.Forms.Button()
        Me.btnCOLORRESET2 = New System.Windows.Forms.Button()
        Me.btnCOLORPANEL = New System.Windows.Forms.Button()
        Me.btnCOLORTOP = New System.Windows.Forms.Button()
        Me._lblCOLORSET = New System.Windows.Forms.Label()
        Me.btnCANCEL = New System.Windows.Forms.Button()
        Me._btnOK = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.txtSTPProgramPath)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtSTPImagePath)
        Me.GroupBox1.Controls.Add(Me.txtSTPProfilesPath)
        Me.GroupBox1.Controls.Add(Me.txtSTPDataPath)
        Me.GroupBox1.Controls.Add(Me.txtSTPAppPath2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'txtSTPProgramPath
        '
        Me.txtSTPProgramPath.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtSTPProgramPath, "txtSTPProgramPath")
        Me.txtSTPProgramPath.Name = "txtSTPProgramPath"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Name = "Label10"
        '
        'txtSTPImagePath
        '
        Me.txtSTPImagePath.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtSTPImagePath, "txtSTPImagePath")
        Me.txtSTPImagePath.Name = "txtSTPImagePath"
        '
        'txtSTPProfilesPath
        '
        Me.txtSTPProfilesPath.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtSTPProfilesPath, "txtSTPProfilesPath")
        Me.txtSTPProfilesPath.Name = "txtSTPProfilesPath"
        '
        'txtSTPDataPath
        '
        Me.txtSTPDataPath.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtSTPDataPath, "txtSTPDataPath")
        Me.txtSTPDataPath.Name = "txtSTPDataPath"
        '
        'txtSTPAppPath2
        '
        Me.txtSTPAppPath2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtSTPAppPath2, "txtSTPAppPath")
        Me.txtSTPAppPath2.Name = "txtSTPAppPath"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Name = "Label4"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.chkInitialiseDB)
        Me.GroupBox2.Controls.Add(Me.lblRSPTYPETEXT)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me._radNUMBERIC)
        Me.GroupBox2.Controls.Add(Me.radALPHA)
        Me.GroupBox2.Controls.Add(Me.txtAppsTitle)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtDataPath)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtRptPath2)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtImageStorePath)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'chkInitialiseDB
        '
        resources.ApplyResources(Me.chkInitialiseDB, "chkInitialiseDB")
        Me.chkInitialiseDB.ForeColor = System.Drawing.Color.Teal
        Me.chkInitialiseDB.Name = "chkInitialiseDB"
        Me.chkInitialiseDB.UseVisualStyleBackColor = True
        '
        'lblRSPTYPETEXT
        '
        resources.ApplyResources(Me.lblRSPTYPETEXT, "lblRSPTYPETEXT")
        Me.lblRSPTYPETEXT.ForeColor = System.Drawing.Color.Black
        Me.lblRSPTYPETEXT.Name = "lblRSPTYPETEXT"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        '_radNUMBERIC
        '
        resources.ApplyResources(Me._radNUMBERIC, "radNUMBERIC")
        Me._radNUMBERIC.BackColor = System.Drawing.Color.Transparent
        Me._radNUMBERIC.ForeColor = System.Drawing.Color.Black
        Me._radNUMBERIC.Name = "radNUMBERIC"
        Me._radNUMBERIC.UseVisualStyleBackColor = False
        '
        'radALPHA
        '
        resources.ApplyResources(Me.radALPHA, "radALPHA")
        Me.radALPHA.BackColor = System.Drawing.Color.Transparent
        Me.radALPHA.Checked = True
        Me.radALPHA.ForeColor = System.Drawing.Color.Black
        Me.radALPHA.Name = "radALPHA"
        Me.radALPHA.TabStop = True
        Me.radALPHA.UseVisualStyleBackColor = False
        '
        'txtAppsTitle
        '
        Me.txtAppsTitle.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtAppsTitle, "txtAppsTitle")
        Me.txtAppsTitle.Name = "txtAppsTitle"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'txtDataPath
        '
        Me.txtDataPath.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtDataPath, "txtDataPath")
        Me.txtDataPath.Name = "txtDataPath"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'txtRptPath2
        '
        Me.txtRptPath2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtRptPath2, "txtRptPath")
        Me.txtRptPath2.Name = "txtRptPath"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label9.Name = "Label9"
        '
        'txtImageStorePath
        '
        Me.txtImageStorePath.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.txtImageStorePath, "txtImageStorePath")
        Me.txtImageStorePath.Name = "txtImageStorePath"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Name = "Label8"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnCOLSEL)
        Me.GroupBox3.Controls.Add(Me.Panel3)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'btnCOLSEL
        '
        Me.btnCOLSEL.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.btnCOLSEL, "btnCOLSEL")
        Me.btnCOLSEL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCOLSEL.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnCOLSEL.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnCOLSEL.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnCOLSEL.ForeColor = System.Drawing.Color.Teal
        Me.btnCOLSEL.Image = ImageResources.page_copy_small
        Me.btnCOLSEL.Name = "btnCOLSEL"
        Me.btnCOLSEL.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.btnCOLORSAVE)
        Me.Panel3.Controls.Add(Me._btnCOLORBOTTOM)
        Me.Panel3.Controls.Add(Me.btnCOLORBG2)
        Me.Panel3.Controls.Add(Me.btnCOLORRESET2)
        Me.Panel3.Controls.Add(Me.btnCOLORPANEL)
        Me.Panel3.Controls.Add(Me.btnCOLORTOP)
        Me.Panel3.Controls.Add(Me._lblCOLORSET)
        Me.Panel3.Name = "Panel3"
        '
        'btnCOLORSAVE
        '
        Me.btnCOLORSAVE.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnCOLORSAVE, "btnCOLORSAVE")
        Me.btnCOLORSAVE.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnCOLORSAVE.FlatAppearance.BorderSize = 2
        Me.btnCOLORSAVE.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.btnCOLORSAVE.Name = "btnCOLORSAVE"
        Me.btnCOLORSAVE.UseVisualStyleBackColor = False
        '
        '_btnCOLORBOTTOM
        '
        Me._btnCOLORBOTTOM.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me._btnCOLORBOTTOM, "btnCOLORBOTTOM")
        Me._btnCOLORBOTTOM.Name = "btnCOLORBOTTOM"
        Me._btnCOLORBOTTOM.UseVisualStyleBackColor = False
        '
        'btnCOLORBG2
        '
        Me.btnCOLORBG2.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.btnCOLORBG2, "btnCOLORBG")
        Me.btnCOLORBG2.Name = "btnCOLORBG"
        Me.btnCOLORBG2.UseVisualStyleBackColor = False
        '
        'btnCOLORRESET2
        '
        Me.btnCOLORRESET2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnCOLORRESET2, "btnCOLORRESET")
        Me.btnCOLORRESET2.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnCOLORRESET2.FlatAppearance.BorderSize = 2
        Me.btnCOLORRESET2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.btnCOLORRESET2.Name = "btnCOLORRESET"
        Me.btnCOLORRESET2.UseVisualStyleBackColor = False
        '
        'btnCOLORPANEL
        '
        Me.btnCOLORPANEL.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnCOLORPANEL, "btnCOLORPANEL")
        Me.btnCOLORPANEL.Name = "btnCOLORPANEL"
        Me.btnCOLORPANEL.UseVisualStyleBackColor = False
        '
        'btnCOLORTOP
        '
        Me.btnCOLORTOP.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.btnCOLORTOP, "btnCOLORTOP")
        Me.btnCOLORTOP.Name = "btnCOLORTOP"
        Me.btnCOLORTOP.UseVisualStyleBackColor = False
        '
        '_lblCOLORSET
        '
        Me._lblCOLORSET.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me._lblCOLORSET, "lblCOLORSET")
        Me._lblCOLORSET.ForeColor = System.Drawing.Color.Teal
        Me._lblCOLORSET.Name = "lblCOLORSET"
        '
        'btnCANCEL
        '
        Me.btnCANCEL.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.btnCANCEL, "btnCANCEL")
        Me.btnCANCEL.BackColor = System.Drawing.Color.Lime
        Me.btnCANCEL.FlatAppearance.BorderColor = System.Drawing.Color.Teal
        Me.btnCANCEL.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnCANCEL.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Teal
        Me.btnCANCEL.Image = ImageResources.page_cancel_small
        Me.btnCANCEL.Name = "btnCANCEL"
        Me.btnCANCEL.UseVisualStyleBackColor = False
        '
        '_btnOK
        '
        resources.ApplyResources(Me._btnOK, "btnOK")
        Me._btnOK.BackColor = System.Drawing.Color.Lime
        Me._btnOK.FlatAppearance.BorderColor = System.Drawing.Color.Teal
        Me._btnOK.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Teal
        Me._btnOK.Image = ImageResources.save_1_small
        Me._btnOK.Name = "btnOK"
        Me._btnOK.UseVisualStyleBackColor = False
        '
        'SettingsForm5
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnCANCEL)
        Me.Controls.Add(Me._btnOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettingSurvey"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSTPAppPath2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSTPImagePath As System.Windows.Forms.TextBox
    Friend WithEvents txtSTPProfilesPath As System.Windows.Forms.TextBox
    Friend WithEvents txtSTPDataPath As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRptPath2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtImageStorePath As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSTPProgramPath As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDataPath As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCANCEL As System.Windows.Forms.Button
    Friend WithEvents _btnOK As System.Windows.Forms.Button
    Friend WithEvents txtAppsTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents _radNUMBERIC As System.Windows.Forms.RadioButton
    Friend WithEvents radALPHA As System.Windows.Forms.RadioButton
    Friend WithEvents lblRSPTYPETEXT As System.Windows.Forms.Label
    Friend WithEvents chkInitialiseDB As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCOLSEL As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnCOLORSAVE As System.Windows.Forms.Button
    Friend WithEvents _btnCOLORBOTTOM As System.Windows.Forms.Button
    Friend WithEvents btnCOLORBG2 As System.Windows.Forms.Button
    Friend WithEvents btnCOLORRESET2 As System.Windows.Forms.Button
    Friend WithEvents btnCOLORPANEL As System.Windows.Forms.Button
    Friend WithEvents btnCOLORTOP As System.Windows.Forms.Button
    Friend WithEvents _lblCOLORSET As System.Windows.Forms.Label
End Class
