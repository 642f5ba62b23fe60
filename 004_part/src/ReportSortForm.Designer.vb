<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportSortForm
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
        Me.Tips = New System.Windows.Forms.ToolTip(Me.components)
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.GenerateButton = New System.Windows.Forms.Button()
        Me.MessageLabel = New System.Windows.Forms.Label()
        Me.ReportList = New System.Windows.Forms.ComboBox()
        Me.SortGroup = New System.Windows.Forms.GroupBox()
        Me.SortByName = New System.Windows.Forms.RadioButton()
        Me.SortByMatric = New System.Windows.Forms.RadioButton()
        Me.IncludeAbsentee = New System.Windows.Forms.CheckBox()
        Me.SortGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.DarkOrange
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Font = New System.Drawing.Font("Century Gothic", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.DimGray
        Me.CloseButton.Image = ImageResources._007_supprimer
        Me.CloseButton.Location = New System.Drawing.Point(398, 74)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(4)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(127, 36)
        Me.CloseButton.TabIndex = 18
        Me.CloseButton.Text = "Cancel"
        Me.Tips.SetToolTip(Me.CloseButton, "Close")
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'GenerateButton
        '
        Me.GenerateButton.BackColor = System.Drawing.Color.DarkOrange
        Me.GenerateButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GenerateButton.Font = New System.Drawing.Font("Century Gothic", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GenerateButton.ForeColor = System.Drawing.Color.DimGray
        Me.GenerateButton.Image = ImageResources._007_supprimer
        Me.GenerateButton.Location = New System.Drawing.Point(398, 15)
        Me.GenerateButton.Margin = New System.Windows.Forms.Padding(4)
        Me.GenerateButton.Name = "btnGENERATE"
        Me.GenerateButton.Size = New System.Drawing.Size(127, 36)
        Me.GenerateButton.TabIndex = 15
        Me.GenerateButton.Text = "Proceed"
        Me.Tips.SetToolTip(Me.GenerateButton, "Generate report files")
        Me.GenerateButton.UseVisualStyleBackColor = False
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.Font = New System.Drawing.Font("Century Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageLabel.ForeColor = System.Drawing.Color.Blue
        Me.MessageLabel.Location = New System.Drawing.Point(10, 91)
        Me.MessageLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.MessageLabel.Name = "LbMessage"
        Me.MessageLabel.Size = New System.Drawing.Size(0, 19)
        Me.MessageLabel.TabIndex = 6
        '
        'ReportList
        '
        Me.ReportList.Enabled = False
        Me.ReportList.Font = New System.Drawing.Font("Courier New", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportList.FormattingEnabled = True
        Me.ReportList.Location = New System.Drawing.Point(29, 18)
        Me.ReportList.Name = "ddlReports"
        Me.ReportList.Size = New System.Drawing.Size(328, 28)
        Me.ReportList.TabIndex = 1
        '
        'SortGroup
        '
        Me.SortGroup.Controls.Add(Me.SortByName)
        Me.SortGroup.Controls.Add(Me.SortByMatric)
        Me.SortGroup.Location = New System.Drawing.Point(12, 98)
        Me.SortGroup.Name = "grpSort"
        Me.SortGroup.Size = New System.Drawing.Size(363, 86)
        Me.SortGroup.TabIndex = 12
        Me.SortGroup.TabStop = False
        Me.SortGroup.Text = "Sort By"
        '
        'SortByName
        '
        Me.SortByName.AutoSize = True
        Me.SortByName.Location = New System.Drawing.Point(184, 33)
        Me.SortByName.Name = "rdbStudName"
        Me.SortByName.Size = New System.Drawing.Size(119, 21)
        Me.SortByName.TabIndex = 1
        Me.SortByName.Text = "Student Name"
        Me.SortByName.UseVisualStyleBackColor = True
        '
        'SortByMatric
        '
        Me.SortByMatric.AutoSize = True
        Me.SortByMatric.Checked = True
        Me.SortByMatric.Location = New System.Drawing.Point(20, 33)
        Me.SortByMatric.Name = "rdbMatric"
        Me.SortByMatric.Size = New System.Drawing.Size(121, 21)
        Me.SortByMatric.TabIndex = 0
        Me.SortByMatric.TabStop = True
        Me.SortByMatric.Text = "Matric Number"
        Me.SortByMatric.UseVisualStyleBackColor = True
        '
        'IncludeAbsentee
        '
        Me.IncludeAbsentee.AutoSize = True
        Me.IncludeAbsentee.Location = New System.Drawing.Point(29, 61)
        Me.IncludeAbsentee.Name = "cbxIncAbsentee"
        Me.IncludeAbsentee.Size = New System.Drawing.Size(139, 21)
        Me.IncludeAbsentee.TabIndex = 8
        Me.IncludeAbsentee.Text = "Include Absentee"
        Me.IncludeAbsentee.UseVisualStyleBackColor = True
        '
        'ReportSortForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(557, 241)
        Me.ControlBox = False
        Me.Controls.Add(Me.IncludeAbsentee)
        Me.Controls.Add(Me.SortGroup)
        Me.Controls.Add(Me.ReportList)
        Me.Controls.Add(Me.MessageLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.GenerateButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptMenuSort"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sort Report"
        Me.SortGroup.ResumeLayout(False)
        Me.SortGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GenerateButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Tips As System.Windows.Forms.ToolTip
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents ReportList As System.Windows.Forms.ComboBox
    Friend WithEvents SortGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SortByName As System.Windows.Forms.RadioButton
    Friend WithEvents SortByMatric As System.Windows.Forms.RadioButton
    Friend WithEvents IncludeAbsentee As System.Windows.Forms.CheckBox
End Class
