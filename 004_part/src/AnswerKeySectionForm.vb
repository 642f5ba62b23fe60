' Edits a list of numbered, named sections and assigns one section to each question of an answer
' key, then hands the result back to the answer-key form that opened it. On load it copies the
' caller's section list and question numbers into its own list view and grid, with CallerNameLabel
' or ClassInfo.ClassType choosing between AnswerKeyForm and AnswerKeyForm4 as the source. The
' save, delete and range-assign buttons change SectionListView and column 1 of SectionGrid, and
' PopulateSection must run after the list changes so the grid combo cells and SectionNoCombo offer
' the current numbers. OK copies the list and grid back to the caller and rewrites the caller's
' answer list, while SaveAnsKeySetting writes the same data to TSESSION and ANSWERKEY rows through
' MainDb.
Imports System.Windows.Forms
Imports ADODB
Imports System.Math

Public Class AnswerKeySectionForm

    ''' <summary>
    ''' Sorter attached to SectionListView. It is replaced with a new instance each time the list is
    ''' rebuilt, and SaveSection and DeleteSession set it to column 0, ascending, before calling
    ''' Sort.
    ''' </summary>
    Private SectionColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Disposes the form as soon as it closes. Load clears and rebuilds every list, combo and grid
    ''' row from the caller, so nothing here relies on state surviving a close.
    ''' </summary>
    Private Sub frmAKeySection_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The order matters: LoadQuestions creates one grid row per question, PopulateSection then
    ''' fills each row's combo cell, and LoadAssignedSections writes the saved assignments over
    ''' those rows. Without any sections the last two steps are skipped, so the grid shows question
    ''' numbers only and the combos stay empty.
    ''' </summary>
    Private Sub frmAKeySection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LogMessage("SectionScore OPened")
        SectionNoTextBox.Text = "" : SectionNameTextBox.Text = ""
        SectionListView.Items.Clear()
        SectionNoCombo.Items.Clear()
        FromQuestionCombo.Items.Clear() : ToQuestionCombo.Items.Clear()
        SectionGrid.Rows.Clear()

        ' The sorter is attached before any items are added; LoadSectionNoAndName replaces it
        ' again straight away.
        SectionColumnSorter = New ListViewColumnSorter()
        Me.SectionListView.ListViewItemSorter = SectionColumnSorter

        LoadSectionNoAndName() : LoadQuestions()
        If SectionListView.Items.Count > 0 Then
            PopulateSection()
            LoadAssignedSections()
        End If
        IsTrainingMode = False
    End Sub
    ''' <summary>
    ''' Copies each section's number (item text) and name (column 1) from the caller's section list.
    ''' That list is AnswerKeyForm.ScanListView for caller "frmAnsKey" or
    ''' AnswerKeyForm4.SectionListView for "frmSAnsKey". Any other caller label leaves the list
    ''' empty and the total at 0.
    ''' </summary>
    Private Sub LoadSectionNoAndName()
        With SectionListView.Items
            .Clear()

            SectionColumnSorter = New ListViewColumnSorter()
            SectionListView.ListViewItemSorter = SectionColumnSorter

            If CallerNameLabel.Text = "frmAnsKey" Then
                For counter As Int16 = 0 To AnswerKeyForm.ScanListView.Items.Count - 1
                    .Add(AnswerKeyForm.ScanListView.Items(counter).Text)
                    ' The list starts empty and one item is added per pass, so Item(counter) is
                    ' the item just created; the name goes in as its second column.
                    .Item(counter).SubItems.Add(AnswerKeyForm.ScanListView.Items(counter).SubItems(1).Text)
                Next counter
            ElseIf CallerNameLabel.Text = "frmSAnsKey" Then
                For counter As Int16 = 0 To AnswerKeyForm4.SectionListView.Items.Count - 1
                    .Add(AnswerKeyForm4.SectionListView.Items(counter).Text)
                    .Item(counter).SubItems.Add(AnswerKeyForm4.SectionListView.Items(counter).SubItems(1).Text)
                Next counter
            End If
            ' The total counts every copied item, including any with blank text.
            TotalSectionLabel.Text = "Total Section : " & .Count

        End With
    End Sub

    ''' <summary>
    ''' Gives every grid row's column-1 combo cell the full set of section numbers from
    ''' SectionListView. It also refills SectionNoCombo, which is cleared and rebuilt on every row,
    ''' so it ends with one copy of each number. When the grid has no rows, neither the cells nor
    ''' SectionNoCombo are touched.
    ''' </summary>
    Private Sub PopulateSection()
        For counter As Int16 = 0 To SectionGrid.Rows.Count - 1
            Dim ComboBoxColumn As New DataGridViewComboBoxCell
            ' The New cell is discarded and replaced by the grid's own cell, so column 1 must hold
            ' combo cells for this assignment to succeed.
            ComboBoxColumn = SectionGrid.Rows.Item(counter).Cells(1)
            ComboBoxColumn.Items.Clear() : SectionNoCombo.Items.Clear()
            With SectionListView
                For itemCounter As Integer = 0 To .Items.Count - 1
                    ComboBoxColumn.Items.Add(.Items(itemCounter).Text)
                    SectionNoCombo.Items.Add(.Items(itemCounter).Text)
                Next itemCounter
            End With
        Next counter
    End Sub
    ''' <summary>
    ''' Fills the grid and both range combos with question numbers read from column 2 of the
    ''' caller's answer list. That list is AnswerKeyForm.AnswerListView for class types "C" and "V"
    ''' and AnswerKeyForm4.AnswerKeyListView for "S". The choice depends on ClassType rather than
    ''' CallerNameLabel, and any other type leaves the grid empty. Grid row i corresponds to answer
    ''' item i, which UpdatelvwANSKEY relies on when it writes back.
    ''' </summary>
    Private Sub LoadQuestions()
        FromQuestionCombo.Items.Clear() : ToQuestionCombo.Items.Clear()
        SectionGrid.Rows.Clear()
        If ClassInfo.ClassType = "C" Or ClassInfo.ClassType = "V" Then
            With AnswerKeyForm.AnswerListView.Items
                Dim j As Int16
                For counter As Int16 = 0 To .Count - 1
                    ' Val reads the leading number, so "12" gives 12 and blank or non-numeric text
                    ' gives 0.
                    j = Val(.Item(counter).SubItems(2).Text)
                    FromQuestionCombo.Items.Add(j) : ToQuestionCombo.Items.Add(j)
                    Dim index As Integer = SectionGrid.Rows.Add()
                    SectionGrid.Rows(index).Cells(0).Value = j
                Next counter
            End With
        ElseIf ClassInfo.ClassType = "S" Then
            With AnswerKeyForm4.AnswerKeyListView.Items
                Dim j As Int16
                For counter As Int16 = 0 To .Count - 1
                    j = Val(.Item(counter).SubItems(2).Text)
                    FromQuestionCombo.Items.Add(j) : ToQuestionCombo.Items.Add(j)
                    Dim index As Integer = SectionGrid.Rows.Add()
                    SectionGrid.Rows(index).Cells(0).Value = j
                Next counter
            End With
        End If
    End Sub
    ''' <summary>
    ''' Restores the caller's saved question-to-section pairs into the grid, with the question in
    ''' column 0 and the section number in column 1. Grid row i is read from item i of
    ''' AnswerKeyForm.ResultListView or AnswerKeyForm4.QuestionSectionListView. That list therefore
    ''' needs at least as many items as the grid has rows, which CopyAKeySectionData ensures by
    ''' writing one item per row.
    ''' </summary>
    Private Sub LoadAssignedSections()
        If CallerNameLabel.Text = "frmAnsKey" Then
            For counter As Int16 = 0 To SectionGrid.Rows.Count - 1
                For itemCounter As Int16 = 0 To AnswerKeyForm.ResultListView.Items.Count - 1
                    SectionGrid.Item(0, counter).Value = AnswerKeyForm.ResultListView.Items.Item(counter).Text
                    SectionGrid.Item(1, counter).Value = AnswerKeyForm.ResultListView.Items.Item(counter).SubItems(1).Text
                Next
            Next
        ElseIf CallerNameLabel.Text = "frmSAnsKey" Then
            For counter As Int16 = 0 To SectionGrid.Rows.Count - 1
                For itemCounter As Int16 = 0 To AnswerKeyForm4.QuestionSectionListView.Items.Count - 1
                    SectionGrid.Item(0, counter).Value = AnswerKeyForm4.QuestionSectionListView.Items.Item(counter).Text
                    SectionGrid.Item(1, counter).Value = AnswerKeyForm4.QuestionSectionListView.Items.Item(counter).SubItems(1).Text
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Enables the name box, then proposes the next free section number.
    ''' </summary>
    Private Sub btnNEW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        SectionNameTextBox.Enabled = True
        NewSection()
    End Sub
    ''' <summary>
    ''' Puts the proposed number in the number box and clears the name, ready for SaveSection to add
    ''' a new item.
    ''' </summary>
    Private Sub NewSection()
        SectionNoTextBox.Text = GetNewSSNo.ToString.Trim
        SectionNameTextBox.Text = ""
        SectionNameTextBox.Focus()
    End Sub
    ''' <summary>
    ''' Returns the highest section number in the list plus one, skipping blank items left by
    ''' DeleteSession. The text is compared with the Integer numerically, so numbers 1, 2 and 5 give
    ''' 6, and an empty list gives 1.
    ''' </summary>
    Private Function GetNewSSNo() As Integer
        Dim i As Integer = 0
        With SectionListView
            For counter As Integer = 0 To .Items.Count - 1
                If .Items(counter).Text <> "" And .Items(counter).Text > i Then i = .Items(counter).Text
            Next
        End With
        i = i + 1
        Return i
    End Function
    ''' <summary>
    ''' Both boxes must be filled before SaveSection runs. The number box can only hold digits
    ''' because txtSSNo_TextChanged strips everything else.
    ''' </summary>
    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        LogMessage("FAKS: btnSAVE~")
        If SectionNoTextBox.Text <> "" Then
            If SectionNameTextBox.Text <> "" Then
                SaveSection()
            Else
                MsgBox("Section Name Field Is Missing", MsgBoxStyle.Exclamation, "Save Section")
                LogMessage("MB:- btnSAVE:Section Name Field Is Missing")
            End If
        Else
            MsgBox("Section No. Field Is Missing", MsgBoxStyle.Exclamation, "Save Section")
            LogMessage("MB:- btnSAVE: Section No. Field Is Missing")
        End If
    End Sub
    ''' <summary>
    ''' Has three outcomes. If the name is already used, it reports this, shows that section's
    ''' number and stops. If the number is already used, it asks whether to rename that section.
    ''' Otherwise it appends a new item, re-sorts, selects the first item, and refreshes the total
    ''' and the grid combos. The name check runs first, so renaming a section to a name another
    ''' section uses is refused.
    ''' </summary>
    Private Sub SaveSection()
        Dim STR_SSNO As String = SectionNoTextBox.Text.Trim
        SectionColumnSorter = New ListViewColumnSorter()
        Me.SectionListView.ListViewItemSorter = SectionColumnSorter
        With SectionListView
            Dim iCounter As Integer
            For iCounter = 0 To .Items.Count - 1
                ' Both sides are trimmed, so "Part A " matches an existing "Part A".
                If .Items(iCounter).SubItems(1).Text.Trim = SectionNameTextBox.Text.Trim Then
                    MsgBox("Section Name Have Already Exist !!! ", MsgBoxStyle.Exclamation, "Save Section")
                    LogMessage("MB:- SaveSection: Section Name Have Already Exist !!! ")
                    SectionNoTextBox.Text = .Items(iCounter).Text : Exit Sub
                End If
            Next
            For iCounter = 0 To .Items.Count - 1
                ' Numbers are compared as text, so "01" does not match an existing "1" and is
                ' added as a separate section.
                If .Items(iCounter).Text = SectionNoTextBox.Text Then
                    LogMessage("Section No. Have Already Exist !!!  Do You Want To Replace ?")
                    Select Case MessageBox.Show("Section No. Have Already Exist !!! " & vbNewLine & "Do You Want To Replace ?", "Save Section", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        Case Windows.Forms.DialogResult.Yes
                            LogMessage(">>Yes")
                            ' Renaming keeps the number, so the grid combos need no refresh and
                            ' the method returns without PopulateSection.
                            .Items(iCounter).SubItems(1).Text = SectionNameTextBox.Text.Trim : Exit Sub
                        Case Windows.Forms.DialogResult.No
                            LogMessage(">>No")
                            Exit Sub
                    End Select
                End If
            Next

            ' Concatenating "" turns a Nothing text into an empty string before the item is
            ' created.
            .Items.Add(SectionNoTextBox.Text & "")
            .Items(.Items.Count - 1).SubItems.Add(SectionNameTextBox.Text.Trim & "")
            SectionColumnSorter.SortColumn = 0
            SectionColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
            SectionListView.Sort()
            ' Set whenever a section is added; Load resets it to False.
            IsTrainingMode = True
            ' Selects and focuses only the first item after the sort, so FocusedItem below is that
            ' item and the boxes show it.
            For iCounter = 0 To .Items.Count - 1
                If iCounter = 0 Then
                    .Items(0).Selected = True
                    .Items(0).Focused = True
                Else
                    .Items(iCounter).Selected = False
                End If
            Next
            With .FocusedItem
                SectionNoTextBox.Text = .Text
                SectionNameTextBox.Text = .SubItems(1).Text
            End With
            TotalSectionLabel.Text = "Total Section : " & .Items.Count
            ' Refreshes every grid combo and SectionNoCombo so the new number can be assigned.
            PopulateSection()
        End With
    End Sub
    ''' <summary>
    ''' Does nothing when the list is empty. The boxes must both be filled, but DeleteSession
    ''' removes the items selected in the list, not the section shown in the boxes.
    ''' </summary>
    Private Sub btnDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        LogMessage("FAKS: btnDELETE~")
        If SectionListView.Items.Count > 0 Then
            If SectionNoTextBox.Text = "" Or SectionNameTextBox.Text = "" Then
                MsgBox("No Section Selected !!!", MsgBoxStyle.Exclamation, "Message")
                LogMessage("No Section Selected !!!")
            Else
                DeleteSession()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; "Part 'A'"
    ''' becomes "Part ''A''". Numbers placed in the statements go through Val instead.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function
    ''' <summary>
    ''' Rebuilds the section list without the selected items, using Questions.Keys and
    ''' Questions.Notes as 1-based scratch arrays for numbers and names. For example, with items 1,
    ''' 2 and 3 and item 2 selected, the slots end as 1 and 3 and iCount as 2. The list is rebuilt
    ''' from those slots, and grid rows assigned to 2 become blank. When no sections remain, the
    ''' session's TSESSION row and each grid question's ANSWERKEY row get empty SECID and SECName.
    ''' </summary>
    Private Sub DeleteSession()
        Dim iCount As Integer = SectionListView.Items.Count
        Dim j As Int16
        With Questions

            ' Slots 1 through the original item count are overwritten, so whatever Questions held
            ' there before is lost even if the user later answers No.
            For j = 1 To iCount
                .Keys(j) = 0 : .Notes(j) = ""
            Next
            ' With nothing selected there is no prompt and the list stays as it was.
            If SectionListView.SelectedItems.Count > 0 Then
                LogMessage("Delete Section(s) Will Also Delete All Assigned Section to the Question(s). Do You Want To Proceed ?")
                Select Case MessageBox.Show("Delete Section(s) Will Also Delete All Assigned Section to the Question(s)" & vbNewLine & "Do You Want To Proceed ?", "Delete Session", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    Case Windows.Forms.DialogResult.Yes
                        LogMessage(">>Yes")
                        Dim ListViewCollection As ListView.ListViewItemCollection = SectionListView.Items
                        j = 1
                        For counter As Int16 = 0 To ListViewCollection.Count - 1
                            If ListViewCollection(counter).Selected = True Then
                                For dgcounter As Int16 = 0 To SectionGrid.Rows.Count - 1
                                    ' Any grid row assigned to the deleted number is cleared, so
                                    ' btnOK will then report that question as having no section.
                                    If SectionGrid.Item(1, dgcounter).Value = SectionListView.Items(counter).Text Then
                                        SectionGrid.Item(1, dgcounter).Value = ""
                                    End If
                                Next dgcounter
                                ' Items are blanked rather than removed so the loop's indexes stay
                                ' valid. The blanked items disappear when the collection is
                                ' cleared below.
                                SectionListView.Items(counter).Text = ""
                                SectionListView.Items(counter).SubItems(1).Text = ""
                                ' iCount ends equal to the number of unselected items, which is
                                ' also the number of filled slots.
                                iCount = iCount - 1
                            Else
                                ' Unselected items are packed into consecutive slots starting at
                                ' 1, keeping their list order.
                                Questions.Keys(j) = SectionListView.Items(counter).Text
                                Questions.Notes(j) = SectionListView.Items(counter).SubItems(1).Text
                                j = j + 1
                            End If
                        Next
                        ' ListViewCollection is SectionListView.Items itself, so clearing it
                        ' empties the list view.
                        ListViewCollection.Clear()
                        SectionColumnSorter = New ListViewColumnSorter()
                        SectionListView.ListViewItemSorter = SectionColumnSorter

                        ' Re-adds the kept sections from slots 1 to iCount; item counter-1 is the
                        ' one just added.
                        For counter As Int16 = 1 To iCount
                            ListViewCollection.Add(Questions.Keys(counter))
                            ListViewCollection(counter - 1).SubItems.Add(Questions.Notes(counter))
                        Next counter

                        SectionColumnSorter.SortColumn = 0
                        SectionColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
                        SectionListView.Sort()

                        ' Selects and focuses the first item and loads it into the boxes. When the
                        ' list is empty this loop does not run and the boxes are cleared below.
                        For itemCounter As Int16 = 0 To ListViewCollection.Count - 1
                            If itemCounter = 0 Then
                                ListViewCollection(0).Selected = True
                                ListViewCollection(0).Focused = True
                                With SectionListView.FocusedItem
                                    SectionNoTextBox.Text = .Text : SectionNameTextBox.Text = .SubItems(1).Text
                                End With
                            Else
                                ListViewCollection(itemCounter).Selected = False
                            End If
                        Next itemCounter
                        ' Only the local reference is dropped; the list view keeps its items.
                        ListViewCollection = Nothing
                        TotalSectionLabel.Text = "Total Section : " & iCount
                        MessageBox.Show("Sections Deleted.", "Delete Session", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        LogMessage("Sections Deleted.")
                        ' The database is only changed when the last section has been deleted.
                        If SectionListView.Items.Count = 0 Then
                            SectionNoTextBox.Text = "" : SectionNameTextBox.Text = ""
                            Dim STR_SSNO As String = "" : Dim STR_SSNAME As String = ""
                            ' The session id is the number in the first three characters of
                            ' SessionLabel, so "012 Morning" gives 12.
                            Dim iSSID As Integer = Val(Strings.Left(SessionLabel.Text, 3))

                            ' Clears SECID and SECName on the session's own TSESSION row, filtered
                            ' as SaveAnsKeySetting writes it: year, type and session id, and for
                            ' class type "C" also level and class.
                            MainDb.Execute("UPDATE TSESSION Set SECID = '" & STR_SSNO & "', SECName = '" & STR_SSNAME & "' " & _
                            "WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & iSSID & _
                            If(ClassInfo.ClassType = "C", " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "'", ""))
                            ' Each question in the grid has its ANSWERKEY row blanked. This filter
                            ' always includes level and class, whatever the class type.
                            Dim SQuestion As String
                            For counter As Int16 = 0 To SectionGrid.Rows.Count - 1
                                SQuestion = SectionGrid.Item(0, counter).Value
                                MainDb.Execute("UPDATE ANSWERKEY Set SECID = '" & STR_SSNO & "', SECName = '" & STR_SSNAME & "' " & _
                                    "WHERE ClassType = '" & SqlText(ClassInfo.ClassType) & "' " & _
                                    "AND SSID = " & iSSID & _
                                    " AND Yr = " & Val(ClassInfo.SubjectCode) & _
                                    " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' " & _
                                    "AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "' " & _
                                    "AND QuestionNo = " & Val(SQuestion))
                            Next counter
                        End If
                        ' Set after each change to the grid assignments, as are btnSETANS and
                        ' btnOK.
                        IsFirstRun = True
                        ' Rebuilds the grid combos and SectionNoCombo so deleted numbers are no
                        ' longer offered.
                        PopulateSection()
                End Select

            End If
        End With
    End Sub
    ''' <summary>
    ''' Keeps the number box to a positive whole number by removing every character that is not a
    ''' digit; for example, "1a2" becomes "12". Changing Text fires this handler again, and the
    ''' second pass sees numeric text and leaves it. Text that IsNumeric already accepts as a whole,
    ''' such as "1.5", is kept as typed unless its value is zero. "0" and "00" are cleared.
    ''' </summary>
    Private Sub txtSSNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SectionNoTextBox.TextChanged
        If Len(SectionNoTextBox.Text) > 0 Then
            If Not IsNumeric(SectionNoTextBox.Text) Then

                Dim Size As Integer = SectionNoTextBox.Text.Length
                Dim g(Size - 1) As Char
                ' The loop walks this snapshot of the original characters, so removing characters
                ' from the box during the loop does not shift its indexes.
                g = SectionNoTextBox.Text.ToCharArray()
                For counter As Int16 = 0 To Size - 1
                    If Not IsNumeric(g(counter)) Then
                        ' Replace removes every occurrence of that character at once, so repeats
                        ' later in the snapshot find nothing left to remove.
                        SectionNoTextBox.Text = Replace(SectionNoTextBox.Text, g(counter), "")
                    End If
                Next
            Else
                If Val(SectionNoTextBox.Text) = 0 Then SectionNoTextBox.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the focused section in the number and name boxes so it can be renamed with Save or
    ''' deleted.
    ''' </summary>
    Private Sub lvwSection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SectionListView.Click
        If SectionListView.Items.Count > 0 Then
            With SectionListView.FocusedItem
                SectionNoTextBox.Text = .Text
                SectionNameTextBox.Text = .SubItems(1).Text
            End With
        End If
    End Sub
    ''' <summary>
    ''' Writes the grid back into the caller's answer list. Item i gets the section number assigned
    ''' to grid row i as its text and the matching section name in column 1. This matches rows to
    ''' items by position, in the same order LoadQuestions used. The question number sits in column
    ''' 2, which is not changed. The caller's section-score check box is ticked and its label gets
    ''' the section total.
    ''' </summary>
    Private Sub UpdatelvwANSKEY()
        Dim Satr As String = ""
        Dim sSatr As String = ""
        If ClassInfo.ClassType = "C" Or ClassInfo.ClassType = "V" Then
            With AnswerKeyForm.AnswerListView.Items
                For counter As Int16 = 0 To SectionGrid.Rows.Count - 1
                    Satr = SectionGrid.Item(0, counter).Value
                    sSatr = SectionGrid.Item(1, counter).Value
                    Dim SElem As String = ""

                    With SectionListView.Items
                        For itemCounter As Int16 = 0 To .Count - 1
                            ' The first list item whose trimmed number equals the grid value
                            ' supplies the name; an unassigned or unknown number leaves the name
                            ' empty.
                            If .Item(itemCounter).Text.Trim = sSatr Then
                                SElem = SectionListView.Items(itemCounter).SubItems(1).Text.Trim : Exit For
                            End If
                        Next
                    End With
                    .Item(counter).Text = sSatr
                    .Item(counter).SubItems(1).Text = SElem
                Next counter
                AnswerKeyForm.AnswerListView.Columns(0).Width = 65
                AnswerKeyForm.AnswerListView.Columns(1).Width = 120
            End With
            AnswerKeyForm.SectionScoreCheck.Checked = True
            AnswerKeyForm.ScoreLabel.Text = TotalSectionLabel.Text
        ElseIf ClassInfo.ClassType = "S" Then
            With AnswerKeyForm4.AnswerKeyListView.Items
                For counter As Int16 = 0 To SectionGrid.Rows.Count - 1
                    Satr = SectionGrid.Item(0, counter).Value
                    sSatr = SectionGrid.Item(1, counter).Value
                    Dim SElem As String = ""

                    With SectionListView.Items
                        For itemCounter As Int16 = 0 To .Count - 1
                            If .Item(itemCounter).Text.Trim = sSatr Then
                                SElem = SectionListView.Items(itemCounter).SubItems(1).Text.Trim : Exit For
                            End If
                        Next
                    End With

                    .Item(counter).Text = sSatr
                    .Item(counter).SubItems(1).Text = SElem
                Next counter
                AnswerKeyForm4.AnswerKeyListView.Columns(0).Width = 65
                AnswerKeyForm4.AnswerKeyListView.Columns(1).Width = 120
            End With
            AnswerKeyForm4.SectionScoreCheckBox.Checked = True
            AnswerKeyForm4.SectionLabel.Text = TotalSectionLabel.Text
        End If
    End Sub
    ''' <summary>
    ''' Stores the section setup in the database. Every statement escapes text values with SqlText.
    ''' When ClassInfo.Flag is 0 and the class type is "C", it repeats the work for each checked
    ''' class in AnswerKeyForm.SectionCheckedList. That class's SSID comes from ScanControl.GetSSID,
    ''' and the class suffix comes from the entry text. When Flag is 0 for other class types,
    ''' nothing is written. Any other Flag writes a single session taken from SessionLabel. Each
    ''' path clears the TSESSION row, sets it to the pipe-joined section lists, then updates each
    ''' grid question's ANSWERKEY row.
    ''' </summary>
    Private Sub SaveAnsKeySetting()
        Dim STR_SSNO As String = ""
        Dim iClassNo As Integer = 0
        ' Subject and test ids are the numbers in the first three characters of their labels, as
        ' with the session id.
        Dim SubjectID As Int16 = Val(Strings.Left(SubjectValueLabel.Text, 3))
        Dim TestID As Int16 = Val(Strings.Left(TestValueLabel.Text, 3))
        Dim STR_SECID As String = ""
        Dim STR_SECNAME As String = ""
        Dim iSSID As Integer = Val(Strings.Left(SessionLabel.Text, 3))
        Dim j As Int16
        Dim k As Int16
        If ClassInfo.Flag = 0 Then
            If ClassInfo.ClassType = "C" Then
                For j = 0 To AnswerKeyForm.SectionCheckedList.Items.Count - 1
                    If AnswerKeyForm.SectionCheckedList.GetItemChecked(j) = True Then
                        'Question-based section setup
                        STR_SECID = "" : STR_SECNAME = ""
                        ' The class suffix is the entry text from the seventh character on,
                        ' trimmed; for example, "ABCDE 4B" gives "4B".
                        STR_SSNO = Mid(CType(AnswerKeyForm.SectionCheckedList.Items(j), String), 7).Trim
                        iClassNo = ScanControl.GetSSID(SubjectID, TestID, STR_SSNO)
                        MainDb.Execute("UPDATE TSESSION Set SECID = '" & SqlText(STR_SECID) & "', SECName = '" & SqlText(STR_SECNAME) & "' WHERE Yr = " & Val(ClassInfo.SubjectCode) & _
                                 " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & iClassNo & _
                                 " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(STR_SSNO) & "' AND Subject = '" & SubjectID & "' AND Test = '" & TestID & "'")
                        ' Joins the non-blank section numbers and names with a trailing "|"; for
                        ' example, sections 1 "A" and 2 "B" give "1|2|" and "A|B|". A section with
                        ' a blank name adds its number but not its name, so the two strings can
                        ' hold different counts.
                        For k = 0 To SectionListView.Items.Count - 1
                            If SectionListView.Items(k).Text.Trim <> "" Then
                                STR_SECID = STR_SECID & SectionListView.Items(k).Text & "|"
                                If SectionListView.Items(k).SubItems(1).Text.Trim <> "" Then STR_SECNAME = STR_SECNAME & SectionListView.Items(k).SubItems(1).Text & "|"
                            End If
                        Next
                        MainDb.Execute("UPDATE TSESSION Set SECID = '" & SqlText(STR_SECID) & "', SECName = '" & SqlText(STR_SECNAME) & "' WHERE Yr = " & Val(ClassInfo.SubjectCode) & _
                                 " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & iClassNo & _
                                 " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(STR_SSNO) & "' AND Subject = '" & SubjectID & "' AND Test = '" & TestID & "'")

                        ' For each grid row, the assigned number's name is looked up in
                        ' SectionListView, and both are written to that question's ANSWERKEY row
                        ' for this class.
                        Dim SQuestion As String = "" : Dim SSatr As String = ""
                        For QuesCounter As Int16 = 0 To SectionGrid.Rows.Count - 1
                            SQuestion = SectionGrid.Item(0, QuesCounter).Value
                            SSatr = SectionGrid.Item(1, QuesCounter).Value
                            Dim SElem As String = ""
                            With SectionListView.Items
                                For itemCounter As Int16 = 0 To .Count - 1
                                    If .Item(itemCounter).Text.Trim = SSatr Then
                                        SElem = SectionListView.Items(itemCounter).SubItems(1).Text.Trim : Exit For
                                    End If
                                Next
                            End With

                            MainDb.Execute("UPDATE ANSWERKEY Set SECID = '" & SqlText(SSatr) & "', SECName = '" & SqlText(SElem) & "' " & _
                                "WHERE ClassType = '" & SqlText(ClassInfo.ClassType) & "' " & _
                                "AND SSID = " & iClassNo & _
                                " AND Yr = " & Val(ClassInfo.SubjectCode) & _
                                " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' " & _
                                "AND StudClass = '" & SqlText(STR_SSNO) & "' " & _
                                "AND QuestionNo = " & SQuestion)
                        Next QuesCounter
                    End If
                Next j
                ' Shows the section total on the caller after every checked class is processed.
                AnswerKeyForm.ScoreLabel.Text = TotalSectionLabel.Text
            End If
        Else
            ' The single-session path; STR_SSNO is reused here as the joined number list and
            ' starts empty.
            STR_SSNO = "" : STR_SECNAME = ""
            ' For class type "C" the TSESSION filter also matches level, class suffix, subject and
            ' test. Other types match only year, class type and session id.
            If ClassInfo.ClassType = "C" Then
                MainDb.Execute("UPDATE TSESSION Set SECID = '" & SqlText(STR_SSNO) & "', SECName = '" & SqlText(STR_SECNAME) & "' " & _
                            "WHERE Yr = " & Val(ClassInfo.SubjectCode) & _
                            " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' " & _
                            "AND SSID = " & iSSID & _
                            " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' " & _
                            "AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "' " & _
                            "AND Subject = '" & SubjectID & "' AND Test = '" & TestID & "'")
            Else
                MainDb.Execute("UPDATE TSESSION Set SECID = '" & SqlText(STR_SSNO) & "', SECName = '" & SqlText(STR_SECNAME) & "' " & _
                            "WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & iSSID)

            End If
            ' Builds the same pipe-joined strings as the per-class path, skipping blank items and
            ' blank names.
            For j = 0 To SectionListView.Items.Count - 1
                If SectionListView.Items(j).Text.Trim <> "" Then
                    STR_SSNO = STR_SSNO & SectionListView.Items(j).Text & "|"
                    If SectionListView.Items(j).SubItems(1).Text.Trim <> "" Then STR_SECNAME = STR_SECNAME & SectionListView.Items(j).SubItems(1).Text & "|"
                End If
            Next
            If ClassInfo.ClassType = "C" Then
                MainDb.Execute("UPDATE TSESSION Set SECID = '" & SqlText(STR_SSNO) & "', SECName = '" & SqlText(STR_SECNAME) & "' " & _
                            "WHERE Yr = " & Val(ClassInfo.SubjectCode) & _
                            " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' " & _
                            "AND SSID = " & iSSID & _
                            " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' " & _
                            "AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "' " & _
                            "AND Subject = '" & SubjectID & "' AND Test = '" & TestID & "'")
            Else
                MainDb.Execute("UPDATE TSESSION Set SECID = '" & SqlText(STR_SSNO) & "', SECName = '" & SqlText(STR_SECNAME) & "' " & _
                            "WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & iSSID)
            End If

            Dim SQuestion As String = "" : Dim STR_SECELE As String = ""
            For counter As Int16 = 0 To SectionGrid.Rows.Count - 1
                SQuestion = SectionGrid.Item(0, counter).Value
                STR_SECELE = SectionGrid.Item(1, counter).Value
                Dim SElem As String = ""

                With SectionListView.Items
                    For itemCounter As Int16 = 0 To .Count - 1
                        If .Item(itemCounter).Text.Trim = STR_SECELE Then
                            SElem = SectionListView.Items(itemCounter).SubItems(1).Text.Trim : Exit For
                        End If
                    Next
                End With

                ' The ANSWERKEY filter always includes the level. Only type "C" adds the class
                ' suffix. Type "S" puts the total on AnswerKeyForm4, while every other type puts
                ' it on AnswerKeyForm.
                If ClassInfo.ClassType = "C" Then
                    MainDb.Execute("UPDATE ANSWERKEY Set SECID = '" & SqlText(STR_SECELE) & "', SECName = '" & SqlText(SElem) & "' " & _
                        "WHERE ClassType = '" & SqlText(ClassInfo.ClassType) & "' " & _
                        "AND SSID = " & iSSID & _
                        " AND Yr = " & Val(ClassInfo.SubjectCode) & _
                        " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' " & _
                        "AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "' " & _
                        "AND QuestionNo = " & SQuestion)
                    AnswerKeyForm.ScoreLabel.Text = TotalSectionLabel.Text
                ElseIf ClassInfo.ClassType = "S" Then
                    MainDb.Execute("UPDATE ANSWERKEY Set SECID = '" & SqlText(STR_SECELE) & "', SECName = '" & SqlText(SElem) & "' " & _
                        "WHERE ClassType = '" & SqlText(ClassInfo.ClassType) & "' " & _
                        "AND SSID = " & iSSID & _
                        " AND Yr = " & Val(ClassInfo.SubjectCode) & _
                        " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' " & _
                        "AND QuestionNo = " & SQuestion)
                    AnswerKeyForm4.SectionLabel.Text = TotalSectionLabel.Text

                Else
                    MainDb.Execute("UPDATE ANSWERKEY Set SECID = '" & SqlText(STR_SECELE) & "', SECName = '" & SqlText(SElem) & "' " & _
                        "WHERE ClassType = '" & SqlText(ClassInfo.ClassType) & "' " & _
                        "AND SSID = " & iSSID & _
                        " AND Yr = " & Val(ClassInfo.SubjectCode) & _
                        " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' " & _
                        " AND QuestionNo = " & SQuestion)
                    AnswerKeyForm.ScoreLabel.Text = TotalSectionLabel.Text
                End If
            Next counter
        End If
    End Sub
    ''' <summary>
    ''' Removes single quotes from the section name as they are typed and moves the caret to the
    ''' end. Stored names therefore have no quotes, and SqlText still escapes anything passed to it.
    ''' </summary>
    Private Sub txtSSName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SectionNameTextBox.TextChanged
        If InStr(SectionNameTextBox.Text, "'", CompareMethod.Text) Then
            SectionNameTextBox.Text = Replace(SectionNameTextBox.Text, "'", "")
            SectionNameTextBox.Select(SectionNameTextBox.Text.Length, 0)
        End If
    End Sub


    ''' <summary>
    ''' Picking a start question copies it to the end question, so a single question is assigned
    ''' unless the end is changed.
    ''' </summary>
    Private Sub cboQNFROM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromQuestionCombo.SelectedIndexChanged
        ToQuestionCombo.Text = FromQuestionCombo.Text
    End Sub


    ''' <summary>
    ''' Requires every grid row to have a section before copying back. Otherwise it lists the
    ''' unassigned question numbers, for example "3, 7", and stays open. A cell that has never been
    ''' set holds Nothing, which equals "" in this comparison. With an empty section list the form
    ''' closes without copying anything.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Dim STR_ERR As String = ""
        LogMessage("FAKS: btnOK~")
        If SectionListView.Items.Count > 0 Then
            For counter As Int16 = 0 To SectionGrid.Rows.Count - 1
                If SectionGrid.Item(1, counter).Value = "" Then
                    If STR_ERR = "" Then
                        STR_ERR = SectionGrid.Item(0, counter).Value
                    Else
                        STR_ERR = STR_ERR & ", " & SectionGrid.Item(0, counter).Value
                    End If
                End If
            Next counter

            If STR_ERR <> "" Then
                MessageBox.Show("No Section Found for Question(s) " & STR_ERR, "Answer Key Section Setup", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                LogMessage("Section Score Closed. No Section Found for Question(s) ")

            Else
                ' The section list and grid are copied into the caller's stored lists before
                ' UpdatelvwANSKEY rewrites the caller's answer list from the grid.
                CopyAKeySectionData()
                UpdatelvwANSKEY()
                IsFirstRun = True
                LogMessage("Section Score Closed, Any Changes >>Yes")
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes without copying any changes back. If no item in the caller's answer list has a
    ''' section name in column 1, section scoring is turned off on the caller and its stored section
    ''' and assignment lists are cleared. Otherwise the caller keeps its earlier setup.
    ''' </summary>
    Private Sub btnCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        IsTimed = True
        LogMessage("FAKS: SectionScore Cancelled")
        Dim STR_CHECK As String = ""
        If CallerNameLabel.Text = "frmAnsKey" Then
            For counter As Int16 = 0 To AnswerKeyForm.AnswerListView.Items.Count - 1
                If AnswerKeyForm.AnswerListView.Items(counter).SubItems(1).Text <> "" Then
                    STR_CHECK = "Y" : Exit For
                End If
            Next
            If STR_CHECK = "" Then
                AnswerKeyForm.SectionScoreCheck.Checked = False : AnswerKeyForm.SectionScoreButton.Visible = False : AnswerKeyForm.ScoreLabel.Visible = False
                AnswerKeyForm.ScanListView.Items.Clear()
                AnswerKeyForm.ResultListView.Items.Clear()
            End If

        ElseIf CallerNameLabel.Text = "frmSAnsKey" Then
            For counter As Int16 = 0 To AnswerKeyForm4.AnswerKeyListView.Items.Count - 1
                If AnswerKeyForm4.AnswerKeyListView.Items(counter).SubItems(1).Text <> "" Then
                    STR_CHECK = "Y" : Exit For
                End If
            Next
            If STR_CHECK = "" Then
                AnswerKeyForm4.SectionScoreCheckBox.Checked = False : AnswerKeyForm4.SectionScoreButton.Visible = False : AnswerKeyForm4.SectionLabel.Visible = False
                AnswerKeyForm4.SectionListView.Items.Clear()
                AnswerKeyForm4.QuestionSectionListView.Items.Clear()
            End If
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Assigns the chosen section number to every question from the start value to the end value
    ''' inclusive. Question n is taken to be grid row n-1, so from 3 to 5 sets rows 2, 3 and 4. When
    ''' the start is greater than the end, nothing is assigned. All three combos are cleared
    ''' afterwards.
    ''' </summary>
    Private Sub btnSETANS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAnswerButton.Click
        LogMessage("FAKS: btnSETANS~")
        If FromQuestionCombo.Text <> "" And ToQuestionCombo.Text <> "" And SectionNoCombo.Text <> "" Then
            Dim FROM_QN As Int16 = Val(FromQuestionCombo.Text)
            For counter As Int16 = FROM_QN To Val(ToQuestionCombo.Text)
                SectionGrid.Item(1, counter - 1).Value = SectionNoCombo.Text.ToString
            Next
            IsFirstRun = True
            FromQuestionCombo.Text = "" : ToQuestionCombo.Text = "" : SectionNoCombo.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Replaces the caller's stored section list with the non-blank items of SectionListView. It
    ''' also replaces the caller's question-to-section list with one item per grid row, which
    ''' LoadAssignedSections reads back on the next opening.
    ''' </summary>
    Private Sub CopyAKeySectionData()
        If CallerNameLabel.Text = "frmAnsKey" Then
            AnswerKeyForm.ScanListView.Items.Clear()
            For counter As Int16 = 0 To SectionListView.Items.Count - 1
                If SectionListView.Items(counter).Text.Trim <> "" Then
                    AnswerKeyForm.ScanListView.Items.Add(SectionListView.Items(counter).Text)
                    AnswerKeyForm.ScanListView.Items(counter).SubItems.Add(SectionListView.Items(counter).SubItems(1).Text)
                End If
            Next counter
            AnswerKeyForm.ResultListView.Items.Clear()
            ' Each grid row becomes one item, with the question number as its text and the
            ' assigned section number in column 1.
            For counter As Int16 = 0 To SectionGrid.Rows.Count - 1
                AnswerKeyForm.ResultListView.Items.Add(SectionGrid.Item(0, counter).Value)
                AnswerKeyForm.ResultListView.Items(counter).SubItems.Add(SectionGrid.Item(1, counter).Value)
            Next counter
        ElseIf CallerNameLabel.Text = "frmSAnsKey" Then
            AnswerKeyForm4.SectionListView.Items.Clear()
            For counter As Int16 = 0 To SectionListView.Items.Count - 1
                If SectionListView.Items(counter).Text.Trim <> "" Then
                    AnswerKeyForm4.SectionListView.Items.Add(SectionListView.Items(counter).Text)
                    AnswerKeyForm4.SectionListView.Items(counter).SubItems.Add(SectionListView.Items(counter).SubItems(1).Text)
                End If
            Next counter
            ' Same copy for the AnswerKeyForm4 caller, into its SectionListView and
            ' QuestionSectionListView.
            AnswerKeyForm4.QuestionSectionListView.Items.Clear()
            For counter As Int16 = 0 To SectionGrid.Rows.Count - 1
                AnswerKeyForm4.QuestionSectionListView.Items.Add(SectionGrid.Item(0, counter).Value)
                AnswerKeyForm4.QuestionSectionListView.Items(counter).SubItems.Add(SectionGrid.Item(1, counter).Value)
            Next counter
        End If
    End Sub
End Class
