<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MergeClassesForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ClassList As System.Windows.Forms.CheckedListBox
	Friend WithEvents MergeButton As System.Windows.Forms.Button
	Friend WithEvents ClassNameLabel As System.Windows.Forms.Label
	Friend WithEvents ClassNameBox As System.Windows.Forms.TextBox
	Friend WithEvents SelectAllButton As System.Windows.Forms.Button
	Friend WithEvents ClearButton As System.Windows.Forms.Button
	Friend WithEvents CloseButton As System.Windows.Forms.Button
	Friend WithEvents InfoLabel As System.Windows.Forms.Label

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MergeClassesForm))
        Me.ClassList = New System.Windows.Forms.CheckedListBox()
        Me.ClassNameLabel = New System.Windows.Forms.Label()
        Me.ClassNameBox = New System.Windows.Forms.TextBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.SelectAllButton = New System.Windows.Forms.Button()
        Me.MergeButton = New System.Windows.Forms.Button()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ClassList
        '
        Me.ClassList.BackColor = System.Drawing.Color.GhostWhite
        Me.ClassList.CheckOnClick = True
        Me.ClassList.ColumnWidth = 290
        Me.ClassList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ClassList.FormattingEnabled = True
        Me.ClassList.IntegralHeight = False
        Me.ClassList.Location = New System.Drawing.Point(7, 92)
        Me.ClassList.Margin = New System.Windows.Forms.Padding(4)
        Me.ClassList.MultiColumn = True
        Me.ClassList.Name = "chkLBCLASSLIST"
        Me.ClassList.Size = New System.Drawing.Size(739, 413)
        Me.ClassList.TabIndex = 1
        '
        'ClassNameLabel
        '
        Me.ClassNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.ClassNameLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClassNameLabel.ForeColor = System.Drawing.Color.DimGray
        Me.ClassNameLabel.Location = New System.Drawing.Point(7, 10)
        Me.ClassNameLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ClassNameLabel.Name = "Label1"
        Me.ClassNameLabel.Size = New System.Drawing.Size(217, 23)
        Me.ClassNameLabel.TabIndex = 50
        Me.ClassNameLabel.Text = "New Virtual Class Name :"
        '
        'ClassNameBox
        '
        Me.ClassNameBox.BackColor = System.Drawing.Color.Ivory
        Me.ClassNameBox.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold)
        Me.ClassNameBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClassNameBox.Location = New System.Drawing.Point(232, 7)
        Me.ClassNameBox.Margin = New System.Windows.Forms.Padding(4)
        Me.ClassNameBox.MaxLength = 50
        Me.ClassNameBox.Name = "txtCLASSNAME"
        Me.ClassNameBox.Size = New System.Drawing.Size(513, 26)
        Me.ClassNameBox.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Yellow
        Me.CloseButton.BackgroundImage = CType(resources.GetObject("btnCLOSE.BackgroundImage"), System.Drawing.Image)
        Me.CloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.DimGray
        Me.CloseButton.Location = New System.Drawing.Point(560, 510)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(4)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(187, 41)
        Me.CloseButton.TabIndex = 53
        Me.CloseButton.Text = "CLOSE"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ClearButton
        '
        Me.ClearButton.BackColor = System.Drawing.Color.Yellow
        Me.ClearButton.BackgroundImage = CType(resources.GetObject("btnCLEAR.BackgroundImage"), System.Drawing.Image)
        Me.ClearButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClearButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ClearButton.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClearButton.ForeColor = System.Drawing.Color.DimGray
        Me.ClearButton.Location = New System.Drawing.Point(191, 510)
        Me.ClearButton.Margin = New System.Windows.Forms.Padding(4)
        Me.ClearButton.Name = "btnCLEAR"
        Me.ClearButton.Size = New System.Drawing.Size(185, 41)
        Me.ClearButton.TabIndex = 3
        Me.ClearButton.Text = "CLEAR ALL"
        Me.ClearButton.UseVisualStyleBackColor = False
        '
        'SelectAllButton
        '
        Me.SelectAllButton.BackColor = System.Drawing.Color.Yellow
        Me.SelectAllButton.BackgroundImage = ImageResources.btnCLEAR_BackgroundImage
        Me.SelectAllButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SelectAllButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SelectAllButton.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectAllButton.ForeColor = System.Drawing.Color.DimGray
        Me.SelectAllButton.Location = New System.Drawing.Point(7, 510)
        Me.SelectAllButton.Margin = New System.Windows.Forms.Padding(4)
        Me.SelectAllButton.Name = "btnSELECTALL"
        Me.SelectAllButton.Size = New System.Drawing.Size(187, 41)
        Me.SelectAllButton.TabIndex = 2
        Me.SelectAllButton.Text = "SELECT ALL"
        Me.SelectAllButton.UseVisualStyleBackColor = False
        '
        'MergeButton
        '
        Me.MergeButton.BackColor = System.Drawing.Color.Yellow
        Me.MergeButton.BackgroundImage = CType(resources.GetObject("btnMERGE.BackgroundImage"), System.Drawing.Image)
        Me.MergeButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MergeButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.MergeButton.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MergeButton.ForeColor = System.Drawing.Color.DimGray
        Me.MergeButton.Location = New System.Drawing.Point(375, 510)
        Me.MergeButton.Margin = New System.Windows.Forms.Padding(4)
        Me.MergeButton.Name = "btnMERGE"
        Me.MergeButton.Size = New System.Drawing.Size(187, 41)
        Me.MergeButton.TabIndex = 4
        Me.MergeButton.Text = "MERGE"
        Me.MergeButton.UseVisualStyleBackColor = False
        '
        'InfoLabel
        '
        Me.InfoLabel.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel.ForeColor = System.Drawing.Color.Black
        Me.InfoLabel.Location = New System.Drawing.Point(8, 46)
        Me.InfoLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.InfoLabel.Name = "Label2"
        Me.InfoLabel.Size = New System.Drawing.Size(739, 41)
        Me.InfoLabel.TabIndex = 54
        Me.InfoLabel.Text = "Label2"
        '
        'MergeClassesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(753, 583)
        Me.ControlBox = False
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.ClassNameBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.SelectAllButton)
        Me.Controls.Add(Me.MergeButton)
        Me.Controls.Add(Me.ClassList)
        Me.Controls.Add(Me.ClassNameLabel)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMerge"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Merge Classes For Level "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
