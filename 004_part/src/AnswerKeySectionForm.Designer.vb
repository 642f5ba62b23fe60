<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AnswerKeySectionForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnswerKeySectionForm))
        Me.TotalSectionLabel = New System.Windows.Forms.Label()
        Me.SubjectLabel = New System.Windows.Forms.Label()
        Me.TestLabel = New System.Windows.Forms.Label()
        Me.TestTitleLabel = New System.Windows.Forms.Label()
        Me.SessionLabel = New System.Windows.Forms.Label()
        Me.StepOneGroup = New System.Windows.Forms.GroupBox()
        Me.DeleteHintLabel = New System.Windows.Forms.Label()
        Me.AssignHintLabel = New System.Windows.Forms.Label()
        Me.NewHintLabel = New System.Windows.Forms.Label()
        Me.SectionListView = New System.Windows.Forms.ListView()
        Me.SectionNoHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SectionNameHeader = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SectionNoTextBox = New System.Windows.Forms.TextBox()
        Me.SectionNameTextBox = New System.Windows.Forms.TextBox()
        Me.SectionNameLabel = New System.Windows.Forms.Label()
        Me.SectionNoLabel = New System.Windows.Forms.Label()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SubjectValueLabel = New System.Windows.Forms.Label()
        Me.TestValueLabel = New System.Windows.Forms.Label()
        Me.SectionToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SectionGrid = New System.Windows.Forms.DataGridView()
        Me.QuestionNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AssignedSectionColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.AssignGroup = New System.Windows.Forms.GroupBox()
        Me.IndividualQuestionGroup = New System.Windows.Forms.GroupBox()
        Me.QuestionRangeGroup = New System.Windows.Forms.GroupBox()
        Me.ToQuestionCombo = New System.Windows.Forms.ComboBox()
        Me.FromQuestionCombo = New System.Windows.Forms.ComboBox()
        Me.SectionNoCombo = New System.Windows.Forms.ComboBox()
        Me.SetAnswerButton = New System.Windows.Forms.Button()
        Me.SectionNoCaption = New System.Windows.Forms.Label()
        Me.ToCaption = New System.Windows.Forms.Label()
        Me.FromCaption = New System.Windows.Forms.Label()
        Me.QuestionsCaption = New System.Windows.Forms.Label()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CallerNameLabel = New System.Windows.Forms.Label()
        Me.StepOneGroup.SuspendLayout()
        CType(Me.SectionGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AssignGroup.SuspendLayout()
        Me.IndividualQuestionGroup.SuspendLayout()
        Me.QuestionRangeGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'TotalSectionLabel
        '
        Me.TotalSectionLabel.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.TotalSectionLabel.BackColor = System.Drawing.Color.FloralWhite
        Me.TotalSectionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TotalSectionLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TotalSectionLabel.ForeColor = System.Drawing.Color.Black
        Me.TotalSectionLabel.Location = New System.Drawing.Point(655, 11)
        Me.TotalSectionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TotalSectionLabel.Name = "lblTOTSECTION"
        Me.TotalSectionLabel.Size = New System.Drawing.Size(236, 28)
        Me.TotalSectionLabel.TabIndex = 111
        Me.TotalSectionLabel.Text = "Total Section : 0"
        Me.TotalSectionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SubjectLabel
        '
        Me.SubjectLabel.BackColor = System.Drawing.Color.Transparent
        Me.SubjectLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SubjectLabel.ForeColor = System.Drawing.Color.Black
        Me.SubjectLabel.Location = New System.Drawing.Point(5, 49)
        Me.SubjectLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SubjectLabel.Name = "Label1"
        Me.SubjectLabel.Size = New System.Drawing.Size(121, 23)
        Me.SubjectLabel.TabIndex = 108
        Me.SubjectLabel.Text = "Subject :"
        '
        'TestLabel
        '
        Me.TestLabel.BackColor = System.Drawing.Color.Transparent
        Me.TestLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TestLabel.ForeColor = System.Drawing.Color.Black
        Me.TestLabel.Location = New System.Drawing.Point(567, 48)
        Me.TestLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TestLabel.Name = "Label7"
        Me.TestLabel.Size = New System.Drawing.Size(72, 23)
        Me.TestLabel.TabIndex = 110
        Me.TestLabel.Text = "Test :"
        '
        'TestTitleLabel
        '
        Me.TestTitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.TestTitleLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TestTitleLabel.ForeColor = System.Drawing.Color.Black
        Me.TestTitleLabel.Location = New System.Drawing.Point(5, 11)
        Me.TestTitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TestTitleLabel.Name = "Label6"
        Me.TestTitleLabel.Size = New System.Drawing.Size(130, 27)
        Me.TestTitleLabel.TabIndex = 106
        Me.TestTitleLabel.Text = "Test Title :"
        Me.TestTitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SessionLabel
        '
        Me.SessionLabel.BackColor = System.Drawing.Color.Honeydew
        Me.SessionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SessionLabel.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SessionLabel.ForeColor = System.Drawing.Color.Gray
        Me.SessionLabel.Location = New System.Drawing.Point(143, 11)
        Me.SessionLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SessionLabel.Name = "lblSESSION"
        Me.SessionLabel.Size = New System.Drawing.Size(508, 27)
        Me.SessionLabel.TabIndex = 105
        Me.SessionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StepOneGroup
        '
        Me.StepOneGroup.Controls.Add(Me.DeleteHintLabel)
        Me.StepOneGroup.Controls.Add(Me.AssignHintLabel)
        Me.StepOneGroup.Controls.Add(Me.NewHintLabel)
        Me.StepOneGroup.Controls.Add(Me.SectionListView)
        Me.StepOneGroup.Controls.Add(Me.SectionNoTextBox)
        Me.StepOneGroup.Controls.Add(Me.SectionNameTextBox)
        Me.StepOneGroup.Controls.Add(Me.SectionNameLabel)
        Me.StepOneGroup.Controls.Add(Me.SectionNoLabel)
        Me.StepOneGroup.Controls.Add(Me.DeleteButton)
        Me.StepOneGroup.Controls.Add(Me.NewButton)
        Me.StepOneGroup.Controls.Add(Me.SaveButton)
        Me.StepOneGroup.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.StepOneGroup.ForeColor = System.Drawing.Color.Blue
        Me.StepOneGroup.Location = New System.Drawing.Point(7, 91)
        Me.StepOneGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.StepOneGroup.Name = "GroupBox1"
        Me.StepOneGroup.Padding = New System.Windows.Forms.Padding(4)
        Me.StepOneGroup.Size = New System.Drawing.Size(485, 516)
        Me.StepOneGroup.TabIndex = 112
        Me.StepOneGroup.TabStop = False
        Me.StepOneGroup.Text = "[ Step 1 - Create/Delete Section ]"
        '
        'DeleteHintLabel
        '
        Me.DeleteHintLabel.BackColor = System.Drawing.Color.Transparent
        Me.DeleteHintLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.DeleteHintLabel.ForeColor = System.Drawing.Color.IndianRed
        Me.DeleteHintLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DeleteHintLabel.Location = New System.Drawing.Point(4, 92)
        Me.DeleteHintLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DeleteHintLabel.Name = "Label11"
        Me.DeleteHintLabel.Size = New System.Drawing.Size(473, 49)
        Me.DeleteHintLabel.TabIndex = 28
        Me.DeleteHintLabel.Text = "* To delete Section, Click on the Section Name and click on 'Delete'."
        Me.DeleteHintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AssignHintLabel
        '
        Me.AssignHintLabel.BackColor = System.Drawing.Color.Transparent
        Me.AssignHintLabel.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold)
        Me.AssignHintLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.AssignHintLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AssignHintLabel.Location = New System.Drawing.Point(4, 62)
        Me.AssignHintLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AssignHintLabel.Name = "Label10"
        Me.AssignHintLabel.Size = New System.Drawing.Size(476, 22)
        Me.AssignHintLabel.TabIndex = 27
        Me.AssignHintLabel.Text = "   2. Type the Section Name and click on 'Save'."
        Me.AssignHintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NewHintLabel
        '
        Me.NewHintLabel.BackColor = System.Drawing.Color.Transparent
        Me.NewHintLabel.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold)
        Me.NewHintLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.NewHintLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.NewHintLabel.Location = New System.Drawing.Point(4, 34)
        Me.NewHintLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.NewHintLabel.Name = "Label9"
        Me.NewHintLabel.Size = New System.Drawing.Size(473, 22)
        Me.NewHintLabel.TabIndex = 26
        Me.NewHintLabel.Text = "   1. Click on 'New' to create a New Section."
        Me.NewHintLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SectionListView
        '
        Me.SectionListView.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SectionListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SectionNoHeader, Me.SectionNameHeader})
        Me.SectionListView.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.SectionListView.ForeColor = System.Drawing.Color.DimGray
        Me.SectionListView.FullRowSelect = True
        Me.SectionListView.GridLines = True
        Me.SectionListView.HideSelection = False
        Me.SectionListView.Location = New System.Drawing.Point(16, 260)
        Me.SectionListView.Margin = New System.Windows.Forms.Padding(4)
        Me.SectionListView.Name = "lvwSection"
        Me.SectionListView.Size = New System.Drawing.Size(461, 246)
        Me.SectionListView.TabIndex = 17
        Me.SectionListView.UseCompatibleStateImageBehavior = False
        Me.SectionListView.View = System.Windows.Forms.View.Details
        '
        'SectionNoHeader
        '
        Me.SectionNoHeader.Text = "Section No"
        Me.SectionNoHeader.Width = 90
        '
        'SectionNameHeader
        '
        Me.SectionNameHeader.Text = "Section Name"
        Me.SectionNameHeader.Width = 200
        '
        'SectionNoTextBox
        '
        Me.SectionNoTextBox.AcceptsReturn = True
        Me.SectionNoTextBox.BackColor = System.Drawing.Color.White
        Me.SectionNoTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SectionNoTextBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SectionNoTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SectionNoTextBox.Location = New System.Drawing.Point(181, 198)
        Me.SectionNoTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.SectionNoTextBox.MaxLength = 50
        Me.SectionNoTextBox.Name = "txtSSNo"
        Me.SectionNoTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SectionNoTextBox.Size = New System.Drawing.Size(88, 25)
        Me.SectionNoTextBox.TabIndex = 0
        '
        'SectionNameTextBox
        '
        Me.SectionNameTextBox.AcceptsReturn = True
        Me.SectionNameTextBox.BackColor = System.Drawing.Color.White
        Me.SectionNameTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SectionNameTextBox.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SectionNameTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SectionNameTextBox.Location = New System.Drawing.Point(181, 226)
        Me.SectionNameTextBox.Margin = New System.Windows.Forms.Padding(4)
        Me.SectionNameTextBox.MaxLength = 50
        Me.SectionNameTextBox.Name = "txtSSName"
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
        Me.SectionNameLabel.Location = New System.Drawing.Point(5, 228)
        Me.SectionNameLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SectionNameLabel.Name = "Label2"
        Me.SectionNameLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SectionNameLabel.Size = New System.Drawing.Size(165, 25)
        Me.SectionNameLabel.TabIndex = 14
        Me.SectionNameLabel.Text = "Section Name"
        '
        'SectionNoLabel
        '
        Me.SectionNoLabel.BackColor = System.Drawing.Color.Transparent
        Me.SectionNoLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SectionNoLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SectionNoLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SectionNoLabel.Location = New System.Drawing.Point(23, 198)
        Me.SectionNoLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SectionNoLabel.Name = "Label14"
        Me.SectionNoLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SectionNoLabel.Size = New System.Drawing.Size(147, 25)
        Me.SectionNoLabel.TabIndex = 13
        Me.SectionNoLabel.Text = "Section No :"
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DeleteButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DeleteButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DeleteButton.Image = CType(resources.GetObject("btnDELETE.Image"), System.Drawing.Image)
        Me.DeleteButton.Location = New System.Drawing.Point(263, 148)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(4)
        Me.DeleteButton.Name = "btnDELETE"
        Me.DeleteButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DeleteButton.Size = New System.Drawing.Size(119, 37)
        Me.DeleteButton.TabIndex = 5
        Me.DeleteButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'NewButton
        '
        Me.NewButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NewButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.NewButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NewButton.Image = CType(resources.GetObject("btnNEW.Image"), System.Drawing.Image)
        Me.NewButton.Location = New System.Drawing.Point(9, 148)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(4)
        Me.NewButton.Name = "btnNEW"
        Me.NewButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NewButton.Size = New System.Drawing.Size(119, 37)
        Me.NewButton.TabIndex = 3
        Me.NewButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NewButton.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SaveButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SaveButton.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SaveButton.Image = CType(resources.GetObject("btnSAVE.Image"), System.Drawing.Image)
        Me.SaveButton.Location = New System.Drawing.Point(136, 148)
        Me.SaveButton.Margin = New System.Windows.Forms.Padding(4)
        Me.SaveButton.Name = "btnSAVE"
        Me.SaveButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SaveButton.Size = New System.Drawing.Size(119, 37)
        Me.SaveButton.TabIndex = 4
        Me.SaveButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'SubjectValueLabel
        '
        Me.SubjectValueLabel.BackColor = System.Drawing.Color.Gainsboro
        Me.SubjectValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SubjectValueLabel.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubjectValueLabel.ForeColor = System.Drawing.Color.Gray
        Me.SubjectValueLabel.Location = New System.Drawing.Point(143, 44)
        Me.SubjectValueLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SubjectValueLabel.Name = "lblSubject"
        Me.SubjectValueLabel.Size = New System.Drawing.Size(383, 27)
        Me.SubjectValueLabel.TabIndex = 115
        Me.SubjectValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TestValueLabel
        '
        Me.TestValueLabel.BackColor = System.Drawing.Color.Gainsboro
        Me.TestValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TestValueLabel.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestValueLabel.ForeColor = System.Drawing.Color.Gray
        Me.TestValueLabel.Location = New System.Drawing.Point(655, 44)
        Me.TestValueLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TestValueLabel.Name = "lblTest"
        Me.TestValueLabel.Size = New System.Drawing.Size(236, 27)
        Me.TestValueLabel.TabIndex = 116
        Me.TestValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SectionGrid
        '
        Me.SectionGrid.AllowUserToAddRows = False
        Me.SectionGrid.AllowUserToDeleteRows = False
        Me.SectionGrid.AllowUserToResizeColumns = False
        Me.SectionGrid.AllowUserToResizeRows = False
        Me.SectionGrid.BackgroundColor = System.Drawing.SystemColors.Window
        Me.SectionGrid.ColumnHeadersHeight = 22
        Me.SectionGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.QuestionNoColumn, Me.AssignedSectionColumn})
        Me.SectionGrid.GridColor = System.Drawing.SystemColors.ButtonShadow
        Me.SectionGrid.Location = New System.Drawing.Point(11, 38)
        Me.SectionGrid.Margin = New System.Windows.Forms.Padding(4)
        Me.SectionGrid.Name = "dgvSection"
        Me.SectionGrid.RowHeadersVisible = False
        Me.SectionGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.SectionGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SectionGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SectionGrid.ShowCellToolTips = False
        Me.SectionGrid.Size = New System.Drawing.Size(344, 289)
        Me.SectionGrid.TabIndex = 142
        Me.SectionToolTip.SetToolTip(Me.SectionGrid, "You may assign the section individually for each question.")
        '
        'QuestionNoColumn
        '
        Me.QuestionNoColumn.HeaderText = "Question(s) No."
        Me.QuestionNoColumn.Name = "colClass"
        Me.QuestionNoColumn.ReadOnly = True
        Me.QuestionNoColumn.Width = 130
        '
        'AssignedSectionColumn
        '
        Me.AssignedSectionColumn.HeaderText = "Section No."
        Me.AssignedSectionColumn.MaxDropDownItems = 60
        Me.AssignedSectionColumn.Name = "colMapClass"
        Me.AssignedSectionColumn.Width = 90
        '
        'AssignGroup
        '
        Me.AssignGroup.Controls.Add(Me.IndividualQuestionGroup)
        Me.AssignGroup.Controls.Add(Me.QuestionRangeGroup)
        Me.AssignGroup.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.AssignGroup.ForeColor = System.Drawing.Color.Blue
        Me.AssignGroup.Location = New System.Drawing.Point(501, 91)
        Me.AssignGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.AssignGroup.Name = "GroupBox4"
        Me.AssignGroup.Padding = New System.Windows.Forms.Padding(4)
        Me.AssignGroup.Size = New System.Drawing.Size(391, 516)
        Me.AssignGroup.TabIndex = 117
        Me.AssignGroup.TabStop = False
        Me.AssignGroup.Text = "[ Step 2 - Assign Section ]"
        '
        'IndividualQuestionGroup
        '
        Me.IndividualQuestionGroup.Controls.Add(Me.SectionGrid)
        Me.IndividualQuestionGroup.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.IndividualQuestionGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.IndividualQuestionGroup.Location = New System.Drawing.Point(13, 171)
        Me.IndividualQuestionGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.IndividualQuestionGroup.Name = "GroupBox5"
        Me.IndividualQuestionGroup.Padding = New System.Windows.Forms.Padding(4)
        Me.IndividualQuestionGroup.Size = New System.Drawing.Size(364, 335)
        Me.IndividualQuestionGroup.TabIndex = 115
        Me.IndividualQuestionGroup.TabStop = False
        Me.IndividualQuestionGroup.Text = "BY INDIVIDUAL QUESTION"
        '
        'QuestionRangeGroup
        '
        Me.QuestionRangeGroup.Controls.Add(Me.ToQuestionCombo)
        Me.QuestionRangeGroup.Controls.Add(Me.FromQuestionCombo)
        Me.QuestionRangeGroup.Controls.Add(Me.SectionNoCombo)
        Me.QuestionRangeGroup.Controls.Add(Me.SetAnswerButton)
        Me.QuestionRangeGroup.Controls.Add(Me.SectionNoCaption)
        Me.QuestionRangeGroup.Controls.Add(Me.ToCaption)
        Me.QuestionRangeGroup.Controls.Add(Me.FromCaption)
        Me.QuestionRangeGroup.Controls.Add(Me.QuestionsCaption)
        Me.QuestionRangeGroup.Font = New System.Drawing.Font("Century Gothic", 8.0!, System.Drawing.FontStyle.Bold)
        Me.QuestionRangeGroup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.QuestionRangeGroup.Location = New System.Drawing.Point(8, 27)
        Me.QuestionRangeGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.QuestionRangeGroup.Name = "GroupBox2"
        Me.QuestionRangeGroup.Padding = New System.Windows.Forms.Padding(4)
        Me.QuestionRangeGroup.Size = New System.Drawing.Size(371, 135)
        Me.QuestionRangeGroup.TabIndex = 114
        Me.QuestionRangeGroup.TabStop = False
        Me.QuestionRangeGroup.Text = "BY QUESTION RANGE"
        '
        'ToQuestionCombo
        '
        Me.ToQuestionCombo.BackColor = System.Drawing.Color.Snow
        Me.ToQuestionCombo.DropDownHeight = 500
        Me.ToQuestionCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToQuestionCombo.DropDownWidth = 85
        Me.ToQuestionCombo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToQuestionCombo.ForeColor = System.Drawing.Color.Black
        Me.ToQuestionCombo.FormattingEnabled = True
        Me.ToQuestionCombo.IntegralHeight = False
        Me.ToQuestionCombo.Location = New System.Drawing.Point(208, 97)
        Me.ToQuestionCombo.Margin = New System.Windows.Forms.Padding(4)
        Me.ToQuestionCombo.Name = "cboQNTO"
        Me.ToQuestionCombo.Size = New System.Drawing.Size(72, 26)
        Me.ToQuestionCombo.TabIndex = 112
        '
        'FromQuestionCombo
        '
        Me.FromQuestionCombo.BackColor = System.Drawing.Color.Snow
        Me.FromQuestionCombo.DropDownHeight = 500
        Me.FromQuestionCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FromQuestionCombo.DropDownWidth = 85
        Me.FromQuestionCombo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FromQuestionCombo.ForeColor = System.Drawing.Color.Black
        Me.FromQuestionCombo.FormattingEnabled = True
        Me.FromQuestionCombo.IntegralHeight = False
        Me.FromQuestionCombo.Location = New System.Drawing.Point(208, 66)
        Me.FromQuestionCombo.Margin = New System.Windows.Forms.Padding(4)
        Me.FromQuestionCombo.Name = "cboQNFROM"
        Me.FromQuestionCombo.Size = New System.Drawing.Size(72, 26)
        Me.FromQuestionCombo.TabIndex = 111
        '
        'SectionNoCombo
        '
        Me.SectionNoCombo.BackColor = System.Drawing.Color.Snow
        Me.SectionNoCombo.DropDownHeight = 500
        Me.SectionNoCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SectionNoCombo.DropDownWidth = 85
        Me.SectionNoCombo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SectionNoCombo.ForeColor = System.Drawing.Color.Black
        Me.SectionNoCombo.FormattingEnabled = True
        Me.SectionNoCombo.IntegralHeight = False
        Me.SectionNoCombo.Location = New System.Drawing.Point(16, 62)
        Me.SectionNoCombo.Margin = New System.Windows.Forms.Padding(4)
        Me.SectionNoCombo.Name = "cboSectionNo"
        Me.SectionNoCombo.Size = New System.Drawing.Size(96, 26)
        Me.SectionNoCombo.TabIndex = 110
        '
        'SetAnswerButton
        '
        Me.SetAnswerButton.BackColor = System.Drawing.Color.Gold
        Me.SetAnswerButton.BackgroundImage = ImageResources.set1
        Me.SetAnswerButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SetAnswerButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SetAnswerButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.SetAnswerButton.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SetAnswerButton.Location = New System.Drawing.Point(296, 95)
        Me.SetAnswerButton.Margin = New System.Windows.Forms.Padding(1)
        Me.SetAnswerButton.Name = "btnSETANS"
        Me.SetAnswerButton.Size = New System.Drawing.Size(64, 30)
        Me.SetAnswerButton.TabIndex = 27
        Me.SetAnswerButton.Text = "Set"
        Me.SetAnswerButton.UseVisualStyleBackColor = False
        '
        'SectionNoCaption
        '
        Me.SectionNoCaption.BackColor = System.Drawing.Color.Transparent
        Me.SectionNoCaption.Font = New System.Drawing.Font("Arial", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.SectionNoCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SectionNoCaption.Location = New System.Drawing.Point(11, 34)
        Me.SectionNoCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SectionNoCaption.Name = "Label5"
        Me.SectionNoCaption.Size = New System.Drawing.Size(155, 22)
        Me.SectionNoCaption.TabIndex = 25
        Me.SectionNoCaption.Text = "Section No."
        Me.SectionNoCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToCaption
        '
        Me.ToCaption.BackColor = System.Drawing.Color.Transparent
        Me.ToCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ToCaption.ForeColor = System.Drawing.Color.Gray
        Me.ToCaption.Location = New System.Drawing.Point(160, 100)
        Me.ToCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ToCaption.Name = "Label4"
        Me.ToCaption.Size = New System.Drawing.Size(45, 26)
        Me.ToCaption.TabIndex = 22
        Me.ToCaption.Text = "To :"
        '
        'FromCaption
        '
        Me.FromCaption.BackColor = System.Drawing.Color.Transparent
        Me.FromCaption.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.FromCaption.ForeColor = System.Drawing.Color.Gray
        Me.FromCaption.Location = New System.Drawing.Point(139, 66)
        Me.FromCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.FromCaption.Name = "Label3"
        Me.FromCaption.Size = New System.Drawing.Size(65, 26)
        Me.FromCaption.TabIndex = 21
        Me.FromCaption.Text = "From :"
        '
        'QuestionsCaption
        '
        Me.QuestionsCaption.BackColor = System.Drawing.Color.Transparent
        Me.QuestionsCaption.Font = New System.Drawing.Font("Arial", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.QuestionsCaption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.QuestionsCaption.Location = New System.Drawing.Point(189, 34)
        Me.QuestionsCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.QuestionsCaption.Name = "Label8"
        Me.QuestionsCaption.Size = New System.Drawing.Size(143, 26)
        Me.QuestionsCaption.TabIndex = 20
        Me.QuestionsCaption.Text = "Questions"
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CancelButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton.BackColor = System.Drawing.Color.Yellow
        Me.CancelButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CancelButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CancelButton.Image = ImageResources.Escape
        Me.CancelButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CancelButton.Location = New System.Drawing.Point(764, 627)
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
        Me.OkButton.Image = ImageResources.OK
        Me.OkButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OkButton.Location = New System.Drawing.Point(648, 627)
        Me.OkButton.Margin = New System.Windows.Forms.Padding(4)
        Me.OkButton.Name = "btnOK"
        Me.OkButton.Size = New System.Drawing.Size(108, 34)
        Me.OkButton.TabIndex = 146
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'CallerNameLabel
        '
        Me.CallerNameLabel.BackColor = System.Drawing.Color.Gainsboro
        Me.CallerNameLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CallerNameLabel.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CallerNameLabel.ForeColor = System.Drawing.Color.Gray
        Me.CallerNameLabel.Location = New System.Drawing.Point(289, 622)
        Me.CallerNameLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CallerNameLabel.Name = "lblFrom"
        Me.CallerNameLabel.Size = New System.Drawing.Size(67, 27)
        Me.CallerNameLabel.TabIndex = 148
        Me.CallerNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CallerNameLabel.Visible = False
        '
        'AnswerKeySectionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(901, 704)
        Me.ControlBox = False
        Me.Controls.Add(Me.CallerNameLabel)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.AssignGroup)
        Me.Controls.Add(Me.TestValueLabel)
        Me.Controls.Add(Me.SubjectValueLabel)
        Me.Controls.Add(Me.StepOneGroup)
        Me.Controls.Add(Me.TotalSectionLabel)
        Me.Controls.Add(Me.SubjectLabel)
        Me.Controls.Add(Me.TestLabel)
        Me.Controls.Add(Me.TestTitleLabel)
        Me.Controls.Add(Me.SessionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAKeySection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Answer Key Section Setting"
        Me.StepOneGroup.ResumeLayout(False)
        Me.StepOneGroup.PerformLayout()
        CType(Me.SectionGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AssignGroup.ResumeLayout(False)
        Me.IndividualQuestionGroup.ResumeLayout(False)
        Me.QuestionRangeGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TotalSectionLabel As System.Windows.Forms.Label
    Friend WithEvents SubjectLabel As System.Windows.Forms.Label
    Friend WithEvents TestLabel As System.Windows.Forms.Label
    Friend WithEvents TestTitleLabel As System.Windows.Forms.Label
    Friend WithEvents SessionLabel As System.Windows.Forms.Label
    Friend WithEvents StepOneGroup As System.Windows.Forms.GroupBox
    Public WithEvents DeleteButton As System.Windows.Forms.Button
    Public WithEvents NewButton As System.Windows.Forms.Button
    Public WithEvents SaveButton As System.Windows.Forms.Button
    Public WithEvents SectionNameTextBox As System.Windows.Forms.TextBox
    Public WithEvents SectionNameLabel As System.Windows.Forms.Label
    Public WithEvents SectionNoLabel As System.Windows.Forms.Label
    Friend WithEvents SubjectValueLabel As System.Windows.Forms.Label
    Friend WithEvents TestValueLabel As System.Windows.Forms.Label
    Public WithEvents SectionNoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SectionListView As System.Windows.Forms.ListView
    Friend WithEvents SectionNoHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents SectionNameHeader As System.Windows.Forms.ColumnHeader
    Friend WithEvents AssignHintLabel As System.Windows.Forms.Label
    Friend WithEvents NewHintLabel As System.Windows.Forms.Label
    Friend WithEvents DeleteHintLabel As System.Windows.Forms.Label
    Friend WithEvents SectionToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents AssignGroup As System.Windows.Forms.GroupBox
    Friend WithEvents QuestionRangeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ToQuestionCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FromQuestionCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SectionNoCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SetAnswerButton As System.Windows.Forms.Button
    Friend WithEvents SectionNoCaption As System.Windows.Forms.Label
    Friend WithEvents ToCaption As System.Windows.Forms.Label
    Friend WithEvents FromCaption As System.Windows.Forms.Label
    Friend WithEvents QuestionsCaption As System.Windows.Forms.Label
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents IndividualQuestionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SectionGrid As System.Windows.Forms.DataGridView
    Friend WithEvents QuestionNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AssignedSectionColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents CallerNameLabel As System.Windows.Forms.Label
End Class
