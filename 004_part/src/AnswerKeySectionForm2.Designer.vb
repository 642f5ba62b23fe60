<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnswerKeySectionForm2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnswerKeySectionForm2))
        Me.TotalSectionLabel = New System.Windows.Forms.Label()
        Me.PaperLabel = New System.Windows.Forms.Label()
        Me.PaperValueLabel = New System.Windows.Forms.Label()
        Me.Step1GroupBox = New System.Windows.Forms.GroupBox()
        Me.InstructionLabel = New System.Windows.Forms.Label()
        Me.DeleteHintLabel = New System.Windows.Forms.Label()
        Me.Step2HintLabel = New System.Windows.Forms.Label()
        Me.Step1HintLabel = New System.Windows.Forms.Label()
        Me.SectionListView = New System.Windows.Forms.ListView()
        Me.SectionNoColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SectionNameColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SectionNoTextBox = New System.Windows.Forms.TextBox()
        Me.SectionNameTextBox = New System.Windows.Forms.TextBox()
        Me.SectionNameLabel = New System.Windows.Forms.Label()
        Me.SectionNoLabel = New System.Windows.Forms.Label()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SectionToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SectionDataGridView = New System.Windows.Forms.DataGridView()
        Me.SectionNoGridColumn = CType(New System.Windows.Forms.DataGridViewTextBoxColumn(), System.Windows.Forms.DataGridViewTextBoxColumn)
        Me.QuestionFromGridColumn = CType(New System.Windows.Forms.DataGridViewTextBoxColumn(), System.Windows.Forms.DataGridViewTextBoxColumn)
        Me.QuestionToGridColumn = CType(New System.Windows.Forms.DataGridViewTextBoxColumn(), System.Windows.Forms.DataGridViewTextBoxColumn)
        Me.WeightageGridColumn = CType(New System.Windows.Forms.DataGridViewTextBoxColumn(), System.Windows.Forms.DataGridViewTextBoxColumn)
        Me.Step2GroupBox = New System.Windows.Forms.GroupBox()
        Me.WeightageListGroupBox = New System.Windows.Forms.GroupBox()
        Me.QuestionRangeGroupBox = New System.Windows.Forms.GroupBox()
        Me.DefaultButton = New System.Windows.Forms.Button()
        Me.WeightageLabel = New System.Windows.Forms.Label()
        Me.WeightageTextBox = New System.Windows.Forms.TextBox()
        Me.QuestionToComboBox = New System.Windows.Forms.ComboBox()
        Me.QuestionFromComboBox = New System.Windows.Forms.ComboBox()
        Me.SectionNoComboBox = New System.Windows.Forms.ComboBox()
        Me.SetAnswerButton = New System.Windows.Forms.Button()
        Me.SectionNoCaptionLabel = New System.Windows.Forms.Label()
        Me.ToLabel = New System.Windows.Forms.Label()
        Me.FromLabel = New System.Windows.Forms.Label()
        Me.QuestionsLabel = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CallerLabel = New System.Windows.Forms.Label()
        Me.Step1GroupBox.SuspendLayout()
        CType(Me.SectionDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Step2GroupBox.SuspendLayout()
        Me.WeightageListGroupBox.SuspendLayout()
        Me.QuestionRangeGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'TotalSectionLabel
        '
        Me.TotalSectionLabel.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.TotalSectionLabel.BackColor = System.Drawing.Color.FloralWhite
        Me.TotalSectionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TotalSectionLabel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TotalSectionLabel.ForeColor = System.Drawing.Color.Black
        Me.TotalSectionLabel.Location = New System.Drawing.Point(652, 11)
        Me.TotalSectionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TotalSectionLabel.Name = "lblTOTSECTION"
        Me.TotalSectionLabel.Size = New System.Drawing.Size(251, 28)
        Me.TotalSectionLabel.TabIndex = 111
        Me.TotalSectionLabel.Text = "Total Section : 0"
        Me.TotalSectionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PaperLabel
        '
        Me.PaperLabel.BackColor = System.Drawing.Color.Transparent
        Me.PaperLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PaperLabel.ForeColor = System.Drawing.Color.Black
        Me.PaperLabel.Location = New System.Drawing.Point(5, 12)
        Me.PaperLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PaperLabel.Name = "Label6"
        Me.PaperLabel.Size = New System.Drawing.Size(130, 27)
        Me.PaperLabel.TabIndex = 106
        Me.PaperLabel.Text = "Paper :"
        Me.PaperLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PaperValueLabel
        '
        Me.PaperValueLabel.BackColor = System.Drawing.Color.Honeydew
        Me.PaperValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PaperValueLabel.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PaperValueLabel.ForeColor = System.Drawing.Color.Black
        Me.PaperValueLabel.Location = New System.Drawing.Point(143, 11)
        Me.PaperValueLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PaperValueLabel.Name = "lblPaper"
        Me.PaperValueLabel.Size = New System.Drawing.Size(490, 27)
        Me.PaperValueLabel.TabIndex = 105
        Me.PaperValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Step1GroupBox
        '
        Me.Step1GroupBox.Controls.Add(Me.InstructionLabel)
        Me.Step1GroupBox.Controls.Add(Me.DeleteHintLabel)
        Me.Step1GroupBox.Controls.Add(Me.Step2HintLabel)
        Me.Step1GroupBox.Controls.Add(Me.Step1HintLabel)
        Me.Step1GroupBox.Controls.Add(Me.SectionListView)
        Me.Step1GroupBox.Controls.Add(Me.SectionNoTextBox)
        Me.Step1GroupBox.Controls.Add(Me.SectionNameTextBox)
        Me.Step1GroupBox.Controls.Add(Me.SectionNameLabel)
        Me.Step1GroupBox.Controls.Add(Me.SectionNoLabel)
        Me.Step1GroupBox.Controls.Add(Me.DeleteButton)
        Me.Step1GroupBox.Controls.Add(Me.NewButton)
        Me.Step1GroupBox.Controls.Add(Me.SaveButton)
        Me.Step1GroupBox.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Step1GroupBox.ForeColor = System.Drawing.Color.Blue
        Me.Step1GroupBox.Location = New System.Drawing.Point(7, 54)
        Me.Step1GroupBox.Margin = New System.Windows.Forms.Padding(4)
        Me.Step1GroupBox.Name = "GroupBox1"
        Me.Step1GroupBox.Padding = New System.Windows.Forms.Padding(4)
        Me.Step1GroupBox.Size = New System.Drawing.Size(485, 577)
        Me.Step1GroupBox.TabIndex = 112
        Me.Step1GroupBox.TabStop = False
        Me.Step1GroupBox.Text = "[ Step 1 - Select Section ]"
        '
        'InstructionLabel
        '
        Me.InstructionLabel.BackColor = System.Drawing.Color.Transparent
        Me.InstructionLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.InstructionLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.InstructionLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InstructionLabel.Location = New System.Drawing.Point(4, 34)
        Me.InstructionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.InstructionLabel.Name = "Label1"
        Me.InstructionLabel.Size = New System.Drawing.Size(473, 56)
        Me.InstructionLabel.TabIndex = 149
        Me.InstructionLabel.Text = "1. Select a Section Number from the list below."
        '
        'DeleteHintLabel
        '
        Me.DeleteHintLabel.BackColor = System.Drawing.Color.Transparent
        Me.DeleteHintLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.DeleteHintLabel.ForeColor = System.Drawing.Color.IndianRed
        Me.DeleteHintLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DeleteHintLabel.Location = New System.Drawing.Point(4, 89)
        Me.DeleteHintLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DeleteHintLabel.Name = "Label11"
        Me.DeleteHintLabel.Size = New System.Drawing.Size(473, 49)
        Me.DeleteHintLabel.TabIndex = 28
        Me.DeleteHintLabel.Text = "* To delete Section, Click on the Section Name and click on 'Delete'."
        Me.DeleteHintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DeleteHintLabel.Visible = False
        '
        'Step2HintLabel
        '
        Me.Step2HintLabel.BackColor = System.Drawing.Color.Transparent
        Me.Step2HintLabel.Font = New System.Drawing.Font("Arial", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Step2HintLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Step2HintLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Step2HintLabel.Location = New System.Drawing.Point(4, 62)
        Me.Step2HintLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Step2HintLabel.Name = "Label10"
        Me.Step2HintLabel.Size = New System.Drawing.Size(473, 22)
        Me.Step2HintLabel.TabIndex = 27
        Me.Step2HintLabel.Text = "   2. Type the Section Name and click on 'Save'."
        Me.Step2HintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Step2HintLabel.Visible = False
        '
        'Step1HintLabel
        '
        Me.Step1HintLabel.BackColor = System.Drawing.Color.Transparent
        Me.Step1HintLabel.Font = New System.Drawing.Font("Arial", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Step1HintLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Step1HintLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Step1HintLabel.Location = New System.Drawing.Point(4, 34)
        Me.Step1HintLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Step1HintLabel.Name = "Label9"
        Me.Step1HintLabel.Size = New System.Drawing.Size(473, 22)
        Me.Step1HintLabel.TabIndex = 26
        Me.Step1HintLabel.Text = "   1. Click on 'New' to create a New Section."
        Me.Step1HintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Step1HintLabel.Visible = False
        '
        'SectionListView
        '
        Me.SectionListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SectionListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SectionNoColumn, Me.SectionNameColumn})
        Me.SectionListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.SectionListView.ForeColor = System.Drawing.Color.DimGray
        Me.SectionListView.FullRowSelect = True
        Me.SectionListView.GridLines = True
        Me.SectionListView.HideSelection = False
        Me.SectionListView.Location = New System.Drawing.Point(16, 207)
        Me.SectionListView.Margin = New System.Windows.Forms.Padding(4)
        Me.SectionListView.Name = "lvwSection"
        Me.SectionListView.Size = New System.Drawing.Size(461, 354)
        Me.SectionListView.TabIndex = 17
        Me.SectionListView.UseCompatibleStateImageBehavior = False
        Me.SectionListView.View = System.Windows.Forms.View.Details
        '
        'SectionNoColumn
        '
        Me.SectionNoColumn.Text = "Section No"
        Me.SectionNoColumn.Width = 90
        '
        'SectionNameColumn
        '
        Me.SectionNameColumn.Text = "Section Name"
        Me.SectionNameColumn.Width = 200
        '
        'SectionNoTextBox
        '
        Me.SectionNoTextBox.AcceptsReturn = True
        Me.SectionNoTextBox.BackColor = System.Drawing.Color.LightGray
        Me.SectionNoTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SectionNoTextBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SectionNoTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SectionNoTextBox.Location = New System.Drawing.Point(181, 142)
        Me.SectionNoTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.SectionNoTextBox.MaxLength = 50
        Me.SectionNoTextBox.Name = "txtSSNo"
        Me.SectionNoTextBox.ReadOnly = True
        Me.SectionNoTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SectionNoTextBox.Size = New System.Drawing.Size(88, 25)
        Me.SectionNoTextBox.TabIndex = 0
        '
        'SectionNameTextBox
        '
        Me.SectionNameTextBox.AcceptsReturn = True
        Me.SectionNameTextBox.BackColor = System.Drawing.Color.LightGray
        Me.SectionNameTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SectionNameTextBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SectionNameTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SectionNameTextBox.Location = New System.Drawing.Point(181, 174)
        Me.SectionNameTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.SectionNameTextBox.MaxLength = 50
        Me.SectionNameTextBox.Name = "txtSSName"
        Me.SectionNameTextBox.ReadOnly = True
        Me.SectionNameTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SectionNameTextBox.Size = New System.Drawing.Size(296, 25)
        Me.SectionNameTextBox.TabIndex = 1
        '
        'SectionNameLabel
        '
        Me.SectionNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.SectionNameLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SectionNameLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SectionNameLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SectionNameLabel.Location = New System.Drawing.Point(5, 176)
        Me.SectionNameLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SectionNameLabel.Name = "Label2"
        Me.SectionNameLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SectionNameLabel.Size = New System.Drawing.Size(168, 25)
        Me.SectionNameLabel.TabIndex = 14
        Me.SectionNameLabel.Text = "Section Name"
        '
        'SectionNoLabel
        '
        Me.SectionNoLabel.BackColor = System.Drawing.Color.Transparent
        Me.SectionNoLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SectionNoLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SectionNoLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SectionNoLabel.Location = New System.Drawing.Point(23, 142)
        Me.SectionNoLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SectionNoLabel.Name = "Label14"
        Me.SectionNoLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SectionNoLabel.Size = New System.Drawing.Size(150, 25)
        Me.SectionNoLabel.TabIndex = 13
        Me.SectionNoLabel.Text = "Section No :"
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DeleteButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DeleteButton.Enabled = False
        Me.DeleteButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DeleteButton.Image = CType(resources.GetObject("btnDELETE.Image"), System.Drawing.Image)
        Me.DeleteButton.Location = New System.Drawing.Point(263, 69)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(4)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DeleteButton.Size = New System.Drawing.Size(119, 37)
        Me.DeleteButton.TabIndex = 5
        Me.DeleteButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DeleteButton.UseVisualStyleBackColor = False
        Me.DeleteButton.Visible = False
        '
        'NewButton
        '
        Me.NewButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NewButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.NewButton.Enabled = False
        Me.NewButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NewButton.Image = CType(resources.GetObject("btnNEW.Image"), System.Drawing.Image)
        Me.NewButton.Location = New System.Drawing.Point(9, 69)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(4)
        Me.NewButton.Name = "btnNEW"
        Me.NewButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NewButton.Size = New System.Drawing.Size(119, 37)
        Me.NewButton.TabIndex = 3
        Me.NewButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NewButton.UseVisualStyleBackColor = False
        Me.NewButton.Visible = False
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SaveButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SaveButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SaveButton.Image = CType(resources.GetObject("btnSAVE.Image"), System.Drawing.Image)
        Me.SaveButton.Location = New System.Drawing.Point(136, 69)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(4)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SaveButton.Size = New System.Drawing.Size(119, 37)
        Me.SaveButton.TabIndex = 4
        Me.SaveButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SaveButton.UseVisualStyleBackColor = False
        Me.SaveButton.Visible = False
        '
        'SectionDataGridView
        '
        Me.SectionDataGridView.AllowUserToAddRows = False
        Me.SectionDataGridView.AllowUserToDeleteRows = False
        Me.SectionDataGridView.AllowUserToResizeColumns = False
        Me.SectionDataGridView.AllowUserToResizeRows = False
        Me.SectionDataGridView.BackgroundColor = System.Drawing.SystemColors.Window
        Me.SectionDataGridView.ColumnHeadersHeight = 25
        Me.SectionDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SectionNoGridColumn, Me.QuestionFromGridColumn, Me.QuestionToGridColumn, Me.WeightageGridColumn})
        Me.SectionDataGridView.GridColor = System.Drawing.SystemColors.ButtonShadow
        Me.SectionDataGridView.Location = New System.Drawing.Point(9, 38)
        Me.SectionDataGridView.Margin = New System.Windows.Forms.Padding(4)
        Me.SectionDataGridView.MultiSelect = False
        Me.SectionDataGridView.Name = "dgvSection"
        Me.SectionDataGridView.RowHeadersVisible = False
        Me.SectionDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.SectionDataGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SectionDataGridView.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SectionDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SectionDataGridView.ShowCellToolTips = False
        Me.SectionDataGridView.Size = New System.Drawing.Size(497, 316)
        Me.SectionDataGridView.TabIndex = 142
        Me.SectionToolTip.SetToolTip(Me.SectionDataGridView, "You may assign the section individually for each question.")
        '
        'SectionNoGridColumn
        '
        Me.SectionNoGridColumn.HeaderText = "Section No."
        Me.SectionNoGridColumn.Name = "colMapClass"
        Me.SectionNoGridColumn.ReadOnly = True
        Me.SectionNoGridColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SectionNoGridColumn.Width = 88
        '
        'QuestionFromGridColumn
        '
        Me.QuestionFromGridColumn.HeaderText = "Qn From"
        Me.QuestionFromGridColumn.Name = "colQF"
        Me.QuestionFromGridColumn.ReadOnly = True
        Me.QuestionFromGridColumn.Width = 96
        '
        'QuestionToGridColumn
        '
        Me.QuestionToGridColumn.HeaderText = "Qn To"
        Me.QuestionToGridColumn.Name = "colQTo"
        Me.QuestionToGridColumn.ReadOnly = True
        Me.QuestionToGridColumn.Width = 78
        '
        'WeightageGridColumn
        '
        Me.WeightageGridColumn.HeaderText = "Weightage"
        Me.WeightageGridColumn.MaxInputLength = 5
        Me.WeightageGridColumn.Name = "colWeightage"
        Me.WeightageGridColumn.ReadOnly = True
        Me.WeightageGridColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.WeightageGridColumn.Width = 99
        '
        'Step2GroupBox
        '
        Me.Step2GroupBox.Controls.Add(Me.WeightageListGroupBox)
        Me.Step2GroupBox.Controls.Add(Me.QuestionRangeGroupBox)
        Me.Step2GroupBox.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Step2GroupBox.ForeColor = System.Drawing.Color.Blue
        Me.Step2GroupBox.Location = New System.Drawing.Point(501, 54)
        Me.Step2GroupBox.Margin = New System.Windows.Forms.Padding(4)
        Me.Step2GroupBox.Name = "GroupBox4"
        Me.Step2GroupBox.Padding = New System.Windows.Forms.Padding(4)
        Me.Step2GroupBox.Size = New System.Drawing.Size(548, 577)
        Me.Step2GroupBox.TabIndex = 117
        Me.Step2GroupBox.TabStop = False
        Me.Step2GroupBox.Text = "[ Step 2 - Assign Section ]"
        '
        'WeightageListGroupBox
        '
        Me.WeightageListGroupBox.Controls.Add(Me.SectionDataGridView)
        Me.WeightageListGroupBox.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.WeightageListGroupBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.WeightageListGroupBox.Location = New System.Drawing.Point(8, 207)
        Me.WeightageListGroupBox.Margin = New System.Windows.Forms.Padding(4)
        Me.WeightageListGroupBox.Name = "GroupBox5"
        Me.WeightageListGroupBox.Padding = New System.Windows.Forms.Padding(4)
        Me.WeightageListGroupBox.Size = New System.Drawing.Size(532, 362)
        Me.WeightageListGroupBox.TabIndex = 115
        Me.WeightageListGroupBox.TabStop = False
        Me.WeightageListGroupBox.Text = "QUESTION WEIGHTAGE LIST"
        '
        'QuestionRangeGroupBox
        '
        Me.QuestionRangeGroupBox.Controls.Add(Me.DefaultButton)
        Me.QuestionRangeGroupBox.Controls.Add(Me.WeightageLabel)
        Me.QuestionRangeGroupBox.Controls.Add(Me.WeightageTextBox)
        Me.QuestionRangeGroupBox.Controls.Add(Me.QuestionToComboBox)
        Me.QuestionRangeGroupBox.Controls.Add(Me.QuestionFromComboBox)
        Me.QuestionRangeGroupBox.Controls.Add(Me.SectionNoComboBox)
        Me.QuestionRangeGroupBox.Controls.Add(Me.SetAnswerButton)
        Me.QuestionRangeGroupBox.Controls.Add(Me.SectionNoCaptionLabel)
        Me.QuestionRangeGroupBox.Controls.Add(Me.ToLabel)
        Me.QuestionRangeGroupBox.Controls.Add(Me.FromLabel)
        Me.QuestionRangeGroupBox.Controls.Add(Me.QuestionsLabel)
        Me.QuestionRangeGroupBox.Font = New System.Drawing.Font("Century Gothic", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.QuestionRangeGroupBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.QuestionRangeGroupBox.Location = New System.Drawing.Point(8, 30)
        Me.QuestionRangeGroupBox.Margin = New System.Windows.Forms.Padding(4)
        Me.QuestionRangeGroupBox.Name = "GroupBox2"
        Me.QuestionRangeGroupBox.Padding = New System.Windows.Forms.Padding(4)
        Me.QuestionRangeGroupBox.Size = New System.Drawing.Size(532, 169)
        Me.QuestionRangeGroupBox.TabIndex = 114
        Me.QuestionRangeGroupBox.TabStop = False
        Me.QuestionRangeGroupBox.Text = "BY QUESTION RANGE"
        '
        'DefaultButton
        '
        Me.DefaultButton.BackColor = System.Drawing.Color.Gold
        Me.DefaultButton.BackgroundImage = CType(ImageResources.btn_normal, System.Drawing.Image)
        Me.DefaultButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.DefaultButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DefaultButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.DefaultButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DefaultButton.Location = New System.Drawing.Point(414, 61)
        Me.DefaultButton.Margin = New System.Windows.Forms.Padding(1)
        Me.DefaultButton.Name = "btnDefault"
        Me.DefaultButton.Size = New System.Drawing.Size(106, 33)
        Me.DefaultButton.TabIndex = 115
        Me.DefaultButton.Text = "Default"
        Me.DefaultButton.UseVisualStyleBackColor = False
        '
        'WeightageLabel
        '
        Me.WeightageLabel.BackColor = System.Drawing.Color.Transparent
        Me.WeightageLabel.Font = New System.Drawing.Font("Arial", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.WeightageLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.WeightageLabel.Location = New System.Drawing.Point(317, 33)
        Me.WeightageLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.WeightageLabel.Name = "Label12"
        Me.WeightageLabel.Size = New System.Drawing.Size(127, 27)
        Me.WeightageLabel.TabIndex = 149
        Me.WeightageLabel.Text = "Weightage"
        '
        'WeightageTextBox
        '
        Me.WeightageTextBox.AcceptsReturn = True
        Me.WeightageTextBox.BackColor = System.Drawing.Color.White
        Me.WeightageTextBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WeightageTextBox.Location = New System.Drawing.Point(321, 65)
        Me.WeightageTextBox.MaxLength = 5
        Me.WeightageTextBox.Name = "txtWeightage"
        Me.WeightageTextBox.Size = New System.Drawing.Size(73, 25)
        Me.WeightageTextBox.TabIndex = 113
        '
        'QuestionToComboBox
        '
        Me.QuestionToComboBox.BackColor = System.Drawing.Color.Snow
        Me.QuestionToComboBox.DropDownHeight = 500
        Me.QuestionToComboBox.DropDownWidth = 85
        Me.QuestionToComboBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.QuestionToComboBox.ForeColor = System.Drawing.Color.Black
        Me.QuestionToComboBox.FormattingEnabled = True
        Me.QuestionToComboBox.IntegralHeight = False
        Me.QuestionToComboBox.Location = New System.Drawing.Point(208, 101)
        Me.QuestionToComboBox.Margin = New System.Windows.Forms.Padding(4)
        Me.QuestionToComboBox.MaxLength = 2
        Me.QuestionToComboBox.Name = "cboQNTO"
        Me.QuestionToComboBox.Size = New System.Drawing.Size(72, 26)
        Me.QuestionToComboBox.TabIndex = 112
        '
        'QuestionFromComboBox
        '
        Me.QuestionFromComboBox.BackColor = System.Drawing.Color.Snow
        Me.QuestionFromComboBox.DropDownHeight = 500
        Me.QuestionFromComboBox.DropDownWidth = 85
        Me.QuestionFromComboBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.QuestionFromComboBox.ForeColor = System.Drawing.Color.Black
        Me.QuestionFromComboBox.FormattingEnabled = True
        Me.QuestionFromComboBox.IntegralHeight = False
        Me.QuestionFromComboBox.Location = New System.Drawing.Point(208, 66)
        Me.QuestionFromComboBox.Margin = New System.Windows.Forms.Padding(4)
        Me.QuestionFromComboBox.MaxLength = 2
        Me.QuestionFromComboBox.Name = "cboQNFROM"
        Me.QuestionFromComboBox.Size = New System.Drawing.Size(72, 26)
        Me.QuestionFromComboBox.TabIndex = 111
        '
        'SectionNoComboBox
        '
        Me.SectionNoComboBox.BackColor = System.Drawing.Color.Snow
        Me.SectionNoComboBox.DropDownHeight = 500
        Me.SectionNoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SectionNoComboBox.DropDownWidth = 85
        Me.SectionNoComboBox.Enabled = False
        Me.SectionNoComboBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SectionNoComboBox.ForeColor = System.Drawing.Color.Black
        Me.SectionNoComboBox.FormattingEnabled = True
        Me.SectionNoComboBox.IntegralHeight = False
        Me.SectionNoComboBox.Location = New System.Drawing.Point(16, 66)
        Me.SectionNoComboBox.Margin = New System.Windows.Forms.Padding(4)
        Me.SectionNoComboBox.Name = "cboSectionNo"
        Me.SectionNoComboBox.Size = New System.Drawing.Size(96, 24)
        Me.SectionNoComboBox.TabIndex = 110
        '
        'SetAnswerButton
        '
        Me.SetAnswerButton.BackColor = System.Drawing.Color.Gold
        Me.SetAnswerButton.BackgroundImage = CType(ImageResources.btn_normal, System.Drawing.Image)
        Me.SetAnswerButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SetAnswerButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SetAnswerButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SetAnswerButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetAnswerButton.Location = New System.Drawing.Point(321, 118)
        Me.SetAnswerButton.Margin = New System.Windows.Forms.Padding(1)
        Me.SetAnswerButton.Name = "btnSETANS"
        Me.SetAnswerButton.Size = New System.Drawing.Size(73, 33)
        Me.SetAnswerButton.TabIndex = 114
        Me.SetAnswerButton.Text = "Set"
        Me.SetAnswerButton.UseVisualStyleBackColor = False
        '
        'SectionNoCaptionLabel
        '
        Me.SectionNoCaptionLabel.BackColor = System.Drawing.Color.Transparent
        Me.SectionNoCaptionLabel.Font = New System.Drawing.Font("Arial", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.SectionNoCaptionLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SectionNoCaptionLabel.Location = New System.Drawing.Point(11, 34)
        Me.SectionNoCaptionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SectionNoCaptionLabel.Name = "Label5"
        Me.SectionNoCaptionLabel.Size = New System.Drawing.Size(155, 22)
        Me.SectionNoCaptionLabel.TabIndex = 25
        Me.SectionNoCaptionLabel.Text = "Section No."
        Me.SectionNoCaptionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToLabel
        '
        Me.ToLabel.BackColor = System.Drawing.Color.Transparent
        Me.ToLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ToLabel.ForeColor = System.Drawing.Color.Gray
        Me.ToLabel.Location = New System.Drawing.Point(160, 104)
        Me.ToLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ToLabel.Name = "Label4"
        Me.ToLabel.Size = New System.Drawing.Size(45, 26)
        Me.ToLabel.TabIndex = 22
        Me.ToLabel.Text = "To :"
        '
        'FromLabel
        '
        Me.FromLabel.BackColor = System.Drawing.Color.Transparent
        Me.FromLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FromLabel.ForeColor = System.Drawing.Color.Gray
        Me.FromLabel.Location = New System.Drawing.Point(139, 66)
        Me.FromLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.FromLabel.Name = "Label3"
        Me.FromLabel.Size = New System.Drawing.Size(65, 26)
        Me.FromLabel.TabIndex = 21
        Me.FromLabel.Text = "From :"
        '
        'QuestionsLabel
        '
        Me.QuestionsLabel.BackColor = System.Drawing.Color.Transparent
        Me.QuestionsLabel.Font = New System.Drawing.Font("Arial", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.QuestionsLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.QuestionsLabel.Location = New System.Drawing.Point(189, 34)
        Me.QuestionsLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.QuestionsLabel.Name = "Label8"
        Me.QuestionsLabel.Size = New System.Drawing.Size(128, 26)
        Me.QuestionsLabel.TabIndex = 20
        Me.QuestionsLabel.Text = "Questions"
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CancelButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton.BackColor = System.Drawing.Color.Yellow
        Me.CancelButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CancelButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CancelButton.Image = CType(ImageResources.btn_cancel, System.Drawing.Image)
        Me.CancelButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CancelButton.Location = New System.Drawing.Point(909, 642)
        Me.CancelButton.Margin = New System.Windows.Forms.Padding(4)
        Me.CancelButton.Name = "btnCANCEL"
        Me.CancelButton.Size = New System.Drawing.Size(108, 34)
        Me.CancelButton.TabIndex = 147
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OkButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OkButton.BackColor = System.Drawing.Color.Yellow
        Me.OkButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.OkButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.OkButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OkButton.Image = CType(ImageResources.btn_ok, System.Drawing.Image)
        Me.OkButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OkButton.Location = New System.Drawing.Point(788, 642)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(4)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(108, 34)
        Me.OkButton.TabIndex = 146
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'CallerLabel
        '
        Me.CallerLabel.BackColor = System.Drawing.Color.Gainsboro
        Me.CallerLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CallerLabel.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CallerLabel.ForeColor = System.Drawing.Color.Gray
        Me.CallerLabel.Location = New System.Drawing.Point(289, 640)
        Me.CallerLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CallerLabel.Name = "lblFrom"
        Me.CallerLabel.Size = New System.Drawing.Size(67, 27)
        Me.CallerLabel.TabIndex = 148
        Me.CallerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CallerLabel.Visible = False
        '
        'AnswerKeySectionForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1058, 723)
        Me.ControlBox = False
        Me.Controls.Add(Me.CallerLabel)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.Step2GroupBox)
        Me.Controls.Add(Me.Step1GroupBox)
        Me.Controls.Add(Me.TotalSectionLabel)
        Me.Controls.Add(Me.PaperLabel)
        Me.Controls.Add(Me.PaperValueLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAKeySectionWhtg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Answer Key Section Setting"
        Me.Step1GroupBox.ResumeLayout(False)
        Me.Step1GroupBox.PerformLayout()
        CType(Me.SectionDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Step2GroupBox.ResumeLayout(False)
        Me.WeightageListGroupBox.ResumeLayout(False)
        Me.QuestionRangeGroupBox.ResumeLayout(False)
        Me.QuestionRangeGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TotalSectionLabel As System.Windows.Forms.Label
    Friend WithEvents PaperLabel As System.Windows.Forms.Label
    Friend WithEvents PaperValueLabel As System.Windows.Forms.Label
    Friend WithEvents Step1GroupBox As System.Windows.Forms.GroupBox
    Public WithEvents DeleteButton As System.Windows.Forms.Button
    Public WithEvents NewButton As System.Windows.Forms.Button
    Public WithEvents SaveButton As System.Windows.Forms.Button
    Public WithEvents SectionNameTextBox As System.Windows.Forms.TextBox
    Public WithEvents SectionNameLabel As System.Windows.Forms.Label
    Public WithEvents SectionNoLabel As System.Windows.Forms.Label
    Public WithEvents SectionNoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SectionListView As System.Windows.Forms.ListView
    Friend WithEvents SectionNoColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SectionNameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents Step2HintLabel As System.Windows.Forms.Label
    Friend WithEvents Step1HintLabel As System.Windows.Forms.Label
    Friend WithEvents DeleteHintLabel As System.Windows.Forms.Label
    Friend WithEvents SectionToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Step2GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents QuestionRangeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents QuestionToComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents QuestionFromComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SectionNoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SetAnswerButton As System.Windows.Forms.Button
    Friend WithEvents SectionNoCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents ToLabel As System.Windows.Forms.Label
    Friend WithEvents FromLabel As System.Windows.Forms.Label
    Friend WithEvents QuestionsLabel As System.Windows.Forms.Label
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents WeightageListGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SectionDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents CallerLabel As System.Windows.Forms.Label
    Friend WithEvents WeightageLabel As System.Windows.Forms.Label
    Friend WithEvents WeightageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SectionNoGridColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QuestionFromGridColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QuestionToGridColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WeightageGridColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DefaultButton As System.Windows.Forms.Button
    Friend WithEvents InstructionLabel As System.Windows.Forms.Label
End Class
