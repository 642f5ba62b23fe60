' Lets the user edit a per-question answer grid and save it to the ANSWERKEY and TSESSION tables
' when the form closes. Grid rows are loaded from the Questions arrays: column 2 holds the
' question number, column 3 the answer, and columns 4–7 four weight values. The Set buttons apply
' a textbox value to the rows from SecondComboBox through FirstComboBox and set IsFirstRun, and
' the close handler writes data only while IsFirstRun is True. Saving branches on ClassInfo.Flag:
' 0 writes one key per checked section class, 2 writes by ClassInfo.SSID with type 'V', and any
' other value writes under the number in ThirdLabel.
Partial Public Class AnswerKeyForm
    Inherits Form

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Dim vSSID As Integer
        Dim c As Integer
        Dim vSEC_ID, vSECNAME As String, vSecClass As String
        Dim mSUBJ As Short, mTEST As Short, p As Short

        vSecClass = ""
        vSSID = 0
        ' Both combos show text like "005 - Name", so the first three characters give the code,
        ' e.g. Val("005") = 5.
        mSUBJ = Val(Strings.Left(SubjectComboBox.Text, 3))
        mTEST = Val(Strings.Left(TestComboBox.Text, 3))
        Try
            vSEC_ID = ""
            vSECNAME = ""
            WriteDebugLog("+ frmAnsKey: btnClose_click: ~")
            'insert new anskey
            If SectionScoreCheck.Checked Then 'Checked Multi Section 
                For p = 0 To ScanListView.Items.Count - 1
                    If ScanListView.Items(p).Text.Trim <> "" Then
                        vSEC_ID = vSEC_ID & ScanListView.Items.Item(p).Text & "|"
                        If ScanListView.Items(p).SubItems(1).Text.Trim <> "" Then
                            vSECNAME = vSECNAME & ScanListView.Items.Item(p).SubItems(1).Text & "|"
                        End If
                    End If
                Next
            End If
            ' Flag 0 writes one key per checked section class, Flag 2 uses ClassInfo.SSID with
            ' type 'V', and every other flag saves under the number in ThirdLabel. Every branch
            ' writes only when IsFirstRun is True.
            If ClassInfo.Flag = 0 Then
                If IsFirstRun = True Then
                    If AnswerListView.Items.Count > 0 Then
                        Call ClearTSecData() 'Clear Temp TSecData  
                        For p = 0 To SectionCheckedList.Items.Count - 1
                            If SectionCheckedList.GetItemChecked(p) Then
                                ' Mid from position 7 drops the first six characters of the list
                                ' entry, e.g. "ABCDEF 4B" gives "4B". The remainder is used as the
                                ' class for the SSID lookup and the SQL filters.
                                vSecClass = Mid(SectionCheckedList.Items(p), 7).Trim
                                vSSID = ScanControl.GetSSID(mSUBJ, mTEST, vSecClass)
                                ' An SSID already exists for this subject, test and class, so its
                                ' answer-key rows are replaced. Otherwise a new SSID is allocated
                                ' below.
                                If vSSID > 0 Then
                                    c = 0
                                    ' Single quotes in text values are doubled so they stay inside
                                    ' their SQL string literal. c receives the affected-row count
                                    ' from Execute.
                                    MainDb.Execute("DELETE FROM ANSWERKEY WHERE SSID = " & vSSID & " AND Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & Replace(ClassInfo.LevelCode, "'", "''") & "' AND StudClass = '" & Replace(vSecClass, "'", "''") & "' AND ClassType = 'C'", c)
                                    ' The crop images are removed only when rows were actually
                                    ' deleted and Questions.Subject is blank.
                                    If Questions.Subject IsNot Nothing And c > 0 Then
                                        If Questions.Subject.Trim = "" Then
                                            'delete crop image file for the Answer Key and Answer Sheet
                                            Dim vImageProcessClass As New OmrFormProcessor
                                            Call vImageProcessClass.DeleteAnsKeyImage(vSSID, "C", ClassInfo.LevelCode, vSecClass)
                                        End If
                                    End If
                                    Call WriteAnsKey(AnswerListView, vSSID, vSecClass, False)
                                Else
                                    ' A new SSID is one past the highest used for the class, e.g.
                                    ' a maximum of 7 gives 8. It is written with the key and
                                    ' registered through SaveSSEntry.
                                    vSSID = CInt(MaxUsedSSID(vSecClass) + 1)
                                    Call WriteAnsKey(AnswerListView, vSSID, vSecClass, False)
                                    Call SaveSSEntry(ClassInfo.SubjectCode, vSSID, ClassInfo.LevelCode, vSecClass, mSUBJ, mTEST)
                                End If
                                ' Records the joined section IDs and names on the session row
                                ' matched by year, SSID, level, class, subject and test.
                                MainDb.Execute("UPDATE TSESSION Set SECID = '" & Replace(vSEC_ID, "'", "''") & "', SECName = '" & Replace(vSECNAME, "'", "''") & "' WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'C' AND SSID = " & vSSID & " AND StudLevel = '" & Replace(ClassInfo.LevelCode, "'", "''") & "' AND StudClass = '" & Replace(vSecClass, "'", "''") & "' AND Subject = '" & mSUBJ & "' AND Test = '" & mTEST & "'")
                            End If
                        Next
                    Else
                        ' An empty grid writes nothing and clears IsFirstRun, so the log line
                        ' below reports "N".
                        IsFirstRun = False
                    End If
                End If
            ElseIf ClassInfo.Flag = 2 Then
                If IsFirstRun = True Then
                    If AnswerListView.Items.Count > 0 Then
                        ' For surveys the SSID comes from ClassInfo.SSID. vSecClass is still ""
                        ' here, so image deletion gets an empty class. The DELETE filters only on
                        ' SSID, year and type 'V'.
                        vSSID = Val(ClassInfo.SSID)
                        ' A zero or non-numeric ClassInfo.SSID gives 0 here, and nothing is
                        ' deleted or saved.
                        If vSSID > 0 Then
                            If Questions.Subject IsNot Nothing Then
                                If Questions.Subject.Trim = "" Then
                                    'delete crop image file for the Answer Key and Answer Sheet
                                    Dim vImageProcessClass As New OmrFormProcessor
                                    Call vImageProcessClass.DeleteAnsKeyImage(vSSID, "V", ClassInfo.LevelCode, vSecClass)
                                End If
                            End If
                            MainDb.Execute("DELETE FROM ANSWERKEY WHERE SSID = " & vSSID & " AND Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'V'")
                            Call answerKeyWriter.SaveAnsKey(AnswerListView, vSSID, False)
                            MainDb.Execute("UPDATE TSESSION Set SECID = '" & Replace(vSEC_ID, "'", "''") & "', SECName = '" & Replace(vSECNAME, "'", "''") & "' WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'V' AND SSID = " & vSSID)
                        End If
                    Else
                        IsFirstRun = False
                    End If
                End If
            Else
                If IsFirstRun = True Then
                    If AnswerListView.Items.Count > 0 Then
                        ' The SSID is read from the first three characters of ThirdLabel, e.g.
                        ' "012..." gives 12.
                        Call answerKeyWriter.SaveAnsKey(AnswerListView, Val(Strings.Left(ThirdLabel.Text, 3)), False)
                        ' Only class type "C" also gets an SS entry and a TSESSION update. Other
                        ' types save only the key rows.
                        If ClassInfo.ClassType = "C" Then
                            Call SaveSSEntry(ClassInfo.SubjectCode, Val(Strings.Left(ThirdLabel.Text, 3)), ClassInfo.LevelCode, ClassInfo.StdSuffix, Val(Strings.Left(SubjectComboBox.Text, 3)), Val(Strings.Left(TestComboBox.Text, 3)))
                            MainDb.Execute("UPDATE TSESSION Set SECID = '" & Replace(vSEC_ID, "'", "''") & "', SECName = '" & Replace(vSECNAME, "'", "''") & "' WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'C' AND SSID = " & Val(Strings.Left(ThirdLabel.Text, 3)) & " AND StudLevel = '" & Replace(ClassInfo.LevelCode, "'", "''") & "' AND StudClass = '" & Replace(ClassInfo.StdSuffix, "'", "''") & "' AND Subject = '" & mSUBJ & "' AND Test = '" & mTEST & "'")
                        End If
                    Else
                        IsFirstRun = False
                    End If
                End If
            End If
            LogMessage(If(ClassInfo.LevelCode = "V", "VC", "SC") & " Ax:. Did TimeStamp Change? " & If(IsFirstRun = True, "Y", "N"))
            ' Exit Sub is reached only after a normal close. An exception skips Me.Close, so the
            ' form stays open after the error is logged.
            Me.Close()
            Exit Sub
        Catch ex As Exception
            LogMessage("-@- frmAnsKey: btnClose_Click: EXERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    Private Sub btnSETANS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAnswerButton.Click
        Dim vBLANKSA_EXIST As Boolean, vI As Short, l As Short
        Dim vPALLETEID As Integer
        Dim vMAXSCORE As Single

        Dim cAnsKey As New ExamDatabase4

        ' Logs the focused row's question number, taken from column 2, before any edit.
        If AnswerListView.FocusedItem IsNot Nothing Then LogMessage("btnSETA~ kn:" & AnswerListView.Items.Item(AnswerListView.FocusedItem.Index).SubItems(2).Text)
        With AnswerListView.Items
            If .Count > 0 Then
                ' An answer rejected by ValidAnswer leaves every row unchanged. The grid is still
                ' refocused and the maximum score is still recomputed below.
                If cAnsKey.ValidAnswer(NameTextBox.Text) Then
                    ' The combos hold 1-based question numbers, and rows are zero-based, e.g. a
                    ' range of 3 to 5 edits rows 2, 3 and 4. If the start is greater than the end,
                    ' no row is edited.
                    For l = CShort(Val(SecondComboBox.Text)) To CShort(Val(FirstComboBox.Text))
                        With .Item(l - 1)
                            Dim lsi As ListViewItem.ListViewSubItemCollection = .SubItems

                            LogMessage("Mod kn : " & l & " PA: " & lsi(3).Text & " CA: " & NameTextBox.Text)
                            lsi(3).Text = UCase(Trim(NameTextBox.Text))  'Only single Answer per kn
                            If lsi(3).Text.Trim <> "" Then
                                ' A non-blank answer resets that row's weights to 1.00 for column
                                ' 4 and 0.00 for columns 5–7, overwriting any earlier weights.
                                lsi(4).Text = "1.00"
                                lsi(5).Text = "0.00"
                                lsi(6).Text = "0.00"
                                lsi(7).Text = "0.00"
                            Else
                                ' A blank answer zeroes all four weight columns and shows a
                                ' warning once for each blank row in the range.
                                For vI = 4 To 7
                                    If lsi(3).Text.Trim = "" Then
                                        lsi(vI).Text = "0.00"
                                    End If
                                Next
                                MessageBox.Show("If you set the blank answer, the answer key weightage will not affect for that question.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                LogMessage("MB:-If you set the blank A, the A weightage will not affect for that kn.")
                            End If
                        End With
                    Next
                    ' Marks the grid as changed so that the close handler saves it.
                    IsFirstRun = True
                End If
                ' Focuses the last row of the edited range and copies its values back into the
                ' input boxes.
                vPALLETEID = CInt(Val(FirstComboBox.Text) - 1)
                .Item(vPALLETEID).Selected = True
                .Item(vPALLETEID).Focused = True

                With AnswerListView.FocusedItem.SubItems
                    NameTextBox.Text = .Item(3).Text
                    AnswerTextBox.Text = .Item(4).Text
                    WrongTextBox.Text = .Item(5).Text
                    MTextBox.Text = .Item(6).Text
                    BTextBox.Text = .Item(7).Text
                End With
            End If

            'check if missing answer , then disabled the flag for answer key multiple correct answer is allowed
            For vI = 0 To .Count - 1
                ' The maximum score is the sum of column 4 over rows with an answer, e.g. three
                ' answered rows at 1.00 give 3. Any row with a blank answer sets OptionCheck.
                If .Item(vI).SubItems(3).Text.Trim <> "" Then
                    vMAXSCORE = CSng(vMAXSCORE + Val(.Item(vI).SubItems(4).Text.Trim))
                Else
                    vBLANKSA_EXIST = True
                End If
            Next
            CheckLabel.Text = "Maximum Score : " & vMAXSCORE
            OptionCheck.Checked = vBLANKSA_EXIST
        End With
    End Sub

    Private Sub btnSETC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetCorrectButton.Click
        Dim vI As Short, vMAXSCORE As Single

        LogMessage("btnSETC~")
        ' Applies the correct-answer weight to column 4 across the range, then recomputes the
        ' maximum score the same way btnSETANS does. OptionCheck is not changed here.
        SetValue(AnswerTextBox, 4)
        For vI = 0 To AnswerListView.Items.Count - 1
            If AnswerListView.Items.Item(vI).SubItems(3).Text.Trim <> "" Then
                vMAXSCORE = CSng(vMAXSCORE + Val(AnswerListView.Items.Item(vI).SubItems(4).Text))
            End If
        Next
        CheckLabel.Text = "Maximum Score : " & vMAXSCORE
    End Sub

    Private Sub btnSETW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetWButton.Click
        LogMessage("btnSETW~")
        ' Column 5 takes the wrong-answer weight. Columns 7 and 6 are updated too when their
        ' checkboxes make them mirror that weight.
        SetValue(WrongTextBox, 5)
        If BlankCheck.Checked Then
            SetValue(BTextBox, 7)
        End If
        If MultipleChoiceCheck.Checked Then
            SetValue(MTextBox, 6)
        End If
    End Sub

    Private Sub btnSETM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetMButton.Click
        LogMessage("btnSETM~")
        ' Writes the MTextBox value into column 6 of every row in the selected range.
        SetValue(MTextBox, 6)
    End Sub

    Private Sub btnSETB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetBButton.Click
        LogMessage("btnSETB~")
        ' Writes the BTextBox value into column 7 of every row in the selected range.
        SetValue(BTextBox, 7)
    End Sub

    Private Sub btnCHECKEDALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAllButton.Click
        Dim vI As Short
        ' Checks every section class, so the close handler writes a key for each one under Flag 0.
        For vI = 0 To SectionCheckedList.Items.Count - 1
            SectionCheckedList.SetItemChecked(vI, True)
        Next vI
    End Sub

    Private Sub btnUNCHECKEDALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UncheckAllButton.Click
        Dim vI As Short
        ' Clears every section class, so a Flag 0 close writes no per-class key.
        For vI = 0 To SectionCheckedList.Items.Count - 1
            SectionCheckedList.SetItemChecked(vI, False)
        Next vI
    End Sub

    Private Sub chkBLANK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlankCheck.Click
        ' While checked, the B weight follows the wrong-answer weight and cannot be edited.
        ' txtWRONG_TextChanged keeps the two in step.
        If BlankCheck.Checked Then
            BTextBox.Enabled = False
            BTextBox.Text = WrongTextBox.Text
            SetBButton.Enabled = False
            BLabel.Enabled = False
        Else
            BTextBox.Enabled = True
            SetBButton.Enabled = True
            BLabel.Enabled = True
            ' On unchecking, the box shows the focused row's stored column 7 value again instead
            ' of the mirrored one.
            If AnswerListView.Items.Count > 0 Then BTextBox.Text = AnswerListView.FocusedItem.SubItems(7).Text
        End If
    End Sub

    Private Sub chkMULTIPLE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultipleChoiceCheck.Click
        ' While checked, the M weight follows the wrong-answer weight and its own Set button is
        ' disabled.
        If MultipleChoiceCheck.Checked Then
            MTextBox.Enabled = False
            MTextBox.Text = WrongTextBox.Text
            SetMButton.Enabled = False
            MLabel.Enabled = False
        Else
            MTextBox.Enabled = True
            SetMButton.Enabled = True
            MLabel.Enabled = True
            ' On unchecking, the box shows the focused row's stored column 6 value again.
            If AnswerListView.Items.Count > 0 Then MTextBox.Text = AnswerListView.FocusedItem.SubItems(6).Text
        End If
    End Sub

    Private Sub txtWRONG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WrongTextBox.TextChanged
        ' Keeps the mirrored M and B boxes equal to the wrong-answer box on each edit.
        If MultipleChoiceCheck.Checked Then
            MTextBox.Text = WrongTextBox.Text
        End If
        If BlankCheck.Checked Then
            BTextBox.Text = WrongTextBox.Text
        End If
    End Sub

    Private Sub lvwANSKEY_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AnswerListView.MouseClick
        ' The mouse and key handlers all reload the input boxes from the focused row, so the range
        ' narrows to that single question.
        RefreshInputBox()
    End Sub

    Private Sub lvwANSKEY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnswerListView.KeyDown
        RefreshInputBox()
    End Sub

    Private Sub lvwANSKEY_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnswerListView.KeyUp
        RefreshInputBox()
    End Sub

    ''' <summary>
    ''' Returns True when RunQuery reports a match for a class-type 'C' session. Subject and test
    ''' are compared as quoted text values.
    ''' </summary>
    Private Function SSessionExist(ByVal pYear As Short, ByVal pStudLevel As String, ByVal pStudClass As String, ByVal pSubject As Short, ByVal pTest As Short) As Boolean
        Dim rstTSESSION As New ADODB.Recordset
        Dim vFound As Boolean = False

        ' Doubled quotes keep the level and class text inside their SQL literals.
        If RunQuery(rstTSESSION, "SELECT Yr,StudLevel,StudClass,Subject,Test,ClassType FROM TSESSION WHERE Yr = " & pYear & " AND StudLevel = '" & Replace(pStudLevel, "'", "''") & "' AND StudClass = '" & Replace(pStudClass, "'", "''") & "' AND Subject = '" & pSubject & "' AND Test = '" & pTest & "' AND ClassType = 'C'") Then
            vFound = True
        End If

        rstTSESSION.Close()
        rstTSESSION = Nothing

        Return vFound

    End Function

    Private Sub LoadLVAnsKey()
        With ClassInfo
            ' Flags 0 and 8 let the user choose subject and test. Flags 7 and 3 fill both combos
            ' from KeyOne and KeyTwo in the same "000 - name" form that LoadCBList uses.
            If .Flag = 0 Or .Flag = 8 Then 'claases anskey used
                SubjectComboBox.Enabled = True
                SubjectComboBox.BackColor = Color.White
                TestComboBox.Enabled = True
                TestComboBox.BackColor = Color.White
            ElseIf .Flag = 7 Or .Flag = 3 Then 'fixed matching anskey used 
                SubjectComboBox.Text = Format(Val(.KeyOne), "000") & " - " & ScanControl.CodeName(1, .KeyOne) 'Get Client Sub 
                TestComboBox.Text = Format(Val(.KeyTwo), "000") & " - " & ScanControl.CodeName(2, ClassInfo.KeyTwo)
            End If
        End With

        ' Called before the grid is filled, which reads Questions.Pages and the Questions arrays.
        ScanControl.dBAssignAnsKey()

        'for refresh purpose
        If Questions.Pages > 0 Then
            ' LoadlvwAnswerKey selects row 0, so it is called only when Pages is above zero.
            Call LoadlvwAnswerKey()
            ' Starts with the range 1 to 1, matching the row 0 selected by LoadlvwAnswerKey.
            SecondComboBox.Text = CStr(1)
            FirstComboBox.Text = CStr(1)
            With AnswerListView.FocusedItem
                NameTextBox.Text = .SubItems(3).Text
                AnswerTextBox.Text = .SubItems(4).Text
                WrongTextBox.Text = .SubItems(5).Text
                MTextBox.Text = .SubItems(6).Text
                BTextBox.Text = .SubItems(7).Text
            End With

            ' The stored Questions.Average and IsActive values are shown here as they stand,
            ' without recomputing them from the rows.
            CheckLabel.Text = "Maximum Score : " & Questions.Average
            OptionCheck.Checked = Questions.IsActive
            If AnswerListView.Items.Count > 0 Then
                SectionGroup.Visible = True
                ' The form grows to fit the section panel: its bottom plus its height plus 20
                ' pixels.
                Me.Height = SectionGroup.Bottom + SectionGroup.Height + 20
                Dim vTotSec As Integer = 0
                ' The section count is looked up from the parsed SSID, year, level, class, subject
                ' and test codes. A count above zero shows grid columns 0 and 1 and loads the
                ' section lists.
                vTotSec = ScanControl.GetTotSection(Val(Strings.Left(ThirdLabel.Text, 3)), Val(ClassInfo.SubjectCode), ClassInfo.LevelCode, ClassInfo.StdSuffix, Val(Mid(SubjectComboBox.Text, 1, 3)), Val(Mid(TestComboBox.Text, 1, 3)), ClassInfo.ClassType)
                ScoreLabel.Text = "Total Section : " & vTotSec
                If vTotSec > 0 Then
                    AnswerListView.Columns(0).Width = baseLeft
                    AnswerListView.Columns(1).Width = baseTop
                    SectionScoreCheck.Checked = True
                    Call LoadSectionNoAndName()
                    If ScanListView.Items.Count > 0 Then
                        Call LoadAssignedSections()
                    End If
                Else
                    SectionScoreCheck.Checked = False
                    AnswerListView.Columns(0).Width = 0
                    AnswerListView.Columns(1).Width = 0
                End If
            Else
                SectionGroup.Visible = False
                ' Without rows the section panel is hidden, the form returns to a fixed height of
                ' 646, and the section columns are collapsed to zero width.
                Me.Height = 646
                AnswerListView.Columns(0).Width = 0
                AnswerListView.Columns(1).Width = 0
            End If
        End If
    End Sub

    Private Sub LoadlvwAnswerKey()
        Dim vI As Short
        Dim objListView As ListView.ListViewItemCollection
        Try
            objListView = AnswerListView.Items
            'Clear ListView
            objListView.Clear()
            SecondComboBox.Items.Clear()
            FirstComboBox.Items.Clear()
            ' The Questions arrays are 1-based, so question vI becomes row vI-1, and both combos
            ' hold the numbers 1 to Pages.
            For vI = 1 To Questions.Pages

                objListView.Add(Questions.Keys(vI))
                With objListView.Item(vI - 1).SubItems
                    .Add(Questions.Notes(vI))
                    .Add(Questions.Ids(vI))
                    .Add(Questions.LabelList(vI))
                    'Show AnsKey Weightage
                    .Add(Format(Questions.ScoreA(vI), "0.00"))
                    .Add(Format(Questions.ScoreB(vI), "0.00"))
                    .Add(Format(Questions.ScoreC(vI), "0.00"))
                    .Add(Format(Questions.ScoreD(vI), "0.00"))
                    SecondComboBox.Items.Add(vI)
                    FirstComboBox.Items.Add(vI)
                End With
            Next
            ' Selecting and focusing row 0 gives FocusedItem a value for the callers that read it
            ' right after loading.
            objListView.Item(0).Selected = True
            objListView.Item(0).Focused = True
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Private Sub LoadCBList()
        Dim rstCODE As New ADODB.Recordset
        Dim vI As Short
        Dim vObjCB As Object() = {SubjectComboBox, TestComboBox}

        Try
            ' CodeType 1 fills SubjectComboBox and CodeType 2 fills TestComboBox, through the
            ' index CodeType - 1. Entries come in description order as "005 - Description".
            If RunQuery(rstCODE, "SELECT * FROM CODES ORDER BY Description") Then
                For vI = 0 To 1
                    vObjCB(vI).items.Clear()
                Next
                Do While rstCODE.EOF = False
                    vObjCB(rstCODE.Fields("CodeType").Value - 1).items.Add(Format(rstCODE.Fields("CodeNo").Value, "000") & " - " & rstCODE.Fields("Description").Value)
                    rstCODE.MoveNext()
                Loop
            End If
            rstCODE.Close()
            rstCODE = Nothing
        Catch ex As Exception
            ' The recordset is closed on failure only if it is still open.
            If rstCODE IsNot Nothing AndAlso rstCODE.State = ADODB.ObjectStateEnum.adStateOpen Then rstCODE.Close()
            LogMessage("-@- frmAnskey:LoadCBList:EXERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    Private Sub RefreshInputBox()
        Try
            With AnswerListView
                If .Items.Count > 0 Then
                    With .FocusedItem
                        ' Both range combos take the focused row's question number, so the next
                        ' Set button acts on that single row.
                        SecondComboBox.Text = .SubItems(2).Text
                        FirstComboBox.Text = .SubItems(2).Text
                        NameTextBox.Text = .SubItems(3).Text
                        AnswerTextBox.Text = .SubItems(4).Text
                        WrongTextBox.Text = .SubItems(5).Text
                        MTextBox.Text = .SubItems(6).Text
                        BTextBox.Text = .SubItems(7).Text

                        ' Mirrored boxes show the wrong-answer weight rather than the stored
                        ' column value.
                        If BlankCheck.Checked Then
                            BTextBox.Text = WrongTextBox.Text
                        Else
                            BTextBox.Text = .SubItems(7).Text
                        End If

                        If MultipleChoiceCheck.Checked Then
                            MTextBox.Text = WrongTextBox.Text
                        Else
                            MTextBox.Text = .SubItems(6).Text
                        End If
                    End With
                End If
            End With
        Catch ex As Exception
            LogMessage("-@- frmAnskey: RefreshInputBox():EXERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    Private Sub SetValue(ByVal pTEXTBOX As TextBox, ByVal pITEMNO As Short)
        Dim vK As Short, vAnsCol As Short

        Try
            With AnswerListView.Items
                If .Count > 0 Then
                    ' Walks the same 1-based range as btnSETANS, e.g. 2 to 4 touches rows 1 to 3.
                    vAnsCol = CShort(Val(SecondComboBox.Text))
                    For vK = vAnsCol To CShort(Val(FirstComboBox.Text))
                        ' A non-blank cell is overwritten with the textbox value formatted to two
                        ' decimals, e.g. "2" becomes "2.00", and the textbox is normalised the
                        ' same way.
                        If .Item(vK - 1).SubItems(pITEMNO).Text.Trim <> "" Then
                            .Item(vK - 1).SubItems(pITEMNO).Text = Format(Val(pTEXTBOX.Text), "0.00")
                            pTEXTBOX.Text = Format(Val(pTEXTBOX.Text), "0.00")
                        Else
                            Dim i As Short
                            ' A blank target cell instead sets columns 2 through 4 of that row to
                            ' "0".
                            For i = 2 To 4
                                LogMessage("frmAnsKey: SetValue: Kn:: " & vK & " PA: " & .Item(vK - 1).SubItems(pITEMNO).Text & " CA: " & pTEXTBOX.Text)
                                .Item(vK - 1).SubItems(i).Text = "0"
                            Next i
                        End If
                    Next vK
                    ' Sets IsFirstRun whenever the grid has rows, even if no cell changed, so the
                    ' next close saves.
                    IsFirstRun = True
                End If
            End With
        Catch ex As Exception
            LogMessage("-@- frmAnskey: SetValue():EXERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    Private Sub SetButton(ByVal pOnOff As Boolean)
        ' Enables or disables the scan, save and close buttons and the section checkbox together.
        ScanButton.Enabled = pOnOff
        SaveButton.Enabled = pOnOff
        CloseButton.Enabled = pOnOff
        SectionScoreCheck.Enabled = pOnOff
    End Sub

End Class
