<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IndividualReportForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PromptLabel = New System.Windows.Forms.Label
        Me.StudentListView = New System.Windows.Forms.ListView
        Me.SelectAllButton = New System.Windows.Forms.Button
        Me.ClearAllButton = New System.Windows.Forms.Button
        Me.OkButton = New System.Windows.Forms.Button
        Me.CancelButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'PromptLabel
        '
        Me.PromptLabel.AutoSize = True
        Me.PromptLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PromptLabel.Location = New System.Drawing.Point(13, 14)
        Me.PromptLabel.Name = "Label1"
        Me.PromptLabel.Size = New System.Drawing.Size(354, 20)
        Me.PromptLabel.TabIndex = 0
        Me.PromptLabel.Text = "Please select the index no of report to be printed:"
        '
        'StudentListView
        '
        Me.StudentListView.CheckBoxes = True
        Me.StudentListView.HideSelection = False
        Me.StudentListView.Location = New System.Drawing.Point(17, 56)
        Me.StudentListView.Name = "lvwStudentData"
        Me.StudentListView.Size = New System.Drawing.Size(771, 307)
        Me.StudentListView.TabIndex = 1
        Me.StudentListView.UseCompatibleStateImageBehavior = False
        Me.StudentListView.View = System.Windows.Forms.View.Details
        '
        'SelectAllButton
        '
        Me.SelectAllButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SelectAllButton.Location = New System.Drawing.Point(73, 384)
        Me.SelectAllButton.Name = "btnSelAll"
        Me.SelectAllButton.Size = New System.Drawing.Size(133, 35)
        Me.SelectAllButton.TabIndex = 2
        Me.SelectAllButton.Text = "Select &All"
        Me.SelectAllButton.UseVisualStyleBackColor = True
        '
        'ClearAllButton
        '
        Me.ClearAllButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ClearAllButton.Location = New System.Drawing.Point(247, 384)
        Me.ClearAllButton.Name = "btnClrAll"
        Me.ClearAllButton.Size = New System.Drawing.Size(133, 35)
        Me.ClearAllButton.TabIndex = 3
        Me.ClearAllButton.Text = "&Clear All"
        Me.ClearAllButton.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OkButton.Location = New System.Drawing.Point(421, 384)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(133, 35)
        Me.OkButton.TabIndex = 4
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CancelButton
        '
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CancelButton.Location = New System.Drawing.Point(598, 384)
        Me.CancelButton.Name = "btnCancel"
        Me.CancelButton.Size = New System.Drawing.Size(133, 35)
        Me.CancelButton.TabIndex = 5
        Me.CancelButton.Text = "Ca&ncel"
        Me.CancelButton.UseVisualStyleBackColor = True
        '
        'frmIndivRpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.ClearAllButton)
        Me.Controls.Add(Me.SelectAllButton)
        Me.Controls.Add(Me.StudentListView)
        Me.Controls.Add(Me.PromptLabel)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIndivRpt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Index No For Student's Individual Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PromptLabel As System.Windows.Forms.Label
    Friend WithEvents StudentListView As System.Windows.Forms.ListView
    Friend WithEvents SelectAllButton As System.Windows.Forms.Button
    Friend WithEvents ClearAllButton As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton As System.Windows.Forms.Button
End Class
