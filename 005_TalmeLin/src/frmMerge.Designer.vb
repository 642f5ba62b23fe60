<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMerge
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMerge))
        Me.chkLBCLASSLIST = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCLASSNAME = New System.Windows.Forms.TextBox()
        Me.btnCLOSE = New System.Windows.Forms.Button()
        Me.btnCLEAR = New System.Windows.Forms.Button()
        Me.btnSELECTALL = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'chkLBCLASSLIST
        '
        Me.chkLBCLASSLIST.BackColor = System.Drawing.Color.GhostWhite
        Me.chkLBCLASSLIST.CheckOnClick = True
        Me.chkLBCLASSLIST.ColumnWidth = 290
        Me.chkLBCLASSLIST.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.chkLBCLASSLIST.FormattingEnabled = True
        Me.chkLBCLASSLIST.IntegralHeight = False
        Me.chkLBCLASSLIST.Location = New System.Drawing.Point(7, 97)
        Me.chkLBCLASSLIST.Margin = New System.Windows.Forms.Padding(4)
        Me.chkLBCLASSLIST.MultiColumn = True
        Me.chkLBCLASSLIST.Name = "chkLBCLASSLIST"
        Me.chkLBCLASSLIST.Size = New System.Drawing.Size(582, 298)
        Me.chkLBCLASSLIST.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(7, 12)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 23)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Test Title :"
        Me.Label1.Visible = False
        '
        'txtCLASSNAME
        '
        Me.txtCLASSNAME.BackColor = System.Drawing.Color.Ivory
        Me.txtCLASSNAME.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtCLASSNAME.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtCLASSNAME.Location = New System.Drawing.Point(92, 9)
        Me.txtCLASSNAME.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCLASSNAME.MaxLength = 50
        Me.txtCLASSNAME.Name = "txtCLASSNAME"
        Me.txtCLASSNAME.Size = New System.Drawing.Size(420, 26)
        Me.txtCLASSNAME.TabIndex = 0
        Me.txtCLASSNAME.Visible = False
        '
        'btnCLOSE
        '
        Me.btnCLOSE.BackColor = System.Drawing.Color.Yellow
        Me.btnCLOSE.BackgroundImage = CType(resources.GetObject("btnCLOSE.BackgroundImage"), System.Drawing.Image)
        Me.btnCLOSE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCLOSE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCLOSE.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCLOSE.ForeColor = System.Drawing.Color.DimGray
        Me.btnCLOSE.Location = New System.Drawing.Point(442, 407)
        Me.btnCLOSE.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCLOSE.Name = "btnCLOSE"
        Me.btnCLOSE.Size = New System.Drawing.Size(145, 45)
        Me.btnCLOSE.TabIndex = 53
        Me.btnCLOSE.Text = "CANCEL"
        Me.btnCLOSE.UseVisualStyleBackColor = False
        '
        'btnCLEAR
        '
        Me.btnCLEAR.BackColor = System.Drawing.Color.Yellow
        Me.btnCLEAR.BackgroundImage = CType(resources.GetObject("btnCLEAR.BackgroundImage"), System.Drawing.Image)
        Me.btnCLEAR.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCLEAR.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCLEAR.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCLEAR.ForeColor = System.Drawing.Color.DimGray
        Me.btnCLEAR.Location = New System.Drawing.Point(152, 407)
        Me.btnCLEAR.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCLEAR.Name = "btnCLEAR"
        Me.btnCLEAR.Size = New System.Drawing.Size(145, 45)
        Me.btnCLEAR.TabIndex = 3
        Me.btnCLEAR.Text = "CLEAR ALL"
        Me.btnCLEAR.UseVisualStyleBackColor = False
        '
        'btnSELECTALL
        '
        Me.btnSELECTALL.BackColor = System.Drawing.Color.Yellow
        Me.btnSELECTALL.BackgroundImage = Global.TalmeLin.My.Resources.Resources.BGLabelBox02
        Me.btnSELECTALL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSELECTALL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSELECTALL.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSELECTALL.ForeColor = System.Drawing.Color.DimGray
        Me.btnSELECTALL.Location = New System.Drawing.Point(7, 407)
        Me.btnSELECTALL.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSELECTALL.Name = "btnSELECTALL"
        Me.btnSELECTALL.Size = New System.Drawing.Size(145, 45)
        Me.btnSELECTALL.TabIndex = 2
        Me.btnSELECTALL.Text = "SELECT ALL"
        Me.btnSELECTALL.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Yellow
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.DimGray
        Me.btnOK.Location = New System.Drawing.Point(297, 407)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(145, 45)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 9)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(579, 85)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Label2"
        '
        'frmMerge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(599, 465)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCLASSNAME)
        Me.Controls.Add(Me.btnCLOSE)
        Me.Controls.Add(Me.btnCLEAR)
        Me.Controls.Add(Me.btnSELECTALL)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkLBCLASSLIST)
        Me.Controls.Add(Me.Label1)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMerge"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Merge Classes For Level "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkLBCLASSLIST As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCLASSNAME As System.Windows.Forms.TextBox
    Friend WithEvents btnSELECTALL As System.Windows.Forms.Button
    Friend WithEvents btnCLEAR As System.Windows.Forms.Button
    Friend WithEvents btnCLOSE As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
