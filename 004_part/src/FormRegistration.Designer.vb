<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRegistration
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRegistration))
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.DescriptionLabel = New System.Windows.Forms.Label()
        Me.DescriptionTextBox = New System.Windows.Forms.TextBox()
        Me.FormNoLabel = New System.Windows.Forms.Label()
        Me.FormNoTextBox = New System.Windows.Forms.TextBox()
        Me.FormListView = New System.Windows.Forms.ListView()
        Me.FormNoColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DescriptionColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DefaultColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SetAsDefaultCheckBox = New System.Windows.Forms.CheckBox()
        Me.FileDialogButton = New System.Windows.Forms.Button()
        Me.InputPanel = New System.Windows.Forms.Panel()
        Me.InputPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Yellow
        Me.CloseButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CloseButton.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.DimGray
        Me.CloseButton.Image = CType(resources.GetObject("btnCLOSE.Image"), System.Drawing.Image)
        Me.CloseButton.Location = New System.Drawing.Point(364, 2)
        Me.CloseButton.Margin = New System.Windows.Forms.Padding(4)
        Me.CloseButton.Name = "btnCLOSE"
        Me.CloseButton.Size = New System.Drawing.Size(119, 33)
        Me.CloseButton.TabIndex = 6
        Me.CloseButton.Text = "CLOSE"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.Yellow
        Me.DeleteButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.DeleteButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DeleteButton.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteButton.ForeColor = System.Drawing.Color.DimGray
        Me.DeleteButton.Image = CType(resources.GetObject("btnDELETE.Image"), System.Drawing.Image)
        Me.DeleteButton.Location = New System.Drawing.Point(244, 2)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(4)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.Size = New System.Drawing.Size(119, 33)
        Me.DeleteButton.TabIndex = 5
        Me.DeleteButton.Text = "DELETE"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.Yellow
        Me.SaveButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.SaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SaveButton.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.ForeColor = System.Drawing.Color.DimGray
        Me.SaveButton.Image = CType(resources.GetObject("btnSAVE.Image"), System.Drawing.Image)
        Me.SaveButton.Location = New System.Drawing.Point(124, 2)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(4)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.Size = New System.Drawing.Size(119, 33)
        Me.SaveButton.TabIndex = 4
        Me.SaveButton.Text = "SAVE"
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'NewButton
        '
        Me.NewButton.BackColor = System.Drawing.Color.Yellow
        Me.NewButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NewButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.NewButton.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewButton.ForeColor = System.Drawing.Color.DimGray
        Me.NewButton.Image = CType(resources.GetObject("btnNEW.Image"), System.Drawing.Image)
        Me.NewButton.Location = New System.Drawing.Point(4, 2)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(4)
        Me.NewButton.Name = "btnNEW"
        Me.NewButton.Size = New System.Drawing.Size(119, 33)
        Me.NewButton.TabIndex = 3
        Me.NewButton.Text = "NEW"
        Me.NewButton.UseVisualStyleBackColor = False
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.DescriptionLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionLabel.ForeColor = System.Drawing.Color.Gray
        Me.DescriptionLabel.Location = New System.Drawing.Point(9, 44)
        Me.DescriptionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DescriptionLabel.Name = "Label5"
        Me.DescriptionLabel.Size = New System.Drawing.Size(105, 21)
        Me.DescriptionLabel.TabIndex = 33
        Me.DescriptionLabel.Text = "Description :"
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.BackColor = System.Drawing.Color.White
        Me.DescriptionTextBox.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DescriptionTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DescriptionTextBox.Location = New System.Drawing.Point(119, 42)
        Me.DescriptionTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.DescriptionTextBox.MaxLength = 50
        Me.DescriptionTextBox.Name = "txtDESC"
        Me.DescriptionTextBox.Size = New System.Drawing.Size(412, 24)
        Me.DescriptionTextBox.TabIndex = 2
        Me.DescriptionTextBox.WordWrap = False
        '
        'FormNoLabel
        '
        Me.FormNoLabel.BackColor = System.Drawing.Color.Transparent
        Me.FormNoLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormNoLabel.ForeColor = System.Drawing.Color.Gray
        Me.FormNoLabel.Location = New System.Drawing.Point(25, 12)
        Me.FormNoLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.FormNoLabel.Name = "Label1"
        Me.FormNoLabel.Size = New System.Drawing.Size(91, 21)
        Me.FormNoLabel.TabIndex = 35
        Me.FormNoLabel.Text = "Form No. :"
        '
        'FormNoTextBox
        '
        Me.FormNoTextBox.BackColor = System.Drawing.Color.White
        Me.FormNoTextBox.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormNoTextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormNoTextBox.Location = New System.Drawing.Point(119, 11)
        Me.FormNoTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.FormNoTextBox.MaxLength = 3
        Me.FormNoTextBox.Name = "txtFORMNO"
        Me.FormNoTextBox.Size = New System.Drawing.Size(77, 24)
        Me.FormNoTextBox.TabIndex = 1
        Me.FormNoTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.FormNoTextBox.WordWrap = False
        '
        'FormListView
        '
        Me.FormListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.FormListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FormNoColumn, Me.DescriptionColumn, Me.DefaultColumn})
        Me.FormListView.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.FormListView.ForeColor = System.Drawing.Color.Black
        Me.FormListView.FullRowSelect = True
        Me.FormListView.GridLines = True
        Me.FormListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.FormListView.HideSelection = False
        Me.FormListView.Location = New System.Drawing.Point(4, 121)
        Me.FormListView.Margin = New System.Windows.Forms.Padding(4)
        Me.FormListView.MultiSelect = False
        Me.FormListView.Name = "lvwFORMREG"
        Me.FormListView.ShowGroups = False
        Me.FormListView.Size = New System.Drawing.Size(543, 445)
        Me.FormListView.TabIndex = 0
        Me.FormListView.UseCompatibleStateImageBehavior = False
        Me.FormListView.View = System.Windows.Forms.View.Details
        '
        'FormNoColumn
        '
        Me.FormNoColumn.Text = "Form No."
        Me.FormNoColumn.Width = 71
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.Text = "Description"
        Me.DescriptionColumn.Width = 225
        '
        'DefaultColumn
        '
        Me.DefaultColumn.Text = "As Default"
        Me.DefaultColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.DefaultColumn.Width = 85
        '
        'SetAsDefaultCheckBox
        '
        Me.SetAsDefaultCheckBox.AutoSize = True
        Me.SetAsDefaultCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.SetAsDefaultCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetAsDefaultCheckBox.ForeColor = System.Drawing.Color.Gray
        Me.SetAsDefaultCheckBox.Location = New System.Drawing.Point(380, 11)
        Me.SetAsDefaultCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.SetAsDefaultCheckBox.Name = "chkASDEFAULT"
        Me.SetAsDefaultCheckBox.Size = New System.Drawing.Size(134, 21)
        Me.SetAsDefaultCheckBox.TabIndex = 36
        Me.SetAsDefaultCheckBox.Text = "Set As Default"
        Me.SetAsDefaultCheckBox.UseVisualStyleBackColor = False
        '
        'FileDialogButton
        '
        Me.FileDialogButton.BackColor = System.Drawing.Color.Red
        Me.FileDialogButton.BackgroundImage = CType(ImageResources.btnFILEDIALOG1, System.Drawing.Image)
        Me.FileDialogButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.FileDialogButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FileDialogButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FileDialogButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.FileDialogButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.FileDialogButton.Font = New System.Drawing.Font("Arial Black", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileDialogButton.Location = New System.Drawing.Point(197, 11)
        Me.FileDialogButton.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.FileDialogButton.Name = "btnFILEDIALOG"
        Me.FileDialogButton.Size = New System.Drawing.Size(28, 27)
        Me.FileDialogButton.TabIndex = 37
        Me.FileDialogButton.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.FileDialogButton.UseVisualStyleBackColor = False
        '
        'InputPanel
        '
        Me.InputPanel.BackgroundImage = CType(ImageResources.btnBACK2, System.Drawing.Image)
        Me.InputPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.InputPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InputPanel.Controls.Add(Me.DescriptionTextBox)
        Me.InputPanel.Controls.Add(Me.FileDialogButton)
        Me.InputPanel.Controls.Add(Me.FormNoLabel)
        Me.InputPanel.Controls.Add(Me.FormNoTextBox)
        Me.InputPanel.Controls.Add(Me.DescriptionLabel)
        Me.InputPanel.Controls.Add(Me.SetAsDefaultCheckBox)
        Me.InputPanel.Location = New System.Drawing.Point(4, 38)
        Me.InputPanel.Margin = New System.Windows.Forms.Padding(4)
        Me.InputPanel.Name = "Panel1"
        Me.InputPanel.Size = New System.Drawing.Size(543, 81)
        Me.InputPanel.TabIndex = 38
        '
        'FormRegistration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(553, 571)
        Me.ControlBox = False
        Me.Controls.Add(Me.InputPanel)
        Me.Controls.Add(Me.FormListView)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.NewButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmFormReg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form Registration"
        Me.InputPanel.ResumeLayout(False)
        Me.InputPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents NewButton As System.Windows.Forms.Button
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FormNoLabel As System.Windows.Forms.Label
    Friend WithEvents FormNoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FormListView As System.Windows.Forms.ListView
    Friend WithEvents FormNoColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents DefaultColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SetAsDefaultCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FileDialogButton As System.Windows.Forms.Button
    Friend WithEvents InputPanel As System.Windows.Forms.Panel
End Class
