''' <summary>
''' Lets the user define numbered, named sections for an answer key and say which questions each
''' section covers, then writes the result back to the calling answer key form or to a scheme table.
''' On load, the paper text passed in Tag chooses between two grid layouts. For "PAPER 2" and "P4 -
''' PAPER 2", each row holds one section's first question, last question and weightage, read from
''' SCHEME or P4SCHEME. For any other paper, each row holds a question number and its assigned
''' section, copied from AnswerKeyForm or AnswerKeyForm4 as CallerLabel selects. SectionListView is
''' the single list of sections: PopulateSection copies it into the section combo box and the grid's
''' combo cells after each load, save and delete. OK either rewrites the scheme table or refills the
''' caller's list views, and the IsFirstRun flag, cleared on load and raised by grid edits, lets an
''' unchanged Paper 2 grid close without writing.
''' </summary>
Public Class AnswerKeySectionForm2
    ''' <summary>
    ''' Sorter attached to SectionListView. It is replaced with a new instance each time the list is
    ''' rebuilt, so the sort column and order set later apply to the instance the list actually
    ''' uses.
    ''' </summary>
    Private LV1ColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' True for the per-section Paper 2 layouts. It makes LoadAssignedSections read a scheme table
    ''' and makes OK save one, instead of copying data to and from the caller's list views.
    ''' </summary>
    Private mblnPaper2Scheme As Boolean
    ''' <summary>
    ''' Number of sections in the Paper 2 layouts: 6 for "PAPER 2" and 10 for "P4 - PAPER 2". It is
    ''' only set in Load, so for other papers it keeps its default of 0. That leaves the
    ''' default-section loop, the ValidEntries checks and the QNToSetDefault proposal with nothing
    ''' to do.
    ''' </summary>
    Private mintMaxQues As Integer
    ''' <summary>
    ''' Raised by ValidEntries when the entered section number, or the entered from/to pair, is
    ''' already in the grid. SetAnswer then offers to overwrite the selected row instead of
    ''' appending one, and clears the flag afterwards.
    ''' </summary>
    Private mblnSearchSecSession As Boolean


    ''' <summary>
    ''' Disposing on close means the next use of the My.Forms default instance creates a fresh form,
    ''' so fields such as mintMaxQues and mblnPaper2Scheme start again from their defaults.
    ''' </summary>
    Private Sub frmAKeySectionWhtg_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The caller must set Me.Tag to the paper text before showing the form, because Tag.ToString()
    ''' is called on it directly.
    ''' </summary>
    Private Sub frmAKeySectionWhtg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        LogMessage("frmAKeySectionWhtg opened")
        PaperValueLabel.Text = Me.Tag.ToString().Trim()
        mblnSearchSecSession = False
        ' Only these two texts, trimmed and compared case-insensitively, select the per-section
        ' layout. For example, "p4 - paper 2 " gives 10 sections and "Paper 2" gives 6.
        If PaperValueLabel.Text.Trim().ToUpper() = "PAPER 2" Or PaperValueLabel.Text.Trim().ToUpper() = "P4 - PAPER 2" Then
            mblnPaper2Scheme = True
            If PaperValueLabel.Text.Trim().ToUpper() = "P4 - PAPER 2" Then
                mintMaxQues = 10
            Else
                mintMaxQues = 6
            End If
            ' The default button is shown only in the Paper 2 layouts, since btnDefault_Click acts
            ' only when mintMaxQues is 6 or 10.
            DefaultButton.Visible = True
        Else
            mblnPaper2Scheme = False
            DefaultButton.Visible = False
        End If
        ' Every input and list is emptied before loading, so nothing from an earlier session shows
        ' through when a list source turns out to be empty.
        SectionNoTextBox.Text = ""
        SectionNameTextBox.Text = ""
        SectionListView.Items.Clear()
        SectionNoComboBox.Items.Clear()
        QuestionFromComboBox.Items.Clear()
        QuestionToComboBox.Items.Clear()
        SectionDataGridView.Rows.Clear()
        LV1ColumnSorter = New ListViewColumnSorter

        SectionListView.ListViewItemSorter = LV1ColumnSorter
        ' Order matters here. Sections load first because PopulateSection and LoadAssignedSections
        ' read SectionListView. LoadQuestions then clears the grid and adds one row per question.
        ' LoadAssignedSections finally fills or replaces those rows.
        LoadSectionNoAndName()
        LoadQuestions()
        ' With no sections, the combo cells and the stored assignments are not loaded, and the
        ' grid keeps whatever rows LoadQuestions added.
        If Me.SectionListView.Items.Count > 0 Then
            PopulateSection()
            LoadAssignedSections()
        End If
        ' No row starts selected. SetAnswer's overwrite path and the grid click handlers act on
        ' the selected row only.
        SectionDataGridView.ClearSelection()
        ' Clearing IsFirstRun means that if the user presses OK in a Paper 2 layout without
        ' editing the grid, the form closes without rewriting the scheme table.
        IsTrainingMode = False
        IsFirstRun = False
    End Sub

    ''' <summary>
    ''' Fills SectionListView with section number and name pairs. The source is the caller's section
    ''' list when CallerLabel names a caller; otherwise a default list numbered 1 to mintMaxQues is
    ''' built.
    ''' </summary>
    Private Sub LoadSectionNoAndName()

        ' load section number and name to listview
        Dim li As ListView.ListViewItemCollection
        Dim J As Short

        li = Me.SectionListView.Items
        li.Clear()

        ' reset to sort by item text
        LV1ColumnSorter = New ListViewColumnSorter

        Me.SectionListView.ListViewItemSorter = LV1ColumnSorter
        ' "frmAnsKey" copies from AnswerKeyForm.ScanListView and "frmSAnsKey" from
        ' AnswerKeyForm4.SectionListView. Every source item must have a SubItems(1), which holds
        ' the section name.
        If CallerLabel.Text = "frmAnsKey" Then

            For J = 0 To My.Forms.AnswerKeyForm.ScanListView.Items.Count - 1
                li.Add(My.Forms.AnswerKeyForm.ScanListView.Items(J).Text)
                ' Because the list was cleared just above, index J is the item that was just
                ' added.
                li.Item(J).SubItems.Add(My.Forms.AnswerKeyForm.ScanListView.Items(J).SubItems(1).Text)
            Next
        ElseIf CallerLabel.Text = "frmSAnsKey" Then

            ' Same copy as the branch above, taken from the summary answer key form's section
            ' list.
            For J = 0 To My.Forms.AnswerKeyForm4.SectionListView.Items.Count - 1
                li.Add(My.Forms.AnswerKeyForm4.SectionListView.Items(J).Text)
                li.Item(J).SubItems.Add(My.Forms.AnswerKeyForm4.SectionListView.Items(J).SubItems(1).Text)
            Next
        Else
            ' The list was cleared above, so this branch always builds the default list. For Paper
            ' 2 that is items "1" to "6" named "Section 1" to "Section 6". For a paper with
            ' mintMaxQues 0 it adds nothing.
            If Me.SectionListView.Items.Count = 0 Then
                SectionNoComboBox.Items.Clear()
                ' Both branches add the same items. They differ only in whether the paper text is
                ' exactly "PAPER 2".
                If PaperValueLabel.Text.Trim().ToUpper() = "PAPER 2" Then
                    For J = 0 To mintMaxQues - 1
                        ' J + 1 is passed where item text is expected, so the item text is the
                        ' number as a string, for example "3". The combo box receives the same
                        ' number.
                        li.Add(J + 1)
                        li.Item(J).SubItems.Add("Section " & (J + 1).ToString())
                        SectionNoComboBox.Items.Add(J + 1)
                    Next
                Else
                    For J = 0 To mintMaxQues - 1
                        li.Add(J + 1)
                        li.Item(J).SubItems.Add("Section " & (J + 1).ToString())
                        SectionNoComboBox.Items.Add(J + 1)
                    Next
                End If

            End If
        End If

        ' The label shows the count of entries, for example "Total Section : 6". UpdatelvwANSKEY
        ' and SaveAnsKeySetting later copy this label text to the caller form.
        TotalSectionLabel.Text = "Total Section : " & CStr(li.Count)

        li = Nothing
    End Sub

    ''' <summary>
    ''' Makes every grid row's column 1 combo cell offer the current section numbers, and refills
    ''' SectionNoComboBox with the same numbers. If the grid has no rows, neither is touched.
    ''' </summary>
    Private Sub PopulateSection()

        Dim strtemp As System.Windows.Forms.DataGridViewComboBoxCell = Nothing
        Dim intT As Short

        ' The loop runs once per grid row. Column 1 must be a combo box column, because the cell
        ' is assigned to a DataGridViewComboBoxCell variable.
        For intT = 0 To SectionDataGridView.Rows.Count - 1

            ' The new cell is replaced on the next line by the row's own cell, so the items added
            ' below go into the grid itself.
            strtemp = New DataGridViewComboBoxCell()
            strtemp = SectionDataGridView.Rows.Item(intT).Cells(1)
            strtemp.Items.Clear()
            ' The combo box is cleared on every row pass, so it ends up holding one copy of the
            ' section numbers rather than one copy per row.
            SectionNoComboBox.Items.Clear()
            With SectionListView
                Dim i As Integer
                For i = 0 To .Items.Count - 1
                    strtemp.Items.Add(.Items.Item(i).Text)
                    SectionNoComboBox.Items.Add(.Items.Item(i).Text)
                Next
            End With
        Next

    End Sub

    ''' <summary>
    ''' Offers question numbers in the from/to combo boxes and, for list-backed class types, adds
    ''' one grid row per question with the number in column 0. Those rows are what
    ''' LoadAssignedSections and UpdatelvwANSKEY later index by position.
    ''' </summary>
    Private Sub LoadQuestions()
        Dim intQnoFromx As Short
        Dim li As System.Windows.Forms.ListView.ListViewItemCollection = Nothing
        Dim intrwIndex As Integer
        Dim intX As Short

        ' The grid is cleared here, so any rows built before this call are lost. That is why Load
        ' calls LoadAssignedSections only after this method.
        QuestionFromComboBox.Items.Clear()
        QuestionToComboBox.Items.Clear()
        SectionDataGridView.Rows.Clear()

        ' Class types "C" and "V" read AnswerKeyForm.AnswerListView, and "S" reads
        ' AnswerKeyForm4.AnswerKeyListView. Any other class type gets a fixed range of 1 to 60 and
        ' no grid rows.
        If ClassInfo.ClassType = "C" Or ClassInfo.ClassType = "V" Then ''MCQ/Vocab
            li = My.Forms.AnswerKeyForm.AnswerListView.Items

            For intX = 0 To li.Count - 1
                ' The question number comes from SubItems(2) through Val, so text such as "12"
                ' gives 12 and empty or non-numeric text gives 0.
                intQnoFromx = CShort(Val(li.Item(intX).SubItems(2).Text))

                QuestionFromComboBox.Items.Add(intQnoFromx)
                QuestionToComboBox.Items.Add(intQnoFromx)
                ' Rows are added in list order, so grid row i corresponds to answer list item i.
                ' The write-back in UpdatelvwANSKEY relies on that.
                intrwIndex = SectionDataGridView.Rows.Add
                SectionDataGridView.Rows(intrwIndex).Cells(0).Value = intQnoFromx

            Next
            li = Nothing

        ElseIf ClassInfo.ClassType = "S" Then  '----summary
            ' The same per-question build, read from the summary answer key form's list.
            li = My.Forms.AnswerKeyForm4.AnswerKeyListView.Items

            For intX = 0 To li.Count - 1
                intQnoFromx = CShort(Val(li.Item(intX).SubItems(2).Text))

                QuestionFromComboBox.Items.Add(intQnoFromx)
                QuestionToComboBox.Items.Add(intQnoFromx)
                intrwIndex = SectionDataGridView.Rows.Add
                SectionDataGridView.Rows(intrwIndex).Cells(0).Value = intQnoFromx

            Next
            li = Nothing
        Else
            ' The upper limit of 60 matches the limit that ValidEntries enforces on the "QN To"
            ' value.
            For intX = 1 To 60
                QuestionFromComboBox.Items.Add(intX)
                QuestionToComboBox.Items.Add(intX)
            Next intX
        End If

    End Sub

    ''' <summary>
    ''' Fills the grid with stored assignments. In the Paper 2 layouts it reads the single scheme
    ''' row into one grid row per section. Otherwise it copies question/section pairs from the
    ''' caller's result list into the rows LoadQuestions created.
    ''' </summary>
    Private Sub LoadAssignedSections()

        Dim rs As New ADODB.Recordset()
        Dim strSQL As String = ""
        Dim intCountSchemeCD As Integer = 0
        Dim strSEC As String = ""
        Dim strFromQN As String = ""
        Dim strToQN As String = ""
        Dim strSecWtg As String = ""
        Dim intX As Integer = 0
        Dim intY As Short


        ' The scheme tables hold one row whose columns are named by section number, so the loop
        ' maps loop position n to the columns SnQNFrom, SnQNTo and SnWtg.
        If mblnPaper2Scheme Then

            If PaperValueLabel.Text.Trim().ToUpper() = "PAPER 2" Then
                ' Paper2
                strSQL = "Select TOP 1 * from SCHEME"
                ' If RunQuery returns False, the grid keeps the rows LoadQuestions built and no
                ' scheme values are shown.
                If RunQuery(rs, strSQL) Then
                    ' The grid is cleared first, so the row added on each pass has the index
                    ' intCountSchemeCD, which the Item(col, row) writes below rely on.
                    SectionDataGridView.Rows.Clear()
                    While intCountSchemeCD < SectionListView.Items.Count
                        SectionDataGridView.Rows.Add()

                        ' On the third pass, for example, intCountSchemeCD is 2, so the row gets
                        ' section "3" and the values of S3QNFrom, S3QNTo and S3Wtg. A seventh
                        ' listed section ends the loop, since SCHEME has columns for six.
                        Select Case intCountSchemeCD + 1
                            Case 1

                                intX = intCountSchemeCD + 1
                                strSEC = intX.ToString()
                                strFromQN = "S1QNFrom"
                                strToQN = "S1QNTo"
                                strSecWtg = "S1Wtg"
                            Case 2
                                intX = intCountSchemeCD + 1
                                strSEC = intX.ToString()
                                strFromQN = "S2QNFrom"
                                strToQN = "S2QNTo"
                                strSecWtg = "S2Wtg"
                            Case 3
                                intX = intCountSchemeCD + 1
                                strSEC = intX.ToString()
                                strFromQN = "S3QNFrom"
                                strToQN = "S3QNTo"
                                strSecWtg = "S3Wtg"
                            Case 4
                                intX = intCountSchemeCD + 1
                                strSEC = intX.ToString()
                                strFromQN = "S4QNFrom"
                                strToQN = "S4QNTo"
                                strSecWtg = "S4Wtg"
                            Case 5
                                intX = intCountSchemeCD + 1
                                strSEC = intX.ToString()
                                strFromQN = "S5QNFrom"
                                strToQN = "S5QNTo"
                                strSecWtg = "S5Wtg"
                            Case 6
                                intX = intCountSchemeCD + 1
                                strSEC = intX.ToString()
                                strFromQN = "S6QNFrom"
                                strToQN = "S6QNTo"
                                strSecWtg = "S6Wtg"
                            Case Else
                                Exit While
                        End Select

                        SectionDataGridView.Item(0, intCountSchemeCD).Value = strSEC
                        ' Each field is turned into text with ToString, so a database null shows
                        ' as an empty cell.
                        SectionDataGridView.Item(1, intCountSchemeCD).Value = rs.Fields(strFromQN).Value.ToString()
                        SectionDataGridView.Item(2, intCountSchemeCD).Value = rs.Fields(strToQN).Value.ToString()
                        SectionDataGridView.Item(3, intCountSchemeCD).Value = rs.Fields(strSecWtg).Value.ToString()

                        intCountSchemeCD = intCountSchemeCD + 1
                    End While

                End If
            Else
                ' P4 Paper2
                strSQL = "Select TOP 1 * from P4SCHEME"
                ' The P4 variant of the same read, with columns for up to ten sections taken from
                ' P4SCHEME.
                If RunQuery(rs, strSQL) Then
                    SectionDataGridView.Rows.Clear()
                    While intCountSchemeCD < SectionListView.Items.Count
                        SectionDataGridView.Rows.Add()

                        ' Same mapping as above, extended to S10. An eleventh section reaches Case
                        ' Else and ends the loop.
                        Select Case intCountSchemeCD + 1
                            Case 1
                                strSEC = (intCountSchemeCD + 1).ToString()
                                strFromQN = "S1QNFrom"
                                strToQN = "S1QNTo"
                                strSecWtg = "S1Wtg"
                            Case 2
                                strSEC = (intCountSchemeCD + 1).ToString()
                                strFromQN = "S2QNFrom"
                                strToQN = "S2QNTo"
                                strSecWtg = "S2Wtg"
                            Case 3
                                strSEC = (intCountSchemeCD + 1).ToString()
                                strFromQN = "S3QNFrom"
                                strToQN = "S3QNTo"
                                strSecWtg = "S3Wtg"
                            Case 4
                                strSEC = (intCountSchemeCD + 1).ToString()
                                strFromQN = "S4QNFrom"
                                strToQN = "S4QNTo"
                                strSecWtg = "S4Wtg"
                            Case 5
                                strSEC = (intCountSchemeCD + 1).ToString()
                                strFromQN = "S5QNFrom"
                                strToQN = "S5QNTo"
                                strSecWtg = "S5Wtg"
                            Case 6
                                strSEC = (intCountSchemeCD + 1).ToString()
                                strFromQN = "S6QNFrom"
                                strToQN = "S6QNTo"
                                strSecWtg = "S6Wtg"
                            Case 7
                                strSEC = (intCountSchemeCD + 1).ToString()
                                strFromQN = "S7QNFrom"
                                strToQN = "S7QNTo"
                                strSecWtg = "S7Wtg"
                            Case 8
                                strSEC = (intCountSchemeCD + 1).ToString()
                                strFromQN = "S8QNFrom"
                                strToQN = "S8QNTo"
                                strSecWtg = "S8Wtg"
                            Case 9
                                strSEC = (intCountSchemeCD + 1).ToString()
                                strFromQN = "S9QNFrom"
                                strToQN = "S9QNTo"
                                strSecWtg = "S9Wtg"
                            Case 10
                                strSEC = (intCountSchemeCD + 1).ToString()
                                strFromQN = "S10QNFrom"
                                strToQN = "S10QNTo"
                                strSecWtg = "S10Wtg"
                            Case Else
                                Exit While
                        End Select

                        ' Column 0 is the section number and columns 1 to 3 are the first
                        ' question, last question and weightage. SaveP4Scheme writes these back in
                        ' the same order.
                        SectionDataGridView.Item(0, intCountSchemeCD).Value = strSEC
                        SectionDataGridView.Item(1, intCountSchemeCD).Value = rs.Fields(strFromQN).Value.ToString()
                        SectionDataGridView.Item(2, intCountSchemeCD).Value = rs.Fields(strToQN).Value.ToString()
                        SectionDataGridView.Item(3, intCountSchemeCD).Value = rs.Fields(strSecWtg).Value.ToString()

                        intCountSchemeCD = intCountSchemeCD + 1
                    End While

                End If

            End If

        Else

            ' Grid row intX takes item intX of the caller's result list. Column 0 gets the item
            ' text and column 1 gets the section in SubItems(1). The caller's list must therefore
            ' have at least as many items as the grid has rows whenever it is not empty.
            If CallerLabel.Text = "frmAnsKey" Then

                For intX = 0 To SectionDataGridView.Rows.Count - 1
                    ' The inner loop does not use intY, so each pass writes the same two values.
                    ' When the source list is empty the loop does not run and the row keeps only
                    ' its question number.
                    For intY = 0 To My.Forms.AnswerKeyForm.ResultListView.Items.Count - 1

                        SectionDataGridView.Item(0, intX).Value = My.Forms.AnswerKeyForm.ResultListView.Items.Item(intX).Text
                        SectionDataGridView.Item(1, intX).Value = My.Forms.AnswerKeyForm.ResultListView.Items.Item(intX).SubItems(1).Text

                    Next
                Next
            ElseIf CallerLabel.Text = "frmSAnsKey" Then

                ' The same copy, taken from the summary answer key form's question/section list.
                For intX = 0 To SectionDataGridView.Rows.Count - 1
                    For intY = 0 To My.Forms.AnswerKeyForm4.QuestionSectionListView.Items.Count - 1
                        SectionDataGridView.Item(0, intX).Value = My.Forms.AnswerKeyForm4.QuestionSectionListView.Items.Item(intX).Text
                        SectionDataGridView.Item(1, intX).Value = My.Forms.AnswerKeyForm4.QuestionSectionListView.Items.Item(intX).SubItems(1).Text
                    Next
                Next
            End If

        End If

        ' The recordset is closed only if a query actually opened it. The per-question branch
        ' never queries, and a failed RunQuery may leave it closed.
        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then
            rs.Close()
        End If

    End Sub

    ''' <summary>
    ''' Unlocks the name box and proposes the next free section number, so the user only types a
    ''' name before saving.
    ''' </summary>
    Private Sub btnNEW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' click new button
        SectionNameTextBox.Enabled = True
        ' NewSection fills the number box from GetNewSSNo, clears the name and puts focus on the
        ' name box.
        NewSection()
    End Sub
    ' New Button
    Private Sub NewSection()

        ' New button - new Section no., name
        SectionNoTextBox.Text = GetNewSSNo().ToString().Trim()
        SectionNameTextBox.Text = ""
        SectionNameTextBox.Focus()

    End Sub

    ''' <summary>
    ''' Returns one more than the highest section number in SectionListView. An empty list gives 1.
    ''' </summary>
    Private Function GetNewSSNo() As Integer
        ' get new section no.
        Dim intMaxSSNo As Integer = 0
        ' li refers to the form's own list view, not a copy, so the loop reads the live items.
        Dim li As ListView = Me.SectionListView
        Dim i As Integer

        For i = 0 To li.Items.Count - 1
            ' The item text is compared with an Integer, so it is compared as a number. With items
            ' "1", "2" and "10", the result becomes 10 and the function returns 11.
            If li.Items(i).Text <> "" And li.Items(i).Text > intMaxSSNo Then
                intMaxSSNo = li.Items(i).Text
            End If
        Next
        li = Nothing

        intMaxSSNo = intMaxSSNo + 1
        Return intMaxSSNo
    End Function

    ''' <summary>
    ''' Saving needs both a number and a name. Each missing field gets its own message, and nothing
    ''' is changed.
    ''' </summary>
    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' click save button
        If SectionNoTextBox.Text <> "" Then
            If SectionNameTextBox.Text <> "" Then
                SaveSection()
            Else
                MsgBox("Section Name Field Is Missing", MsgBoxStyle.Exclamation, "Save Section")
                LogMessage("MB:- btnSAVE: Section Name Field Is Missing")
            End If
        Else
            MsgBox("Section No. Field Is Missing", MsgBoxStyle.Exclamation, "Save Section")
            LogMessage("MB:- btnSAVE: Section No. Field Is Missing")
        End If
    End Sub

    ''' <summary>
    ''' Adds a section or renames an existing one in SectionListView only. The database is not
    ''' written here; OK later copies the list to the caller. Names must be unique. A repeated
    ''' number asks whether to replace the old name.
    ''' </summary>
    Private Sub SaveSection()
        ' save section Number & Name to listview
        ' Check for dupicate, update section name
        Dim strSSNo1 As String = SectionNoTextBox.Text.Trim()
        ' A fresh sorter is attached before any change, so the sort after an add starts from a
        ' known sorter.
        Dim strSSName1 As String
        Dim intX As Integer
        Dim intY As Integer

        LV1ColumnSorter = New ListViewColumnSorter
        Me.SectionListView.ListViewItemSorter = LV1ColumnSorter

        With SectionListView
            ' check section name
            For intX = 0 To .Items.Count - 1

                ' The name check runs over every item before the number check. Reusing a name is
                ' refused even when the number is new, and the number box is reset to the section
                ' that already owns that name.
                strSSName1 = .Items.Item(intX).SubItems(1).Text

                If strSSName1.Trim() = SectionNameTextBox.Text.Trim() Then
                    MsgBox("Section Name Have Already Exist !!! ", MsgBoxStyle.Exclamation, "Save Section")
                    LogMessage("MB:- SaveSection: Section Name Have Already Exist !!! ")
                    ' reset to current section no.
                    SectionNoTextBox.Text = .Items.Item(intX).Text
                    Exit Sub
                End If
            Next intX


            'check section number
            For intY = 0 To .Items.Count - 1

                ' The number is compared without trimming. SectionNoTextBox cannot hold spaces,
                ' because its TextChanged handler removes every non-digit character.
                strSSNo1 = .Items.Item(intY).Text
                If strSSNo1 = SectionNoTextBox.Text Then

                    LogMessage("MB:-Section No. Have Already Exist !!!  Do You Want To Replace ?")
                    If MessageBox.Show("Section No. Have Already Exist !!! " & vbNewLine & _
                        "Do You Want To Replace ?", "Save Section", MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) _
                                        = Windows.Forms.DialogResult.Yes Then
                        LogMessage("MB:->>Yes")
                        ' Answering Yes only renames the existing item. Its number, its position
                        ' and the grid assignments that point to it stay as they are.
                        CType(.Items.Item(intY), ListViewItem).SubItems(1).Text = (SectionNameTextBox.Text.Trim())
                        Exit Sub
                    Else
                        LogMessage("MB:->>No")
                        Exit Sub
                    End If
                End If
            Next intY

            ' The appended "" keeps the text a String even when a box is empty.
            .Items.Add(SectionNoTextBox.Text & "")
            .Items(.Items.Count - 1).SubItems.Add(SectionNameTextBox.Text.Trim() & "")

            ' sort class by ascending
            LV1ColumnSorter.SortColumn = 0
            ' Items are sorted ascending on column 0 through LV1ColumnSorter. Sort is called
            ' explicitly so the new item takes its place.
            LV1ColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending

            Me.SectionListView.Sort()
            IsTrainingMode = True

            ' After the sort, item 0 is selected and focused and every other item is deselected,
            ' so FocusedItem below is always the first item.
            For intY = 0 To .Items.Count - 1
                If intY = 0 Then
                    Me.SectionListView.Items(0).Selected = True
                    Me.SectionListView.Items(0).Focused = True
                Else
                    Me.SectionListView.Items(intY).Selected = False
                End If
            Next

            ' The text boxes therefore show the first section in sort order after a save, not
            ' necessarily the one just added.
            With Me.SectionListView.FocusedItem
                Me.SectionNoTextBox.Text = .Text
                Me.SectionNameTextBox.Text = .SubItems(1).Text
            End With

            TotalSectionLabel.Text = "Total Section : " & CStr(.Items.Count)

        End With

        ' The combo box is refilled here because PopulateSection refills it only when the grid has
        ' rows.
        SectionNoComboBox.Items.Clear()
        For i As Short = 0 To SectionListView.Items.Count - 1
            SectionNoComboBox.Items.Add(SectionListView.Items(i).Text)
        Next
        PopulateSection()

    End Sub

    Private Sub btnDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' click delete button
        If SectionListView.Items.Count > 0 Then
            ' Deleting needs a section shown in both boxes, typically after clicking an item. When
            ' the list is empty the click does nothing.
            If SectionNoTextBox.Text = "" Or SectionNameTextBox.Text = "" Then
                MsgBox("No Section Selected !!!", MsgBoxStyle.Exclamation, "Message")
                LogMessage("MB:-btnDELETE: No Section Selected !!!")
            Else
                DeleteSession()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes every selected section from SectionListView and blanks the grid assignments that
    ''' point to it. Questions.Keys and Questions.Notes, indexed from 1, serve as a buffer for the
    ''' sections that are kept. If no section remains, the stored section fields for this session
    ''' are blanked in the database.
    ''' </summary>
    Private Sub DeleteSession()

        Dim i As Short
        Dim intSSNoVal As Integer

        ' intSSNoVal starts as the full count, drops by one for each removed section, and ends as
        ' the number of sections rebuilt below.
        intSSNoVal = SectionListView.Items.Count

        ' The buffer slots are emptied before the confirmation prompt. They are therefore emptied
        ' even when the user answers No.
        With Questions
            For i = 1 To intSSNoVal
                .Keys(i) = 0
                .Notes(i) = ""
            Next i
        End With

        ' Only selected items are removed. If nothing is selected, the method does nothing beyond
        ' emptying the buffer.
        If SectionListView.SelectedItems.Count > 0 Then
            ' check for question
            LogMessage("MB:-Delete Section(s) Will Also Delete All Assigned Section to the Question(s). Do You Want To Proceed ?")
            If MessageBox.Show("Delete Section(s) Will Also Delete All Assigned Section to the Question(s)" & vbNewLine & _
                "Do You Want To Proceed ?", _
                "Delete Session", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                LogMessage("MB:->>Yes")
                ' Example: sections "1", "2", "3" with "2" selected. Keys(1) gets "1", Keys(2)
                ' gets "3", intSSNoVal becomes 2, and the list is rebuilt as "1" and "3".
                With SectionListView.Items
                    i = 1
                    ' .Count is read once at the start of the loop. Removed items are blanked
                    ' rather than taken out, so the indices stay valid until the list is cleared.
                    For intX As Short = 0 To .Count - 1
                        If .Item(intX).Selected = True Then
                            For intY As Short = 0 To SectionDataGridView.Rows.Count - 1
                                ' Every grid row whose column 1 names the removed section is set
                                ' to "", so OK will list those questions as having no section.
                                If SectionDataGridView.Item(1, intY).Value = SectionListView.Items.Item(intX).Text Then
                                    SectionDataGridView.Item(1, intY).Value = ""
                                End If
                            Next
                            SectionListView.Items.Item(intX).Text = ""
                            SectionListView.Items.Item(intX).SubItems(1).Text = ""
                            intSSNoVal = intSSNoVal - 1
                        Else
                            ' i counts only kept items, so the buffer holds them packed from index
                            ' 1 in their current list order.
                            Questions.Keys(i) = SectionListView.Items.Item(intX).Text
                            Questions.Notes(i) = SectionListView.Items.Item(intX).SubItems(1).Text
                            i = i + 1
                        End If
                    Next intX

                    ' The list is cleared and rebuilt from the buffer, which is what drops the
                    ' blanked items.
                    .Clear()

                    LV1ColumnSorter = New ListViewColumnSorter
                    Me.SectionListView.ListViewItemSorter = LV1ColumnSorter

                    ' The list was just cleared, so the item added for buffer slot intX sits at
                    ' index intX - 1.
                    For intX As Short = 1 To intSSNoVal
                        .Add(Questions.Keys(intX))
                        .Item(CInt(intX - 1)).SubItems.Add(Questions.Notes(intX))

                    Next

                    ' sort class by ascending
                    LV1ColumnSorter.SortColumn = 0
                    LV1ColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending

                    ' The rebuilt list is sorted ascending on column 0. The loop below then
                    ' selects and focuses item 0 and loads it into the text boxes.
                    Me.SectionListView.Sort()

                    ' Default the first item
                    For intX As Short = 0 To .Count - 1
                        If intX = 0 Then
                            Me.SectionListView.Items(0).Selected = True
                            Me.SectionListView.Items(0).Focused = True

                            With Me.SectionListView.FocusedItem
                                Me.SectionNoTextBox.Text = .Text
                                Me.SectionNameTextBox.Text = .SubItems(1).Text
                            End With

                        Else
                            Me.SectionListView.Items(intX).Selected = False
                        End If
                    Next

                    ' The label uses the kept count, which equals the rebuilt item count.
                    TotalSectionLabel.Text = "Total Section : " & CStr(intSSNoVal)
                End With
                MessageBox.Show("Sections Deleted.", "Delete Session", MessageBoxButtons.OK, _
                             MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                LogMessage("MB:- DeleteSession: Sections Deleted.")

                ' With no sections left, SECID and SECName are blanked in TSESSION for this class
                ' type and ClassInfo.SSID, then in ANSWERKEY for every question number in grid
                ' column 0.
                If SectionListView.Items.Count = 0 Then
                    SectionNoTextBox.Text = ""
                    SectionNameTextBox.Text = ""
                    Dim strSSNo As String = ""
                    Dim strSSName As String = ""
                    ' ExecuteSql binds Integers as adInteger and the Val results below as
                    ' adDouble, so the values must be listed in the same order as the ? markers.
                    Dim intSSID As Integer
                    ' The SSID is the current session's ID.
                    intSSID = ClassInfo.SSID
                    'Updating database
                    ExecuteSql("UPDATE TSESSION Set SECID = ?, SECName = ? WHERE ClassType = ? AND SSID = ?", _
                               strSSNo, strSSName, ClassInfo.ClassType, intSSID)

                    Dim strQnNo As String
                    ' Each grid row's column 0 is read as the question number and passed through
                    ' Val, so a blank cell matches question 0.
                    For i = 0 To SectionDataGridView.Rows.Count - 1
                        strQnNo = SectionDataGridView.Item(0, i).Value
                        ExecuteSql("UPDATE ANSWERKEY Set SECID = ?, SECName = ? WHERE ClassType = ? AND SSID = ? AND Yr = ?" & _
                                   " AND StudLevel = ? AND StudClass = ? AND QuestionNo = ?", _
                                   strSSNo, strSSName, ClassInfo.ClassType, intSSID, Val(ClassInfo.SubjectCode), _
                                   ClassInfo.LevelCode, ClassInfo.StdSuffix, Val(strQnNo))
                    Next i

                End If

                ' Deleting counts as an edit, so an OK in a Paper 2 layout will save the scheme.
                IsFirstRun = True

                ' The grid combo cells and the section combo box are refreshed from the rebuilt
                ' list.
                PopulateSection()
            Else
                LogMessage("MyBase:->>No")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the section number box to digits and to a value other than zero. Text that IsNumeric
    ''' accepts as a whole, such as "1.5", is left as typed.
    ''' </summary>
    Private Sub txtSSNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SectionNoTextBox.TextChanged
        Dim charNo As Char()
        Dim i As Short
        Dim intLen As Integer

        ' Nothing is done for empty text, so the user can clear the box.
        If Len(SectionNoTextBox.Text) > 0 Then
            If Not IsNumeric(SectionNoTextBox.Text) Then
                intLen = SectionNoTextBox.Text.Length
                ReDim charNo(intLen - 1)
                ' charNo is taken from the text as it was on entry. Each Replace removes every
                ' copy of that character, so a character that appears again later finds nothing
                ' left to remove.
                charNo = SectionNoTextBox.Text.ToCharArray()

                For i = 0 To intLen - 1
                    If Not IsNumeric(charNo(i)) Then
                        ' Assigning Text raises this handler again on the shorter text, so the
                        ' cleanup finishes through nested calls. For example, "1a2" becomes "12".
                        SectionNoTextBox.Text = Replace(SectionNoTextBox.Text, charNo(i), "")
                    End If
                Next i
            Else
                ' A numeric value of zero, such as "0" or "00", clears the box, so a section
                ' number of 0 cannot be entered.
                If Val(SectionNoTextBox.Text) = 0 Then
                    SectionNoTextBox.Text = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the focused section into the number, name and section-combo boxes. It also looks for
    ''' the grid row whose column 0 holds that section number and copies its range and weightage
    ''' into the inputs. In the Paper 2 layout that row is the section's own row.
    ''' </summary>
    Private Sub lvwSection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SectionListView.Click

        ' find selectedItem in SectionListView
        Dim ListV As ListView = Me.SectionListView
        Dim L_SelectedItem As ListViewItem
        Dim i As Integer

        ' FocusedItem is used rather than SelectedItems, so the item shown is the one that last
        ' had focus.
        If SectionListView.Items.Count > 0 Then
            L_SelectedItem = ListV.FocusedItem()
            SectionNoTextBox.Text = L_SelectedItem.Text
            SectionNameTextBox.Text = L_SelectedItem.SubItems(1).Text
            SectionNoComboBox.Text = L_SelectedItem.Text

            If SectionDataGridView.RowCount > 0 Then
                For i = 0 To SectionDataGridView.RowCount - 1
                    ' The cell value is read as text, so an empty column 0 reads as "".
                    If Convert.ToString(SectionDataGridView.Item(0, i).Value).Trim() = L_SelectedItem.Text.Trim() Then
                        ' Cell values are assigned to Text as they are, so an empty cell clears
                        ' the matching input.
                        QuestionFromComboBox.Text = SectionDataGridView.Item(1, i).Value
                        QuestionToComboBox.Text = SectionDataGridView.Item(2, i).Value
                        WeightageTextBox.Text = SectionDataGridView.Item(3, i).Value
                        ' Selecting the matching cell puts that row into SelectedRows, which the
                        ' overwrite path in SetAnswer uses.
                        SectionDataGridView.Item(0, i).Selected = True
                        Exit For
                    End If
                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' Writes each question's section back into the caller's answer list. Grid row i goes to list
    ''' item i, setting its text to the section number from column 1 and SubItems(1) to that
    ''' section's name. It then turns on section scoring on the caller.
    ''' </summary>
    Private Sub UpdatelvwANSKEY()
        ' Update Answer In lvwANSKEY & LVWSCHEME
        Dim strAns As String = ""
        Dim strSecName As String = ""
        Dim strCQNo As String
        Dim i As Short
        Dim j As Short

        ' Only class types "C", "V" and "S" are written back. For other types the caller's answer
        ' list is left unchanged.
        If ClassInfo.ClassType = "C" Or ClassInfo.ClassType = "V" Then ''MCQ/Vocab
            ' Indexing by row position assumes the grid rows are still in the order LoadQuestions
            ' built them from this same list.
            With My.Forms.AnswerKeyForm.AnswerListView.Items

                For i = 0 To SectionDataGridView.Rows.Count - 1
                    strCQNo = SectionDataGridView.Item(0, i).Value
                    strAns = SectionDataGridView.Item(1, i).Value
                    strSecName = ""

                    'change answer
                    For j = 0 To SectionListView.Items.Count - 1
                        ' The section name is found by matching the trimmed section number. A
                        ' number with no matching section leaves the name "", for example after
                        ' its section was deleted.
                        If SectionListView.Items.Item(j).Text.Trim() = strAns Then
                            strSecName = SectionListView.Items.Item(j).SubItems(1).Text.Trim()
                            Exit For
                        End If
                    Next j
                    ' The answer item's text becomes the section number, and the name goes in
                    ' SubItems(1). Cancel later tests that SubItems(1) to decide whether any
                    ' section is assigned.
                    .Item(i).Text = strAns
                    .Item(i).SubItems(1).Text = strSecName
                Next i

            End With

            ' Columns 0 and 1 get fixed widths so the section number and name are visible on the
            ' caller form.
            My.Forms.AnswerKeyForm.AnswerListView.Columns(0).Width = 65
            My.Forms.AnswerKeyForm.AnswerListView.Columns(1).Width = 120

            ' The section score checkbox is ticked, and the caller's label gets this form's total,
            ' for example "Total Section : 4".
            My.Forms.AnswerKeyForm.SectionScoreCheck.Checked = True
            My.Forms.AnswerKeyForm.ScoreLabel.Text = TotalSectionLabel.Text
        ElseIf ClassInfo.ClassType = "S" Then  ''Summary
            ' The summary answer key form gets the same write-back, using its own list, checkbox
            ' and label.
            With My.Forms.AnswerKeyForm4.AnswerKeyListView.Items

                For i = 0 To SectionDataGridView.Rows.Count - 1
                    strCQNo = SectionDataGridView.Item(0, i).Value
                    strAns = SectionDataGridView.Item(1, i).Value
                    strSecName = ""

                    'change answer
                    For j = 0 To SectionListView.Items.Count - 1
                        If SectionListView.Items.Item(j).Text.Trim() = strAns Then
                            strSecName = SectionListView.Items.Item(j).SubItems(1).Text.Trim()
                            Exit For
                        End If
                    Next j
                    .Item(i).Text = strAns
                    .Item(i).SubItems(1).Text = strSecName
                Next i

            End With

            My.Forms.AnswerKeyForm4.AnswerKeyListView.Columns(0).Width = 65
            My.Forms.AnswerKeyForm4.AnswerKeyListView.Columns(1).Width = 120

            My.Forms.AnswerKeyForm4.SectionScoreCheckBox.Checked = True
            My.Forms.AnswerKeyForm4.SectionLabel.Text = TotalSectionLabel.Text

        End If

    End Sub

    ''' <summary>
    ''' Stores the section list and per-question sections in TSESSION and ANSWERKEY. It covers
    ''' either every checked class, when ClassInfo.Flag is 0, or only the current session. For each
    ''' session it first blanks SECID and SECName, then writes the "|"-joined lists, then updates
    ''' each question.
    ''' </summary>
    Private Sub SaveAnsKeySetting()
        ' Update Answer key Section

        Dim strStudClass As String = ""
        Dim intSSID As Integer = 0
        Dim intSubject As Short = 0
        Dim intTest As Short = 0
        Dim strSec As String = ""
        Dim strSecN As String = ""
        ' The current session's SSID is used for the single-session branch. The all-classes branch
        ' looks up an SSID per class instead.
        Dim intSC As Integer = ClassInfo.SSID

        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim strCQNo As String
        Dim strCAns As String

        ' Val of the first three characters gives a number only when the text starts with digits.
        ' Otherwise it gives 0.
        intSubject = Val(Strings.Left(CallerLabel.Text, 3))
        intTest = Val(Strings.Left(Me.PaperValueLabel.Text, 3))

        ' A Flag of 0 means every checked class. Only scheme "C" is handled there.
        If ClassInfo.Flag = 0 Then  'all ss in class
            ' Only class type "C" is handled under Flag 0. Other class types write nothing in that
            ' case.
            If ClassInfo.ClassType = "C" Then
                ' Each checked entry of AnswerKeyForm.SectionCheckedList names a class from its
                ' seventh character onward, and ScanControl.GetSSID turns that class into the
                ' session ID used in every update for that class.
                For i = 0 To My.Forms.AnswerKeyForm.SectionCheckedList.Items.Count - 1

                    If My.Forms.AnswerKeyForm.SectionCheckedList.GetItemChecked(i) = True Then

                        strSec = ""
                        strSecN = ""

                        strStudClass = Mid(My.Forms.AnswerKeyForm.SectionCheckedList.Items.Item(i), 7).Trim()
                        intSSID = ScanControl.GetSSID(intSubject, intTest, strStudClass)
                        ' SECID and SECName are first written as "", so the session holds no stale
                        ' list even if the section loop below adds nothing.
                        ExecuteSql("UPDATE TSESSION Set SECID = ?, SECName = ? WHERE Yr = ? AND ClassType = ?" & _
                                   " AND SSID = ? AND StudLevel = ? AND StudClass = ? AND Subject = ? AND Test = ?", _
                                   strSec, strSecN, Val(ClassInfo.SubjectCode), ClassInfo.ClassType, _
                                   intSSID, ClassInfo.LevelCode, strStudClass, CStr(intSubject), CStr(intTest))

                        ' Example: sections "1" and "2" named "Section 1" and "Section 2" give
                        ' "1|2|" and "Section 1|Section 2|". A section with a blank name adds
                        ' nothing to the name list, so the two lists can differ in length.
                        For j = 0 To SectionListView.Items.Count - 1
                            If SectionListView.Items.Item(j).Text.Trim() <> "" Then
                                strSec = strSec + SectionListView.Items.Item(j).Text + "|"
                                If SectionListView.Items.Item(j).SubItems(1).Text.Trim() <> "" Then
                                    strSecN = strSecN + SectionListView.Items.Item(j).SubItems(1).Text + "|"
                                End If

                            End If
                        Next j

                        ExecuteSql("UPDATE TSESSION Set SECID = ?, SECName = ? WHERE Yr = ? AND ClassType = ?" & _
                                   " AND SSID = ? AND StudLevel = ? AND StudClass = ? AND Subject = ? AND Test = ?", _
                                   strSec, strSecN, Val(ClassInfo.SubjectCode), ClassInfo.ClassType, _
                                   intSSID, ClassInfo.LevelCode, strStudClass, CStr(intSubject), CStr(intTest))

                        ' Each grid row's column 0 question number gets the section number from
                        ' column 1 and the name found in SectionListView, or "" when no section
                        ' matches.
                        For j = 0 To SectionDataGridView.Rows.Count - 1

                            strCQNo = SectionDataGridView.Item(0, j).Value
                            strSec = SectionDataGridView.Item(1, j).Value
                            strCAns = SectionDataGridView.Item(2, j).Value
                            strSecN = ""
                            'change answer
                            For k = 0 To SectionListView.Items.Count - 1
                                If SectionListView.Items.Item(k).Text.Trim() = strSec Then
                                    strSecN = SectionListView.Items.Item(k).SubItems(1).Text.Trim()
                                    Exit For
                                End If
                            Next k

                            ' ANSWERKEY rows are matched by class type, session, Yr, level, class
                            ' and question number. Val returns a Double, so ExecuteSql binds those
                            ' values as adDouble.
                            ExecuteSql("UPDATE ANSWERKEY Set SECID = ?, SECName = ? WHERE ClassType = ? AND SSID = ? AND Yr = ?" & _
                                       " AND StudLevel = ? AND StudClass = ? AND QuestionNo = ?", _
                                       strSec, strSecN, ClassInfo.ClassType, intSSID, Val(ClassInfo.SubjectCode), _
                                       ClassInfo.LevelCode, strStudClass, Val(strCQNo))
                        Next j
                    End If
                Next i
                My.Forms.AnswerKeyForm.ScoreLabel.Text = TotalSectionLabel.Text
            End If
        Else  'single ss in class
            ' The single-session branch writes only for ClassInfo.SSID. Type "C" narrows the
            ' update by level, class, subject and test; other types match on Yr, class type and
            ' SSID alone.
            strSec = ""
            strSecN = ""
            If ClassInfo.ClassType = "C" Then
                ExecuteSql("UPDATE TSESSION Set SECID = ?, SECName = ? WHERE Yr = ? AND ClassType = ?" & _
                           " AND SSID = ? AND StudLevel = ? AND StudClass = ? AND Subject = ? AND Test = ?", _
                           strSec, strSecN, Val(ClassInfo.SubjectCode), ClassInfo.ClassType, _
                           intSC, ClassInfo.LevelCode, ClassInfo.StdSuffix, CStr(intSubject), CStr(intTest))
            Else
                ' The non-"C" form of the same blanking update, with fewer match columns.
                ExecuteSql("UPDATE TSESSION Set SECID = ?, SECName = ? WHERE Yr = ? AND ClassType = ? AND SSID = ?", _
                           strSec, strSecN, Val(ClassInfo.SubjectCode), ClassInfo.ClassType, intSC)
            End If
            ' The lists are built the same way as in the all-classes branch, for example "1|2|".
            For j = 0 To SectionListView.Items.Count - 1
                If SectionListView.Items.Item(j).Text.Trim() <> "" Then
                    strSec = strSec + SectionListView.Items.Item(j).Text + "|"
                    If SectionListView.Items.Item(j).SubItems(1).Text.Trim() <> "" Then
                        strSecN = strSecN + SectionListView.Items.Item(j).SubItems(1).Text + "|"
                    End If

                End If
            Next j

            ' The blank-then-write order matches the all-classes branch: the session is blanked
            ' above and receives the lists here.
            If ClassInfo.ClassType = "C" Then
                ExecuteSql("UPDATE TSESSION Set SECID = ?, SECName = ? WHERE Yr = ? AND ClassType = ?" & _
                           " AND SSID = ? AND StudLevel = ? AND StudClass = ? AND Subject = ? AND Test = ?", _
                           strSec, strSecN, Val(ClassInfo.SubjectCode), ClassInfo.ClassType, _
                           intSC, ClassInfo.LevelCode, ClassInfo.StdSuffix, CStr(intSubject), CStr(intTest))
            Else
                ExecuteSql("UPDATE TSESSION Set SECID = ?, SECName = ? WHERE Yr = ? AND ClassType = ? AND SSID = ?", _
                           strSec, strSecN, Val(ClassInfo.SubjectCode), ClassInfo.ClassType, intSC)
            End If

            ' The per-question updates below use three WHERE clauses. "C" includes StudClass,
            ' while "S" and the remaining types match without a class.
            For j = 0 To SectionDataGridView.Rows.Count - 1

                strCQNo = SectionDataGridView.Item(0, j).Value
                strSec = SectionDataGridView.Item(1, j).Value
                strSecN = ""
                'change answer
                For k = 0 To SectionListView.Items.Count - 1
                    If SectionListView.Items.Item(k).Text.Trim() = strSec Then
                        strSecN = SectionListView.Items.Item(k).SubItems(1).Text.Trim()
                        Exit For
                    End If
                Next k
                ' After each question update the caller's total label is refreshed from this form,
                ' on AnswerKeyForm4 for "S" and on AnswerKeyForm otherwise.
                If ClassInfo.ClassType = "C" Then
                    ExecuteSql("UPDATE ANSWERKEY Set SECID = ?, SECName = ? WHERE ClassType = ? AND SSID = ? AND Yr = ?" & _
                               " AND StudLevel = ? AND StudClass = ? AND QuestionNo = ?", _
                               strSec, strSecN, ClassInfo.ClassType, intSC, Val(ClassInfo.SubjectCode), _
                               ClassInfo.LevelCode, ClassInfo.StdSuffix, Val(strCQNo))

                    My.Forms.AnswerKeyForm.ScoreLabel.Text = TotalSectionLabel.Text
                ElseIf ClassInfo.ClassType = "S" Then
                    ' Summary answer keys are matched without StudClass.
                    ExecuteSql("UPDATE ANSWERKEY Set SECID = ?, SECName = ? WHERE ClassType = ? AND SSID = ? AND Yr = ?" & _
                               " AND StudLevel = ? AND QuestionNo = ?", _
                               strSec, strSecN, ClassInfo.ClassType, intSC, Val(ClassInfo.SubjectCode), _
                               ClassInfo.LevelCode, Val(strCQNo))

                    My.Forms.AnswerKeyForm4.SectionLabel.Text = TotalSectionLabel.Text
                Else
                    ' Other class types use the same clause as "S" but refresh AnswerKeyForm's
                    ' label.
                    ExecuteSql("UPDATE ANSWERKEY Set SECID = ?, SECName = ? WHERE ClassType = ? AND SSID = ? AND Yr = ?" & _
                               " AND StudLevel = ?  AND QuestionNo = ?", _
                               strSec, strSecN, ClassInfo.ClassType, intSC, Val(ClassInfo.SubjectCode), _
                               ClassInfo.LevelCode, Val(strCQNo))

                    My.Forms.AnswerKeyForm.ScoreLabel.Text = TotalSectionLabel.Text
                End If
            Next j
        End If

    End Sub

    ''' <summary>
    ''' Runs an action query on MainDb, binding the values to the ? markers in the order given.
    ''' Nothing and String become adVarWChar, Double becomes adDouble, and any other value goes
    ''' through CInt and becomes adInteger.
    ''' </summary>
    Private Sub ExecuteSql(ByVal strSQL As String, ByVal ParamArray values() As Object)
        ' run an action query with its values passed as parameters
        Dim cmd As New ADODB.Command()
        Dim prm As ADODB.Parameter
        Dim strValue As String

        ' The command uses the shared MainDb connection, so it must already be open when this
        ' runs.
        cmd.ActiveConnection = MainDb
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        cmd.CommandText = strSQL
        ' Parameters are positional, so the ParamArray order must match the order of the ? markers
        ' in strSQL.
        For Each value As Object In values
            ' Nothing is sent as an empty string rather than as a database null.
            If value Is Nothing OrElse TypeOf value Is String Then
                strValue = If(value Is Nothing, "", CStr(value))
                ' A variable-length parameter is given a size of at least 1, so an empty string
                ' still binds. For example, "" goes in with size 1 and "Section 2" with size 9.
                prm = cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(strValue)), strValue)
            ElseIf TypeOf value Is Double Then
                ' Val results arrive here as Doubles, so question numbers and years produced by
                ' Val are bound as adDouble.
                prm = cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, value)
            Else
                ' Integer and Short values are bound through CInt. A value outside the Integer
                ' range would fail at this conversion.
                prm = cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, CInt(value))
            End If
            cmd.Parameters.Append(prm)
        Next
        ' The result is not checked, so an error raised by the provider passes to the caller.
        cmd.Execute()
    End Sub

    ''' <summary>
    ''' Removes every apostrophe from the section name as it is typed.
    ''' </summary>
    Private Sub txtSSName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SectionNameTextBox.TextChanged
        ' check for quote in text
        If InStr(Me.SectionNameTextBox.Text, "'", CompareMethod.Text) <> 0 Then
            ' Setting Text raises this handler again, but the new text has no apostrophe, so the
            ' second call changes nothing.
            Me.SectionNameTextBox.Text = Replace(Me.SectionNameTextBox.Text, "'", "")
            ' Changing Text resets the caret, so it is moved back to the end to let typing
            ' continue in place.
            Me.SectionNameTextBox.Select(Me.SectionNameTextBox.Text.Length, 0)
        End If
    End Sub

    ''' <summary>
    ''' Choosing a first question from the list proposes a last question in the same way as typing
    ''' one.
    ''' </summary>
    Private Sub cboQNFROM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuestionFromComboBox.SelectedIndexChanged
        QNToSetDefault()
    End Sub

    ''' <summary>
    ''' Closes the form after checking that every grid row has column 1 filled. Depending on the
    ''' layout, it then saves the scheme table or copies the sections and assignments back to the
    ''' caller's lists.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Dim strMsg As String = ""

        ' The marker string is logged before any check, so the log shows the click even when the
        ' save is refused.
        LogMessage("DALSW:btnOK~")
        ' With no sections, OK closes at once without checking or saving anything.
        If SectionListView.Items.Count > 0 Then
            ' check for questions without a section
            For i As Short = 0 To SectionDataGridView.Rows.Count - 1
                ' Column 1 is the assigned section in the per-question layout and the first
                ' question in the Paper 2 layout. A cell that was never set reads as empty.
                If Convert.ToString(SectionDataGridView.Item(1, i).Value) = "" Then
                    ' Missing rows are gathered by their column 0 value and separated by ", ", for
                    ' example "3, 7", so one message lists all of them.
                    If strMsg = "" Then
                        strMsg = SectionDataGridView.Item(0, i).Value.ToString()
                    Else
                        strMsg = strMsg & ", " & SectionDataGridView.Item(0, i).Value.ToString()
                    End If
                End If
            Next

            ' Any row without a section keeps the form open, and nothing is saved.
            If strMsg <> "" Then
                MessageBox.Show("No Section Found for Question(s) " & _
                                    strMsg, "Answer Key Section Setup", MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                LogMessage("MB:-No Section Found for Question(s) " & strMsg)
            Else

                ' The Paper 2 layouts save to a scheme table, and only when IsFirstRun shows the
                ' grid was edited in this session.
                If mblnPaper2Scheme Then

                    ' Paper2 save into SCHEME table

                    If IsFirstRun Then
                        ' SaveScheme returns "" on success. A non-empty message means it has
                        ' already shown the error, and the form stays open for correction.
                        If PaperValueLabel.Text.Trim().ToUpper() = "PAPER 2" Then
                            ' Paper 2
                            strMsg = SaveScheme()
                            ' The form closes only after a successful save.
                            If strMsg.Trim() = "" Then
                                Me.Close()
                            End If

                        ElseIf PaperValueLabel.Text.Trim().ToUpper() = "P4 - PAPER 2" Then
                            ' P4 Paper 2
                            strMsg = SaveP4Scheme()

                            ' The same save-then-close rule, for the ten-section P4 table.
                            If strMsg.Trim() = "" Then
                                Me.Close()
                            End If
                        End If
                    Else
                        ' An unedited Paper 2 grid closes without touching the database.
                        Me.Close()
                    End If

                Else
                    ' non Paper2
                    CopyAKeySectionData()

                    ' The caller's section and result lists are refilled first, then each answer's
                    ' section is written into the caller's answer list. Both use the grid in its
                    ' current row order.
                    UpdatelvwANSKEY()
                    IsFirstRun = True
                    Me.Close()

                End If
            End If
        Else
            ' OK with an empty section list just closes.
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Closes without copying the grid anywhere. If no question on the caller's answer list has a
    ''' section name, section scoring on the caller is switched off and its section lists are
    ''' emptied.
    ''' </summary>
    Private Sub btnCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click

        IsTimed = True
        Dim strTemp As String = ""
        Dim i As Short

        LogMessage("DALSW: Cancelled")

        ' Only the caller named by CallerLabel is examined. For any other caller the form simply
        ' closes.
        If CallerLabel.Text = "frmAnsKey" Then

            ' ensure all qns already assign sect
            For i = 0 To My.Forms.AnswerKeyForm.AnswerListView.Items.Count - 1
                ' One answer with a non-empty section name is enough to leave the caller's section
                ' settings as they are.
                If My.Forms.AnswerKeyForm.AnswerListView.Items.Item(i).SubItems(1).Text <> "" Then
                    strTemp = "Y"
                    Exit For
                End If
            Next

            ' With no assigned section, the caller's checkbox is unticked, its button and label
            ' are hidden, and both of its section lists are cleared.
            If strTemp = "" Then
                My.Forms.AnswerKeyForm.SectionScoreCheck.Checked = False
                My.Forms.AnswerKeyForm.SectionScoreButton.Visible = False
                My.Forms.AnswerKeyForm.ScoreLabel.Visible = False
                My.Forms.AnswerKeyForm.ScanListView.Items.Clear()
                My.Forms.AnswerKeyForm.ResultListView.Items.Clear()
            End If

        ElseIf CallerLabel.Text = "frmSAnsKey" Then

            ' ensure all qns already assign sect
            For i = 0 To My.Forms.AnswerKeyForm4.AnswerKeyListView.Items.Count - 1
                ' The same check, made against the summary answer key form's list.
                If My.Forms.AnswerKeyForm4.AnswerKeyListView.Items.Item(i).SubItems(1).Text <> "" Then
                    strTemp = "Y"
                    Exit For
                End If
            Next

            ' The summary form's section controls are switched off and cleared in the same way.
            If strTemp = "" Then
                My.Forms.AnswerKeyForm4.SectionScoreCheckBox.Checked = False
                My.Forms.AnswerKeyForm4.SectionScoreButton.Visible = False
                My.Forms.AnswerKeyForm4.SectionLabel.Visible = False
                My.Forms.AnswerKeyForm4.SectionListView.Items.Clear()
                My.Forms.AnswerKeyForm4.QuestionSectionListView.Items.Clear()
            End If
        End If

        ' Cancel always closes the form, whichever branch ran.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds the section row typed in the inputs to the grid when ValidEntries passes. When
    ''' ValidEntries reports a duplicate and a grid row is selected, it asks whether to overwrite
    ''' the matching rows instead.
    ''' </summary>
    Private Sub btnSETANS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAnswerButton.Click
        Dim strErrMsg As String = ""
        Dim intX As Integer = 0
        Dim intI As Integer = 0

        LogMessage("FAKSW: btnSETANS~")
        ' validate entries
        strErrMsg = ValidEntries()

        ' ValidEntries returns "" for valid input. It also sets mblnSearchSecSession when the
        ' failure is a duplicate, which the Else branch below depends on.
        If strErrMsg.Trim() = "" Then
            ' All three combo boxes must be filled. Otherwise nothing is added, even though
            ' validation passed.
            If QuestionFromComboBox.Text <> "" And QuestionToComboBox.Text <> "" And SectionNoComboBox.Text <> "" Then

                ' RowCount before the add equals the index of the new row.
                intI = SectionDataGridView.RowCount

                SectionDataGridView.Rows.Add()

                SectionDataGridView.Item(0, intI).Value = SectionNoComboBox.Text
                SectionDataGridView.Item(1, intI).Value = QuestionFromComboBox.Text
                SectionDataGridView.Item(2, intI).Value = QuestionToComboBox.Text
                SectionDataGridView.Item(3, intI).Value = WeightageTextBox.Text.ToString()

                IsFirstRun = True

                ' The combo boxes are cleared for the next entry, while the weightage stays so it
                ' can be reused.
                QuestionFromComboBox.Text = ""
                QuestionToComboBox.Text = ""
                SectionNoComboBox.Text = ""

            End If
        Else
            ' Overwriting is offered only for a duplicate error while a row is selected, for
            ' example after clicking a grid row.
            If mblnSearchSecSession And SectionDataGridView.SelectedRows.Count > 0 Then
                LogMessage("MB:- " & strErrMsg & " Would you Like To overwrite it?")
                If MessageBox.Show(Me, strErrMsg & vbNewLine & _
                           " Would you like to overwrite it?", "Message", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    LogMessage("MB:->>Yes")
                    intX = 0

                    ' If the selected row already holds this section, its first question and
                    ' weightage are taken from the inputs. Its last question is left to the loop
                    ' below.
                    If SectionDataGridView.SelectedRows(0).Cells(0).Value.Trim() = SectionNoComboBox.Text.Trim() Then

                        SectionDataGridView.SelectedRows(0).Cells(0).Value = SectionNoComboBox.Text
                        SectionDataGridView.SelectedRows(0).Cells(1).Value = QuestionFromComboBox.Text
                        SectionDataGridView.SelectedRows(0).Cells(3).Value = WeightageTextBox.Text.ToString()
                    End If

                    ' The loop advances intX only in its Else branch. After either of the first
                    ' two branches updates a row, the same row is tested again, now matches all
                    ' three values, and falls to the Else branch, which moves on.
                    While intX < SectionDataGridView.RowCount

                        ' This branch handles the same section and the same last question with a
                        ' different first question: the first question and weightage are updated.
                        If SectionDataGridView.Item(0, intX).Value.ToString().Trim() = SectionNoComboBox.Text.Trim() And _
                        SectionDataGridView.Item(1, intX).Value.ToString().Trim() <> QuestionFromComboBox.Text.Trim() And SectionDataGridView.Item(2, intX).Value.ToString().Trim() = QuestionToComboBox.Text.Trim() Then
                            SectionDataGridView.Item(0, intX).Value = SectionNoComboBox.Text
                            SectionDataGridView.Item(1, intX).Value = QuestionFromComboBox.Text
                            SectionDataGridView.Item(3, intX).Value = WeightageTextBox.Text.ToString()
                        ElseIf SectionDataGridView.Item(0, intX).Value.ToString().Trim() = SectionNoComboBox.Text.Trim() And _
                                SectionDataGridView.Item(1, intX).Value.ToString().Trim() = QuestionFromComboBox.Text.Trim() And _
                               SectionDataGridView.Item(2, intX).Value.ToString().Trim() <> QuestionToComboBox.Text.Trim() Then

                            SectionDataGridView.Item(0, intX).Value = SectionNoComboBox.Text
                            SectionDataGridView.Item(1, intX).Value = QuestionFromComboBox.Text
                            SectionDataGridView.Item(2, intX).Value = QuestionToComboBox.Text
                            SectionDataGridView.Item(3, intX).Value = WeightageTextBox.Text.ToString()

                            ' When a range's last question changes, the next row's first question
                            ' is moved to follow it. For example, if a section now ends at 12, the
                            ' next row starts at 13.
                            If intX + 1 < SectionDataGridView.RowCount Then
                                ' The value is computed with Val, so a blank last question gives 0
                                ' and the next row starts at 1.
                                SectionDataGridView.Item(1, intX + 1).Value = Val(SectionDataGridView.Item(2, intX).Value.ToString()) + 1
                                SectionDataGridView.Refresh()
                            End If
                        Else

                            ' An exact match on section, first and last question rewrites only the
                            ' weightage, since the other values are unchanged.
                            If SectionDataGridView.Item(0, intX).Value.ToString().Trim() = SectionNoComboBox.Text.Trim() And _
                                SectionDataGridView.Item(1, intX).Value.ToString().Trim() = QuestionFromComboBox.Text.Trim() And _
                               SectionDataGridView.Item(2, intX).Value.ToString().Trim() = QuestionToComboBox.Text.Trim() Then

                                SectionDataGridView.Item(0, intX).Value = SectionNoComboBox.Text
                                SectionDataGridView.Item(1, intX).Value = QuestionFromComboBox.Text

                                SectionDataGridView.Item(3, intX).Value = WeightageTextBox.Text.ToString()
                            End If

                            ' A row of another section with the same range gets the entered
                            ' weightage.
                            If SectionDataGridView.Item(0, intX).Value.ToString().Trim() <> SectionNoComboBox.Text.Trim() And _
                                SectionDataGridView.Item(1, intX).Value.ToString().Trim() = QuestionFromComboBox.Text.Trim() And _
                               SectionDataGridView.Item(2, intX).Value.ToString().Trim() = QuestionToComboBox.Text.Trim() Then

                                SectionDataGridView.Item(1, intX).Value = QuestionFromComboBox.Text

                                SectionDataGridView.Item(3, intX).Value = WeightageTextBox.Text.ToString()
                            End If

                            ' Only here does the scan move to the next row.
                            intX = intX + 1
                        End If
                    End While
                    ' Marks the grid as edited so that OK will save the scheme.
                    IsFirstRun = True
                Else
                    LogMessage("MB:->>No")
                End If

                ' Selection and the duplicate flag are cleared whether or not the user chose to
                ' overwrite, so the next Set Answer starts fresh.
                SectionDataGridView.ClearSelection()
                mblnSearchSecSession = False
            Else
                ' Without a selected row a duplicate cannot be overwritten, so the message adds a
                ' hint to select the row first.
                If mblnSearchSecSession Then
                    strErrMsg = strErrMsg & vbNewLine & "Please select a Section Number from the Question Weightage List if to overwrite it."
                    MessageBox.Show("Input Errors :-" & vbNewLine & vbNewLine & strErrMsg, "Error")
                    LogMessage("MB:-Input Errors :-" & strErrMsg & " Error.")
                Else
                    MessageBox.Show("Input Errors :-" & vbNewLine & vbNewLine & strErrMsg, "Error")
                    LogMessage("MB:-Input Errors :-" & strErrMsg & " Error.")
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Copies this form's sections and question assignments into the caller's list views.
    ''' LoadSectionNoAndName and LoadAssignedSections read those same lists when the form next
    ''' opens.
    ''' </summary>
    Private Sub CopyAKeySectionData()
        ' Only the caller named by CallerLabel is written.
        If CallerLabel.Text = "frmAnsKey" Then

            ' The caller's section list is rebuilt from scratch, and items with blank text are
            ' skipped.
            My.Forms.AnswerKeyForm.ScanListView.Items.Clear()
            For intCTR As Short = 0 To SectionListView.Items.Count - 1
                If SectionListView.Items.Item(intCTR).Text.Trim() <> "" Then
                    My.Forms.AnswerKeyForm.ScanListView.Items.Add(SectionListView.Items.Item(intCTR).Text)
                    ' Items(intCTR) is the item just added only while no earlier item was skipped.
                    ' The list rebuilt by DeleteSession never holds blank entries.
                    My.Forms.AnswerKeyForm.ScanListView.Items(intCTR).SubItems.Add(SectionListView.Items.Item(intCTR).SubItems(1).Text)
                End If
            Next

            ' Each grid row becomes one result item, with the question number as text and the
            ' section number in SubItems(1).
            My.Forms.AnswerKeyForm.ResultListView.Items.Clear()
            For intX As Short = 0 To SectionDataGridView.Rows.Count - 1
                ' Cell values are passed as they are, so a blank section becomes an empty sub
                ' item.
                My.Forms.AnswerKeyForm.ResultListView.Items.Add(SectionDataGridView.Item(0, intX).Value)
                My.Forms.AnswerKeyForm.ResultListView.Items(intX).SubItems.Add(SectionDataGridView.Item(1, intX).Value)
            Next

        ElseIf CallerLabel.Text = "frmSAnsKey" Then

            ' The same rebuild, made on the summary answer key form's section list.
            My.Forms.AnswerKeyForm4.SectionListView.Items.Clear()
            For intCTR As Short = 0 To SectionListView.Items.Count - 1
                If SectionListView.Items.Item(intCTR).Text.Trim() <> "" Then
                    My.Forms.AnswerKeyForm4.SectionListView.Items.Add(SectionListView.Items.Item(intCTR).Text)
                    My.Forms.AnswerKeyForm4.SectionListView.Items(intCTR).SubItems.Add(SectionListView.Items.Item(intCTR).SubItems(1).Text)
                End If
            Next

            ' The summary form's question/section list is refilled from the grid in row order.
            My.Forms.AnswerKeyForm4.QuestionSectionListView.Items.Clear()
            For intX As Short = 0 To SectionDataGridView.Rows.Count - 1

                My.Forms.AnswerKeyForm4.QuestionSectionListView.Items.Add(SectionDataGridView.Item(0, intX).Value)
                My.Forms.AnswerKeyForm4.QuestionSectionListView.Items(intX).SubItems.Add(SectionDataGridView.Item(1, intX).Value)

            Next

        End If
    End Sub

    ''' <summary>
    ''' Replaces the single row of SCHEME with the ranges and weightages of sections 1 to 6. It
    ''' returns "" on success, or the error message it has already shown.
    ''' </summary>
    Private Function SaveScheme() As String
        ' Update Answer key Section

        Dim i As Integer
        Dim intRow As Integer
        Dim strQC As String = ""
        Dim strFQASW As String = ""
        Dim strFQA As String = ""
        Dim strQATO As String = ""
        Dim strSECW As String = ""
        Dim strSQL As String = ""

        ' Check complete weightage in Q Weightage List
        If SectionDataGridView.RowCount < mintMaxQues Then
            ' Fewer rows than sections, or a section number with no row in column 0, gives the
            ' same "incomplete" message.
            strFQASW = "Question Weightage list is incomplete! Please complete question weightage for all the section."
        Else
            ' The check is by section number rather than by row, so the rows may be in any order.
            For i = 1 To mintMaxQues
                If FindSectionRow(i) < 0 Then
                    strFQASW = "Question Weightage list is incomplete! Please complete question weightage for all the section."
                End If
            Next
        End If

        ' Nothing is written unless every section has a row.
        If strFQASW = "" Then

            strSQL = "DELETE FROM SCHEME"
            ' The table is emptied before the insert, so it holds just one scheme.
            ' LoadAssignedSections reads it back with TOP 1.
            MainDb.Execute(strSQL)
            i = 0
            strQC = ""
            strFQA = ""
            strQATO = ""
            strSECW = ""
            strSQL = ""

            ' update answer Key Section 
            While i < mintMaxQues
                ' FindSectionRow cannot return -1 here, because the check above found every
                ' section.
                intRow = FindSectionRow(i + 1)
                strQC = (i + 1).ToString()

                ' Values pass through Val below, so a non-numeric cell is stored as 0.
                strFQA = SectionDataGridView.Item(1, intRow).Value.ToString()
                strQATO = SectionDataGridView.Item(2, intRow).Value.ToString()
                strSECW = SectionDataGridView.Item(3, intRow).Value.ToString()
                ' Values are appended in section order 1 to 6, whatever the grid row order.
                ' Case "1" starts the list afresh, and case "6" adds no trailing comma.
                Select Case strQC

                    ' After the Set Default grid, the list reads
                    ' "1,5,1,6,10,1,11,20,2,21,27,2,28,32,1,33,35,2".
                    Case "1"
                        strSQL = Val(strFQA) & "," & _
                        Val(strQATO) & "," & _
                        Val(strSECW) & ","
                    Case "2"
                        strSQL = strSQL & Val(strFQA) & "," & _
                        Val(strQATO) & "," & _
                        Val(strSECW) & ","
                    Case "3"
                        strSQL = strSQL & Val(strFQA) & "," & _
                        Val(strQATO) & "," & _
                        Val(strSECW) & ","
                    Case "4"
                        strSQL = strSQL & Val(strFQA) & "," & _
                        Val(strQATO) & "," & _
                        Val(strSECW) & ","
                    Case "5"
                        strSQL = strSQL & Val(strFQA) & "," & _
                        Val(strQATO) & "," & _
                        Val(strSECW) & ","
                    Case "6"
                        strSQL = strSQL & Val(strFQA) & "," & _
                        Val(strQATO) & "," & _
                        Val(strSECW)
                End Select
                i = i + 1
            End While

            ' Every section 1 to 6 was found above, so the value count matches the column list.
            strSQL = "INSERT INTO SCHEME (SchemeCD,S1QNFrom,S1QNTo,S1Wtg,S2QNFrom,S2QNTo,S2Wtg,S3QNFrom,S3QNTo,S3Wtg,S4QNFrom,S4QNTo,S4Wtg,S5QNFrom,S5QNTo,S5Wtg,S6QNFrom,S6QNTo,S6Wtg) VALUES ('A'," & strSQL & ")"

            ' The INSERT has 19 values: 'A' for SchemeCD, then three per section.
            MainDb.Execute(strSQL)

            ' A successful save raises IsFirstRun. A failed check clears it below.
            IsFirstRun = True
            Return strFQASW

        Else
            ' The message is shown here, and OK keeps the form open because the returned text is
            ' not empty.
            MessageBox.Show("Input Errors :-" & vbNewLine & vbNewLine & strFQASW, "Error")
            LogMessage("MB:-Input Errors :-" & strFQASW & " Error..SaveScheme()")
            IsFirstRun = False
            Return strFQASW
        End If

    End Function

    ''' <summary>
    ''' Replaces the single row of P4SCHEME with the ranges and weightages of sections 1 to 10. Its
    ''' checks and return value are the same as in SaveScheme.
    ''' </summary>
    Private Function SaveP4Scheme() As String
        ' Update Answer key Section
        Dim i As Integer
        Dim intRow As Integer
        Dim strQC As String = ""
        Dim strFQASW As String = ""
        Dim strFQA As String = ""
        Dim strQATO As String = ""
        Dim strSECW As String = ""
        Dim strSQL As String = ""

        ' Check complete weightage in Q Weightage List
        If SectionDataGridView.RowCount < mintMaxQues Then
            ' Fewer rows than the ten sections, or a missing section number, gives the incomplete
            ' message.
            strFQASW = "Question Weightage list is incomplete! Please complete question weightage for all the section."
        Else
            ' As in SaveScheme, every section number from 1 to mintMaxQues must be found in column
            ' 0.
            For i = 1 To mintMaxQues
                If FindSectionRow(i) < 0 Then
                    strFQASW = "Question Weightage list is incomplete! Please complete question weightage for all the section."
                End If
            Next
        End If

        ' Nothing is deleted unless the check passed.
        If strFQASW = "" Then

            ' The table is emptied first so only one row remains for LoadAssignedSections to read.
            strSQL = "DELETE FROM P4SCHEME"
            MainDb.Execute(strSQL)

            i = 0
            strQC = ""
            strFQA = ""
            strQATO = ""
            strSECW = ""
            strSQL = ""

            ' update answer Key Section 
            While i < mintMaxQues
                ' Rows are found by section number, so the values are appended in section order
                ' whatever the grid order.
                intRow = FindSectionRow(i + 1)
                strQC = (i + 1).ToString()
                strFQA = SectionDataGridView.Item(1, intRow).Value.ToString()
                strQATO = SectionDataGridView.Item(2, intRow).Value.ToString()
                strSECW = SectionDataGridView.Item(3, intRow).Value.ToString()
                ' Case "1" starts the value list afresh, and case "10" adds no trailing comma.
                Select Case strQC
                    Case "1"
                        strSQL = Val(strFQA) & "," & Val(strQATO) & "," & Val(strSECW) & ","
                    Case "2"
                        strSQL = strSQL & Val(strFQA) & "," & Val(strQATO) & "," & Val(strSECW) & ","
                    Case "3"
                        strSQL = strSQL & Val(strFQA) & "," & Val(strQATO) & "," & Val(strSECW) & ","
                    Case "4"
                        strSQL = strSQL & Val(strFQA) & "," & Val(strQATO) & "," & Val(strSECW) & ","
                    Case "5"
                        strSQL = strSQL & Val(strFQA) & "," & Val(strQATO) & "," & Val(strSECW) & ","
                    Case "6"
                        strSQL = strSQL & Val(strFQA) & "," & Val(strQATO) & "," & Val(strSECW) & ","
                    Case "7"
                        strSQL = strSQL & Val(strFQA) & "," & Val(strQATO) & "," & Val(strSECW) & ","
                    Case "8"
                        strSQL = strSQL & Val(strFQA) & "," & Val(strQATO) & "," & Val(strSECW) & ","
                    Case "9"
                        strSQL = strSQL & Val(strFQA) & "," & Val(strQATO) & "," & Val(strSECW) & ","
                    Case "10"
                        strSQL = strSQL & Val(strFQA) & "," & Val(strQATO) & "," & Val(strSECW)
                End Select
                i = i + 1
            End While

            ' After the P4 Set Default grid, the values read 1,4,1,5,8,1 and so on up to 32,33,1,
            ' which gives 30 numbers after 'A'.
            strSQL = "INSERT INTO P4SCHEME (SchemeCD,S1QNFrom,S1QNTo,S1Wtg,S2QNFrom,S2QNTo,S2Wtg,S3QNFrom,S3QNTo,S3Wtg,S4QNFrom,S4QNTo,S4Wtg,S5QNFrom,S5QNTo,S5Wtg,S6QNFrom,S6QNTo,S6Wtg, S7QNFrom,S7QNTo,S7Wtg,S8QNFrom,S8QNTo,S8Wtg,S9QNFrom,S9QNTo,S9Wtg,S10QNFrom,S10QNTo,S10Wtg) VALUES ('A'," & strSQL & ")"
            MainDb.Execute(strSQL)
            IsFirstRun = True

            Return strFQASW
        Else
            ' On failure the message is shown and IsFirstRun is cleared, so OK keeps the form
            ' open.
            MessageBox.Show("Input Errors :-" & vbNewLine & vbNewLine & strFQASW, "Error..")
            LogMessage("MB:- SaveP4Scheme(): Input Errors :-" & vbNewLine & vbNewLine & strFQASW, "Error..")
            IsFirstRun = False
            Return strFQASW
        End If
    End Function

    ''' <summary>
    ''' Returns the grid row whose column 0 holds the given section number, or -1 if none does.
    ''' </summary>
    Private Function FindSectionRow(ByVal intSec As Integer) As Integer
        For r As Integer = 0 To SectionDataGridView.RowCount - 1
            ' Convert.ToString turns an empty cell into "", which never matches. The cell is
            ' trimmed, so " 3" matches section 3.
            If Convert.ToString(SectionDataGridView.Item(0, r).Value).Trim() = intSec.ToString() Then
                Return r
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Returns "" when the section inputs are valid. Otherwise it returns "- Section n …" messages,
    ''' and it raises mblnSearchSecSession when the problem is a duplicate already in the grid.
    ''' </summary>
    Private Function ValidEntries() As String
        Dim strErrMsg As String = ""
        Dim intQNcount As Integer = 0
        Dim intQN As Integer = 0
        ' The range checks run mintMaxQues times over the same inputs. With mintMaxQues 0 they are
        ' skipped, and only the duplicate scan below applies.
        intQNcount = mintMaxQues

        ' validate entries
        For intQN = 1 To intQNcount
            ' For the last question, the checks stop at the first failure: missing or "0", then
            ' non-numeric first or last question, then above 60, then not greater than the first
            ' question.
            If QuestionToComboBox.Text.Trim() = "" Or QuestionToComboBox.Text.Trim() = "0" Then
                strErrMsg = strErrMsg & "- Section " & SectionNoComboBox.Text & "QN To Has Zero or Missing Value"

            ElseIf Not IsNumericText(QuestionFromComboBox.Text.Trim()) Then
                strErrMsg = strErrMsg & "- Section " & SectionNoComboBox.Text & " QN From Is Not A Number" & vbNewLine

            ElseIf Not IsNumericText(QuestionToComboBox.Text.Trim()) Then
                strErrMsg = strErrMsg & "- Section " & SectionNoComboBox.Text & " QN To Is Not A Number" & vbNewLine

            ElseIf Val(QuestionToComboBox.Text.Trim()) > 60 Then
                strErrMsg = strErrMsg & "- Section " & SectionNoComboBox.Text & " QN To's Number Exceed Max Number of 60 Questions" & vbNewLine

            ElseIf Val(QuestionToComboBox.Text.Trim()) <= Val(QuestionFromComboBox.Text.Trim()) Then
                ' Example: from 11 to 11 fails here. From 11 to 20 passes.
                strErrMsg = strErrMsg & "- Section " & SectionNoComboBox.Text & " QN To's Number Must Be Greater Than QN From's Number" & vbNewLine
            End If

            ' Weightage is checked separately, so one pass can report a range error and a
            ' weightage error together.
            If WeightageTextBox.Text.Trim() = "" Or WeightageTextBox.Text = "0" Then
                strErrMsg = strErrMsg & "- Section " & SectionNoComboBox.Text & " Weightage Not Set" & vbNewLine
            ElseIf Not IsDecimalText(WeightageTextBox.Text.Trim()) Then
                strErrMsg = strErrMsg & "- Section " & SectionNoComboBox.Text & " Weightage Is Not A Number" & vbNewLine
            End If

            ' The loop stops at the first pass that produced any message.
            If strErrMsg.Trim() <> "" Then
                Exit For

            End If

        Next

        ' The duplicate scan runs only when the inputs are otherwise valid.
        If strErrMsg.Trim() = "" Then

            ' The flag is reset before the scan, so it reflects only this call.
            mblnSearchSecSession = False
            For i As Integer = 0 To SectionDataGridView.RowCount - 1

                ' The first match wins. A repeated section number is reported before a repeated
                ' range.
                If SectionDataGridView.Item(0, i).Value.ToString().Trim() = SectionNoComboBox.Text.Trim() Then
                    strErrMsg = strErrMsg & "- Section " & SectionNoComboBox.Text.Trim() & " already exists in the Question Weightage list!"
                    mblnSearchSecSession = True
                    Exit For ' no more searching when it found the same record.
                ElseIf SectionDataGridView.Item(1, i).Value.ToString().Trim() = QuestionFromComboBox.Text.Trim() And _
                        SectionDataGridView.Item(2, i).Value.ToString().Trim() = QuestionToComboBox.Text.Trim() Then
                    ' Check For Overlapped Of QnFrom And QnTo
                    strErrMsg = strErrMsg & "- Section " & CStr(i + 1) & " Question From and Question To already exists in the Question Weightage list."
                    ' The range message names the row position plus one, not the section in column
                    ' 0. For example, a duplicate found in the first row reads "Section 1".
                    mblnSearchSecSession = True

                    Exit For
                End If
            Next
        End If

        ' SetAnswer appends a row only when this returns empty text.
        Return strErrMsg

    End Function

    ''' <summary>
    ''' Copies the selected row into the inputs so SetAnswer can overwrite it. Setting the first
    ''' question also fires QNToSetDefault before the last question is set.
    ''' </summary>
    Private Sub dgvSection_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SectionDataGridView.MouseClick
        ' A blank cell's Value is Nothing, and ToString on it throws. The catch logs that, and the
        ' inputs not yet set keep their old text.
        Try
            If SectionDataGridView.SelectedRows.Count > 0 Then
                SectionNoComboBox.Text = SectionDataGridView.SelectedRows(0).Cells(0).Value.ToString().Trim()
                QuestionFromComboBox.Text = SectionDataGridView.SelectedRows(0).Cells(1).Value.ToString().Trim()
                QuestionToComboBox.Text = SectionDataGridView.SelectedRows(0).Cells(2).Value.ToString().Trim()
                WeightageTextBox.Text = SectionDataGridView.SelectedRows(0).Cells(3).Value.ToString().Trim()
            End If
        Catch ex As Exception
            LogMessage("FAKSW:dgvSection ", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Non-empty text that ContainsDigit rejects is cleared after a message. Otherwise a default last question
    ''' is proposed.
    ''' </summary>
    Private Sub cboQNFROM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuestionFromComboBox.TextChanged
        ' Clearing the text raises this handler again with empty text, which goes to
        ' QNToSetDefault and does nothing there.
        If QuestionFromComboBox.Text.Trim() <> "" AndAlso Not ContainsDigit(QuestionFromComboBox.Text.Trim()) Then
            MessageBox.Show("Section " & SectionNoComboBox.Text & " QN From Is Not A Number", "Error")
            LogMessage("MB:-Section " & SectionNoComboBox.Text & " QN From Is Not A Number")
            ' The box is emptied after the message, so no further checks run on the rejected text.
            QuestionFromComboBox.Text = ""
        Else
            QNToSetDefault()
        End If
    End Sub

    ''' <summary>
    ''' Clicking the last-question box re-proposes a value from the current first question.
    ''' </summary>
    Private Sub cboQNTO_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles QuestionToComboBox.MouseClick
        QNToSetDefault()
    End Sub

    ''' <summary>
    ''' Proposes a last question five past the first whenever the current last question is smaller.
    ''' This happens only while the grid has fewer rows than mintMaxQues, so never in a layout with
    ''' mintMaxQues 0.
    ''' </summary>
    Private Sub QNToSetDefault()
        Try
            ' IsFirstRun is raised on every call, including a call that changes nothing.
            IsFirstRun = True
            If QuestionFromComboBox.Text.Trim() <> "" Then
                If IsNumericText(QuestionFromComboBox.Text.Trim()) Then
                    ' Once the grid holds as many rows as there are sections, no value is
                    ' proposed.
                    If (SectionDataGridView.RowCount < mintMaxQues) Then

                        ' Example: first question 11 with a blank last question, which Val reads
                        ' as 0, gives 16.
                        If (Val(QuestionToComboBox.Text.Trim()) < Val(QuestionFromComboBox.Text.Trim())) Then
                            QuestionToComboBox.Text = Val(QuestionFromComboBox.Text.Trim()) + 5
                        ElseIf Val(QuestionToComboBox.Text.Trim()) = Val(QuestionFromComboBox.Text.Trim()) Then
                            ' An equal pair only gets a message. The text is left as it is for the
                            ' user to change.
                            MessageBox.Show("Please Select Question Greater Than " & QuestionFromComboBox.Text.Trim())
                            LogMessage("MB:-Please Select Question Greater Than " & QuestionFromComboBox.Text.Trim())
                        End If

                    End If
                Else
                    ' A first question that IsNumericText rejects gets an error message and no
                    ' proposal.
                    MessageBox.Show("Invalid Question No. !!!", "Error")
                    LogMessage("MB:-QNToSetDefault : Invalid Question No. !!!")
                End If

            End If
        Catch ex As Exception
            LogMessage("FAKSW: QNToSetDefault:", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Chooses the default grid by section count: 6 for Paper 2 and 10 for P4. Any other count does
    ''' nothing; the button is hidden then anyway.
    ''' </summary>
    Private Sub btnDefault_Click(sender As Object, e As EventArgs) Handles DefaultButton.Click
        LogMessage("FAKSW: btnDefault")

        ' mintMaxQues was set in Load from the paper text, so it selects the matching defaults.
        If mintMaxQues = 6 Then
            ' set paper 2 default
            SetDefault()
        ElseIf mintMaxQues = 10 Then
            ' set p4 paper 2 default.
            SetDefaultP4()
        End If
    End Sub
    ''' <summary>
    ''' Replaces the grid with the six Paper 2 ranges, which cover questions 1 to 35. Weightages are
    ''' 1 for 1-5, 6-10 and 28-32, and 2 for 11-20, 21-27 and 33-35.
    ''' </summary>
    Private Sub SetDefault()
        'set default
        IsFirstRun = True
        ' Setting Default counts as an edit, so OK will save it through SaveScheme.
        Dim i As Integer = 0

        ' The grid is cleared first, so the row added on each pass has index i, matching the
        ' Item(col, i) writes.
        SectionDataGridView.Rows.Clear()

        While i < mintMaxQues
            SectionDataGridView.Rows.Add()
            ' Pass i writes section i + 1 into column 0, which is what FindSectionRow later
            ' matches when saving.
            Select Case i + 1
                Case 1
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "1"
                    SectionDataGridView.Item(2, i).Value = "5"
                    SectionDataGridView.Item(3, i).Value = "1"
                Case 2
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "6"
                    SectionDataGridView.Item(2, i).Value = "10"
                    SectionDataGridView.Item(3, i).Value = "1"
                Case 3
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "11"
                    SectionDataGridView.Item(2, i).Value = "20"
                    SectionDataGridView.Item(3, i).Value = "2"
                Case 4
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "21"
                    SectionDataGridView.Item(2, i).Value = "27"
                    SectionDataGridView.Item(3, i).Value = "2"
                Case 5
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "28"
                    SectionDataGridView.Item(2, i).Value = "32"
                    SectionDataGridView.Item(3, i).Value = "1"
                Case 6
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "33"
                    SectionDataGridView.Item(2, i).Value = "35"
                    SectionDataGridView.Item(3, i).Value = "2"
                Case Else
                    Exit Sub
            End Select

            i = i + 1
        End While

    End Sub

    ''' <summary>
    ''' Replaces the grid with the ten P4 ranges, which cover questions 1 to 33. Every range gets
    ''' weightage 1.
    ''' </summary>
    Private Sub SetDefaultP4()
        'set default
        IsFirstRun = True
        Dim i As Integer = 0

        ' Clearing first keeps row index i equal to the pass number.
        SectionDataGridView.Rows.Clear()

        ' Ranges run 1-4, 5-8, 9-12, 13-16, 17-20, 21-23, 24-25, 26-29, 30-31 and 32-33.
        While i < mintMaxQues
            SectionDataGridView.Rows.Add()
            Select Case i + 1
                Case 1
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "1"
                    SectionDataGridView.Item(2, i).Value = "4"

                Case 2
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "5"
                    SectionDataGridView.Item(2, i).Value = "8"

                Case 3
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "9"
                    SectionDataGridView.Item(2, i).Value = "12"

                Case 4
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "13"
                    SectionDataGridView.Item(2, i).Value = "16"

                Case 5
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "17"
                    SectionDataGridView.Item(2, i).Value = "20"

                Case 6
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "21"
                    SectionDataGridView.Item(2, i).Value = "23"

                Case 7
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "24"
                    SectionDataGridView.Item(2, i).Value = "25"

                Case 8
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "26"
                    SectionDataGridView.Item(2, i).Value = "29"

                Case 9
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "30"
                    SectionDataGridView.Item(2, i).Value = "31"

                Case 10
                    SectionDataGridView.Item(0, i).Value = (i + 1).ToString()
                    SectionDataGridView.Item(1, i).Value = "32"
                    SectionDataGridView.Item(2, i).Value = "33"

                Case Else
                    Exit Sub
            End Select
            ' The weightage is written after the Select, so every section gets "1".
            SectionDataGridView.Item(3, i).Value = "1"
            i = i + 1
        End While
    End Sub
    ''' <summary>
    ''' Arrow-key moves through the grid load the selected row into the inputs, the same way a mouse
    ''' click does.
    ''' </summary>
    Private Sub dgvSection_KeyUp(sender As Object, e As KeyEventArgs) Handles SectionDataGridView.KeyUp
        Try
            If SectionDataGridView.SelectedRows.Count > 0 Then
                ' A blank cell throws on ToString, and the catch logs it, as in the mouse handler.
                SectionNoComboBox.Text = SectionDataGridView.SelectedRows(0).Cells(0).Value.ToString().Trim()
                QuestionFromComboBox.Text = SectionDataGridView.SelectedRows(0).Cells(1).Value.ToString().Trim()
                QuestionToComboBox.Text = SectionDataGridView.SelectedRows(0).Cells(2).Value.ToString().Trim()
                WeightageTextBox.Text = SectionDataGridView.SelectedRows(0).Cells(3).Value.ToString().Trim()
            End If
        Catch ex As Exception
            LogMessage("FAKSW: dgvSection", ex, True)

        End Try
    End Sub

End Class
