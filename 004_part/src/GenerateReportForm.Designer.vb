<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenerateReportForm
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
        Me.GenerateButton = New System.Windows.Forms.Button()
        Me.FolderButton = New System.Windows.Forms.Button()
        Me.StartDateLabel = New System.Windows.Forms.Label()
        Me.EndDateLabel = New System.Windows.Forms.Label()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.AllRadioButton = New System.Windows.Forms.RadioButton()
        Me.RangeRadioButton = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'GenerateButton
        '
        Me.GenerateButton.BackColor = System.Drawing.Color.Gold
        Me.GenerateButton.BackgroundImage = ImageResources.button
        Me.GenerateButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GenerateButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GenerateButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GenerateButton.ForeColor = System.Drawing.Color.DimGray
        Me.GenerateButton.Location = New System.Drawing.Point(354, 134)
        Me.GenerateButton.Name = "btnPRINT"
        Me.GenerateButton.Size = New System.Drawing.Size(98, 23)
        Me.GenerateButton.TabIndex = 2
        Me.GenerateButton.Text = "Generate"
        Me.GenerateButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.GenerateButton.UseVisualStyleBackColor = False
        '
        'FolderButton
        '
        Me.FolderButton.BackColor = System.Drawing.Color.Gold
        Me.FolderButton.BackgroundImage = ImageResources.button
        Me.FolderButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FolderButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.FolderButton.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FolderButton.ForeColor = System.Drawing.Color.DimGray
        Me.FolderButton.Location = New System.Drawing.Point(247, 134)
        Me.FolderButton.Name = "btnOpenFolder"
        Me.FolderButton.Size = New System.Drawing.Size(98, 23)
        Me.FolderButton.TabIndex = 146
        Me.FolderButton.Text = "Folder"
        Me.FolderButton.UseVisualStyleBackColor = False
        '
        'StartDateLabel
        '
        Me.StartDateLabel.AutoSize = True
        Me.StartDateLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.StartDateLabel.ForeColor = System.Drawing.Color.DimGray
        Me.StartDateLabel.Location = New System.Drawing.Point(30, 64)
        Me.StartDateLabel.Name = "Label11"
        Me.StartDateLabel.Size = New System.Drawing.Size(79, 16)
        Me.StartDateLabel.TabIndex = 213
        Me.StartDateLabel.Text = "Start Date :"
        '
        'EndDateLabel
        '
        Me.EndDateLabel.AutoSize = True
        Me.EndDateLabel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.EndDateLabel.ForeColor = System.Drawing.Color.DimGray
        Me.EndDateLabel.Location = New System.Drawing.Point(257, 66)
        Me.EndDateLabel.Name = "Label10"
        Me.EndDateLabel.Size = New System.Drawing.Size(73, 16)
        Me.EndDateLabel.TabIndex = 214
        Me.EndDateLabel.Text = "End Date :"
        '
        'StartDatePicker
        '
        Me.StartDatePicker.CalendarForeColor = System.Drawing.Color.DimGray
        Me.StartDatePicker.CustomFormat = "dd-MMM-yyyy"
        Me.StartDatePicker.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.StartDatePicker.Enabled = False
        Me.StartDatePicker.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.StartDatePicker.Location = New System.Drawing.Point(113, 64)
        Me.StartDatePicker.Name = "dtpStart"
        Me.StartDatePicker.Size = New System.Drawing.Size(125, 22)
        Me.StartDatePicker.TabIndex = 215
        Me.StartDatePicker.Value = New Date(2015, 2, 11, 0, 0, 0, 0)
        '
        'EndDatePicker
        '
        Me.EndDatePicker.CustomFormat = "dd-MMM-yyyy"
        Me.EndDatePicker.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.EndDatePicker.Enabled = False
        Me.EndDatePicker.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.EndDatePicker.Location = New System.Drawing.Point(333, 64)
        Me.EndDatePicker.Name = "dtpEnd"
        Me.EndDatePicker.Size = New System.Drawing.Size(119, 22)
        Me.EndDatePicker.TabIndex = 216
        Me.EndDatePicker.Value = New Date(2015, 2, 11, 0, 0, 0, 0)
        '
        'AllRadioButton
        '
        Me.AllRadioButton.AutoSize = True
        Me.AllRadioButton.Checked = True
        Me.AllRadioButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.AllRadioButton.ForeColor = System.Drawing.Color.DimGray
        Me.AllRadioButton.Location = New System.Drawing.Point(17, 29)
        Me.AllRadioButton.Name = "rdbPrintAll"
        Me.AllRadioButton.Size = New System.Drawing.Size(43, 20)
        Me.AllRadioButton.TabIndex = 217
        Me.AllRadioButton.TabStop = True
        Me.AllRadioButton.Text = "All"
        Me.AllRadioButton.UseVisualStyleBackColor = True
        '
        'RangeRadioButton
        '
        Me.RangeRadioButton.AutoSize = True
        Me.RangeRadioButton.Location = New System.Drawing.Point(17, 66)
        Me.RangeRadioButton.Name = "rdbPrintRange"
        Me.RangeRadioButton.Size = New System.Drawing.Size(14, 13)
        Me.RangeRadioButton.TabIndex = 218
        Me.RangeRadioButton.TabStop = True
        Me.RangeRadioButton.UseVisualStyleBackColor = True
        '
        'GenerateReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(463, 169)
        Me.Controls.Add(Me.RangeRadioButton)
        Me.Controls.Add(Me.AllRadioButton)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.EndDateLabel)
        Me.Controls.Add(Me.FolderButton)
        Me.Controls.Add(Me.StartDateLabel)
        Me.Controls.Add(Me.GenerateButton)
        Me.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptMenuSCAF"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Generate Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GenerateButton As System.Windows.Forms.Button
    Friend WithEvents FolderButton As System.Windows.Forms.Button
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents EndDateLabel As System.Windows.Forms.Label
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents AllRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RangeRadioButton As System.Windows.Forms.RadioButton
End Class
