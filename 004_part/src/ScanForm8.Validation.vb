' Checks scanned answer-sheet rows in ScanGrid and reports problems as newline-separated error
' text, where an empty result means the row passed. Column 0 holds the row status (AMENDED,
' BYPASSED or ERROR), column 1 the class, column 2 the band, column 3 the student number, and
' columns from 5 up the answers. Selecting a row temporarily points ClassInfo and Settings at that
' row, loads its page, then runs the full validation and shows the result in PageTextBox. The edit
' and bypass handlers change the status in column 0. ValidateListItemClicked reads the shared
' currentRow field, so callers set currentRow before calling it.
Partial Public Class ScanForm8
    Inherits Form

    ''' <summary>
    ''' Builds the error text for one student number. Only the first shading problem found is
    ''' reported, because the three checks form one ElseIf chain. On an exception the error is
    ''' logged and the function returns Nothing, which VB string comparison treats the same as "".
    ''' </summary>
    Private Function ValidateStudentNo(ByVal strStudentNo As String, ByVal strClassname As String, ByVal strclasstype As String) As String
        Try
            Dim strERR As String = ""
            Dim iFirstDup As Int32 = 0
            Cursor.Current = Cursors.WaitCursor
            LogMessage("+ 1.frmSSCcanPro: ValidateStudentNo:~  Stud No: " & strStudentNo & " udtRECORD(suspect) Class:  " & ExamDetails.Name & "  correct> " & strClassname)
            ' The shading checks and the duplicate scan below are both skipped while PrintCheck is
            ' ticked.
            If PrintCheck.Checked = False Then
                If IsBlank(strStudentNo) = True Then
                    strERR &= "- Student No. Not Shaded" & vbNewLine
                ElseIf ContainsSpacePlain(strStudentNo) = True Then
                    strERR &= "- Student No. (" & strStudentNo & ") Has Blank In Between Shading" & vbNewLine
                ElseIf ContainsStarChar(strStudentNo) = True Then
                    strERR &= "- Student No. (" & strStudentNo & ") Has Multiple Shading" & vbNewLine
                End If
            End If
            If PrintCheck.Checked = False Then
                LogMessage("+ 2.frmSSCcanPro: ValidateStudentNo:  chkSKIPSTUDNOTYPE.Checked:not")
                For i As Int32 = 0 To ScanGrid.Rows.Count - 1
                    LogMessage("+ 3.frmSSCcanPro: ValidateStudentNo:  chkSKIPSTUDNOTYPE.Checked: forloop :: i : " & CStr(i) & "  " & ScanGrid.Item(1, i).Value & "   " & ScanGrid.Item(3, i).Value & "   =   " & ClassInfo.ClassCode & "  " & strStudentNo)
                    ' Matches on the joined text of class and student number. For example, class
                    ' "4A" in column 1 and "012" in column 3 give "4A012", which is compared with
                    ' ClassInfo.ClassCode & strStudentNo. DGV_Select_Row leaves ClassCode set to
                    ' the last selected row's class.
                    If (ScanGrid.Item(1, i).Value + ScanGrid.Item(3, i).Value) = ClassInfo.ClassCode & strStudentNo Then
                        iFirstDup = iFirstDup + 1
                    End If
                Next
            End If
            ' A single match is not reported, so a duplicate is flagged only when a second grid
            ' row carries the same class and number.
            If iFirstDup > 1 Then
                LogMessage("+ 4.frmSSCcanPro: ValidateStudentNo:   iFirstDup")
                strERR &= "- Student No. (" & strStudentNo & ") Exist In Current Scan Session" & vbNewLine
            End If
            ' ClassType "C" checks the plain student list and "S" the list filtered by class.
            ' Any other code skips the roster check.
            If ClassInfo.ClassType = "C" Then
                ' The "C" roster lookup is passed strclasstype but not the class name. The "S"
                ' lookup below also receives strClassname.
                If ScanControl.StudentNoExistInStudList(strStudentNo, strclasstype) = False Then
                    strERR &= "- Student Number. (" & strStudentNo & ") Does Not Exist In Student List" & vbNewLine
                End If
            End If
            If ClassInfo.ClassType = "S" Then
                LogMessage("+ 5.frmSScanPro:  ValidateStudentNo:" & strStudentNo & "   " & strclasstype & "      " & vbNewLine & "correct one " & strClassname)
                If ScanControl.StudentNoExistInEStudList(strStudentNo, strclasstype, strClassname) = False Then
                    strERR &= "- Student Num. (" & strStudentNo & ") Does Not Exist In Student List" & vbNewLine
                End If
            End If
            LogMessage("+ 6.XXfrmSScanPro:  ValidateStudentNo:XX " & strERR)
            ValidateStudentNo = strERR
        Catch ex As Exception
            LogMessage("-@- frmSScanPro: ValidateStudentNo: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' bPart1Check runs the student-number checks and bPart2Check runs the per-question checks.
    ''' Both can run in one call, and their messages go into the same text. Cell colours and the
    ''' status in column 0 of currentRow are changed as a side effect, so currentRow must be the row
    ''' being checked.
    ''' </summary>
    Public Function ValidateListItemClicked(ByVal strclass As String, ByVal strStudentNo As String, ByVal bPart1Check As Boolean, ByVal bPart2Check As Boolean) As String
        Try
            Dim strERR As String = ""
            Dim bSecond As Boolean = False
            Dim btemF As Boolean = False
            Cursor.Current = Cursors.WaitCursor
            If bPart1Check = True Then
                If PrintCheck.Checked = False Then
                    ' The blank test uses the strStudentNo argument, while the later tests read
                    ' cells of currentRow. Each caller passes currentRow's own column 1 and 3
                    ' values, so both refer to the same row.
                    If IsBlank(strStudentNo) = True Then
                        strERR &= "- Student No. Not Shaded/Shaded No. does not exist in the list" & vbNewLine
                    ElseIf ContainsSpacePlain(currentRow.Cells(3).Value) = True Then
                        strERR &= "- Student No. (" & strStudentNo & ") Has Blank In Between Shading" & vbNewLine
                    ElseIf ContainsStarChar(currentRow.Cells(3).Value) = True Then
                        strERR &= "- Student No. (" & strStudentNo & ") Has Multiple Shading" & vbNewLine
                    ElseIf IsBlank(currentRow.Cells(1).Value) = True Then
                        strERR &= "- Student No. (" & strStudentNo & ") Has Class Not Shaded/Shaded No.does not exist in the list." & vbNewLine
                    ElseIf ContainsStarChar(currentRow.Cells(2).Value) = True Then
                        strERR &= "- Band (" & strStudentNo & ") Has Multiple Shading" & vbNewLine
                    End If
                End If
                Dim Iidx As Integer = 0
                ' The duplicate, database and roster checks run only when no shading error was
                ' found. Otherwise, the student-number cell is just marked pink.
                If strERR = "" Then
                    If PrintCheck.Checked = False Then
                        For i As Int32 = 0 To ScanGrid.Rows.Count - 1
                            LogMessage("2.&frmSScanPro: ValidateListItemClicked: ifCONDITION i:-" & CStr(i) & "DGVScan.Item(1, i):---  " & ScanGrid.Item(1, i).Value & " DGVScan.Item(3, i):--- " & ScanGrid.Item(3, i).Value & "  CLASS:--   " & strclass & "  sTUDENTNO :-- " & strStudentNo & " bsecond:-- " & bSecond & "  " & vbNewLine)
                            ' The first grid row that matches class and number is painted white
                            ' and its index kept. Each later match turns both cells pink. The
                            ' duplicate message is added once only, guarded by btemF, however many
                            ' extra matches follow.
                            If ScanGrid.Item(1, i).Value + ScanGrid.Item(3, i).Value = strclass & strStudentNo And bSecond = False Then
                                ScanGrid.Item(3, i).Style.BackColor = Color.White
                                Iidx = i
                                bSecond = True
                            ElseIf ScanGrid.Item(1, i).Value + ScanGrid.Item(3, i).Value = strclass & strStudentNo And bSecond Then
                                If btemF = False Then
                                    strERR &= "- Student Name : " & ScanControl.StudentName(strStudentNo, ExamDetails.BatchText, strclass) & vbNewLine & "- Student No. (" & strStudentNo & ") Exist In Current Scan Session" & vbNewLine
                                    btemF = True
                                End If
                                ScanGrid.Item(3, i).Style.BackColor = System.Drawing.Color.Pink
                                ScanGrid.Item(3, Iidx).Style.BackColor = Color.Pink
                            End If
                        Next
                        LogMessage("+ 3.&frmSScanPro: ValidateListItemClicked:  strERR " & strERR)
                        LogMessage("+ 4.&frmSScanPro: ValidateListItemClicked:   bef StudentNoExist" & strclass & "  " & strStudentNo)
                        If StudentNoExist(strclass, strStudentNo) = True Then
                            ' The name lookup here uses currentRow's class, while the duplicate
                            ' message above uses the strclass argument.
                            strERR &= "- Student Name : " & ScanControl.StudentName(strStudentNo, ExamDetails.BatchText, currentRow.Cells(1).Value) & vbNewLine
                            strERR &= "- Student No. (" & strStudentNo & ") Exist In Database" & vbNewLine
                            currentRow.Cells(3).Style.BackColor = Color.Pink
                        End If
                    End If
                    ' Unlike the checks above, the roster checks still run when PrintCheck is
                    ' ticked.
                    If ClassInfo.ClassType = "C" Then
                        If ScanControl.StudentNoExistInStudList(strStudentNo, ExamDetails.BatchText) = False Then
                            strERR &= "- Student No. {" & strStudentNo & "} Does Not Exist In Student List." & vbNewLine
                            currentRow.Cells(3).Style.BackColor = Color.Pink
                        End If
                    End If
                    If ClassInfo.ClassType = "S" Then
                        LogMessage("+ 5.frmSScanPro:  ValidateListItemClicked:" & vbNewLine)
                        If ScanControl.StudentNoExistInEStudList(strStudentNo, ExamDetails.BatchText, strclass) = False Then
                            strERR &= "- Student No. [" & strStudentNo & "] Does Not Exist In Student List,." & vbNewLine
                            currentRow.Cells(3).Style.BackColor = Color.Pink
                        End If
                    End If
                Else
                    currentRow.Cells(3).Style.BackColor = Color.Pink
                End If
            End If
            LogMessage("+ 6.frmSScanPro: ValidateListItemClicked: " & CStr(bPart2Check))
            ' Walks pages 1 to Questions.Pages and skips any page whose LabelList entry is empty.
            ' Question iCnt is read from column iCnt + 4, so question 3 is in column 7.
            If bPart2Check = True Then
                Dim icount As Int32 = 1
                For iCnt As Int16 = 1 To Questions.Pages
                    If Questions.LabelList(iCnt) <> "" Then
                        If currentRow.Cells(iCnt + 4).Value <> "" AndAlso ContainsStarChar(currentRow.Cells(iCnt + 4).Value) = True Then
                            ' Adds the "Student No." heading once, and only when no earlier error
                            ' exists, so a message made only of question errors still names the
                            ' student. icount then becomes 2 and stops any repeat.
                            If icount = 1 And strERR.Trim = "" Then
                                strERR &= "Student No. (" & strStudentNo & ") " & vbNewLine
                                icount += 1
                            End If
                            strERR += "- Question " & CStr(iCnt) & " has Multiple Shading.. (" & currentRow.Cells(iCnt + 4).Value & ")" & vbNewLine
                            ' BYPASSED and AMENDED rows keep their status. Any other row becomes
                            ' ERROR. A multiple-shading error also turns the status cell pink, but
                            ' the blank case below leaves its colour unchanged.
                            If currentRow.Cells(0).Value <> "BYPASSED" And currentRow.Cells(0).Value <> "AMENDED" Then
                                currentRow.Cells(0).Value = "ERROR"
                                currentRow.Cells(0).Style.BackColor = Color.Pink
                            End If
                        End If
                        If IsBlank(currentRow.Cells(iCnt + 4).Value) = True Then
                            If icount = 1 And strERR.Trim = "" Then
                                strERR &= "Student No. (" & strStudentNo & ") " & vbNewLine
                                icount += 1
                            End If
                            strERR &= "- Question " & CStr(iCnt) & " Is Not Shaded." & vbNewLine
                            If currentRow.Cells(0).Value <> "BYPASSED" And currentRow.Cells(0).Value <> "AMENDED" Then
                                currentRow.Cells(0).Value = "ERROR"
                            End If
                        End If
                    End If
                Next
            End If
            Cursor.Current = Cursors.Default
            ValidateListItemClicked = strERR
        Catch ex As Exception
            LogMessage("-@- frmSScanPro: ValidateListItemClicked: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Turns the answer cells of currentRow white. DGV_Select_Row calls it for a BYPASSED row.
    ''' </summary>
    Private Sub ClearAllSubitems_withWhite()
        With currentRow
            ' Covers the answer columns only, capped at the real question count. For example,
            ' questionCount 50 and Pages 40 give columns 5 to 44.
            For iCntr As Int16 = 5 To questionCount + 4
                If iCntr <= Questions.Pages + 4 Then
                    .Cells(iCntr).Style.BackColor = Color.White
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Does the same reset on an explicit row, which the bypass handler passes for each selected
    ''' row.
    ''' </summary>
    Private Sub ClearAllSubitems_withWhite(ByVal lvwITEM As DataGridViewRow)
        With lvwITEM
            For iCntr As Int16 = 5 To questionCount + 4
                If iCntr <= Questions.Pages + 4 Then
                    .Cells(iCntr).Style.BackColor = Color.White
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' With more than one selected row, the box is unticked and a warning shown. With exactly one,
    ''' the current row is marked AMENDED. With none, the row status is left alone.
    ''' </summary>
    Private Sub cb_EnableEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditCheck.Click
        Try
            If ScanGrid.Rows.Count > 0 Then
                If ScanGrid.SelectedRows.Count > 1 Then
                    EditCheck.Checked = False
                    MsgBox("Please select Only 1 record.", MsgBoxStyle.Exclamation)
                    LogMessage("MB:-cb_EnableEdit_Click: Please select Only 1 record.")
                ElseIf ScanGrid.SelectedRows.Count = 1 Then
                    EditCheck.Checked = True
                    ' Writes AMENDED to the current row, not to SelectedRows(0).
                    ScanGrid.CurrentRow.Cells(0).Value = "AMENDED"
                    ScanGrid.CurrentRow.Cells(0).Style.BackColor = Color.White
                End If
            End If
        Catch ex As Exception
            LogMessage("-@- frmSSCanPro: cb_EnableEdit_Click: EXERROR")
            LogMessage("", ex, True)
        End Try
    End Sub

    Private Sub SelectAllRec()
        ScanGrid.SelectAll()
    End Sub

    ''' <summary>
    ''' Cached grid fonts, shared by the row-selection code so that a new Font is not built on every
    ''' click.
    ''' </summary>
    Private gridRegularFont As Font
    Private gridBoldFont As Font

    ''' <summary>
    ''' Rebuilds a cached font only when it is missing or fontSize has changed since it was made.
    ''' The bold font is 5 points larger, so fontSize 10 gives 10-point regular and 15-point bold
    ''' Courier New.
    ''' </summary>
    Private Function GridFont(ByVal bold As Boolean) As Font
        If bold Then
            If gridBoldFont Is Nothing OrElse gridBoldFont.Size <> fontSize + 5 Then
                gridBoldFont = New Font("Courier New", fontSize + 5, FontStyle.Bold)
            End If
            Return gridBoldFont
        End If
        If gridRegularFont Is Nothing OrElse gridRegularFont.Size <> fontSize Then
            gridRegularFont = New Font("Courier New", fontSize, FontStyle.Regular)
        End If
        Return gridRegularFont
    End Function

    Private Sub DGVScan_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ScanGrid.KeyDown
        Try
            ' Ctrl+A selects every row and Delete passes the selection to DeleteRecord.
            If e.KeyCode = Keys.A And e.Control = True Then
                SelectAllRec()
            ElseIf e.KeyCode = Keys.Delete Then
                DeleteRecord()
            End If
        Catch ex As Exception
            WriteSupportLog("-@- frmSSCANPRO lvwSCAN_KeyDown, " & ex.Message & ".." & ex.StackTrace.ToString)
            LogMessage("-@- frmSSCANPRO: dgvSCAN_KeyDown ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Bypasses the question errors of every selected row. Only rows whose question checks return
    ''' text are changed, and their answer cells are whitened.
    ''' </summary>
    Private Sub btnByPassBM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BypassButton.Click
        Try
            If ScanGrid.Rows.Count > 0 Then
                If ScanGrid.SelectedRows.Count > 0 Then
                    For Each row As DataGridViewRow In ScanGrid.SelectedRows
                        ' currentRow is switched to each row in turn, because
                        ' ValidateListItemClicked reads currentRow's cells.
                        currentRow = row
                        ' Only the question checks run here (part 1 off, part 2 on). A row that is
                        ' neither AMENDED nor BYPASSED and has a question error is set to ERROR
                        ' inside this call. The branch below then turns it into BYPASSED in the
                        ' same pass.
                        If ValidateListItemClicked(row.Cells(1).Value, row.Cells(3).Value, False, True) <> "" Then
                            ' An AMENDED row keeps its status and only has its colours cleared.
                            If row.Cells(0).Value = "AMENDED" Then
                                row.Cells(0).Value = "AMENDED"
                                row.Cells(0).Style.BackColor = Color.White
                                ClearAllSubitems_withWhite(row)
                            ElseIf row.Cells(0).Value = "ERROR" Then
                                row.Cells(0).Value = "BYPASSED"
                                row.Cells(0).Style.BackColor = Color.White
                                ClearAllSubitems_withWhite(row)
                            End If
                        End If
                    Next
                Else
                    MsgBox("Please select a record.", MsgBoxStyle.Exclamation)
                    LogMessage("MB:-frmSScanPro: btnByPassBM_Click: Please select a record.")
                End If
            End If
        Catch ex As Exception
            LogMessage("MB:-@- frmSScanPro: btnByPassBM_Click: EXERROR")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Loads and validates the first selected row and moves the bold highlight to the current cell.
    ''' An early Exit Sub still runs the Finally block, so the saved values are always put back.
    ''' </summary>
    Private Sub DGV_Select_Row()
        ' ClassInfo.Year and Settings.Workbook are switched to the selected row while the page
        ' loads. They are put back in the Finally block.
        Dim sSaveglClassname As String = ClassInfo.Year
        ' The image folder is saved here and pointed at the temp folder during the load. The
        ' Finally block restores it.
        Dim sSaveglworkbook As String = Settings.ImageFolder
        Try
            If ScanGrid.Rows.Count > 0 Then
                currentRow = ScanGrid.SelectedRows(0)
                StatusText = ScanGrid.CurrentCell.Value
                If currentRow Is Nothing Then
                    Exit Sub
                End If
                Dim selcolumnnumber As Int32
                If ScanGrid.SelectedRows IsNot Nothing Then
                    Settings.ImageFolder = EnsureTrailingSlash(Settings.TempFolder)
                    ' The column that supplies ExtraKeys(0) comes from
                    ' ScanControl.setColIdxOffSet, based on RetryCount - 2.
                    selcolumnnumber = ScanControl.setColIdxOffSet(RetryCount - 2)
                    ClassInfo.Year = CStr(ScanGrid.SelectedRows(0).Cells(3).Value)
                    ClassInfo.ExtraKeys(0) = CStr(ScanGrid.SelectedRows(0).Cells(selcolumnnumber).Value.Trim)
                    ClassInfo.ExtraKeys(1) = ""
                    ' ClassCode is set from the selected row but is not restored in Finally. It
                    ' therefore stays at this row's class for later calls to ValidateStudentNo.
                    ClassInfo.ClassCode = CStr(ScanGrid.SelectedRows(0).Cells(1).Value)
                    ' LoadFormPage runs while Year, ExtraKeys, ClassCode and the image folder hold
                    ' the selected row's values.
                    LoadFormPage(1)
                End If
                ' The full validation result is kept in ExamDetails.Subtitle and shown in
                ' PageTextBox, pink when there is any error text.
                ExamDetails.Subtitle = ValidateListItemClicked(currentRow.Cells(1).Value, currentRow.Cells(3).Value, True, True)
                PageTextBox.Text = ExamDetails.Subtitle
                If ExamDetails.Subtitle = "" Then
                    PageTextBox.BackColor = Color.White
                Else
                    PageTextBox.BackColor = Color.Pink
                End If
                Me.PageTextBox.Refresh()
                ' The status cell is whitened only when the row passed. A failing row keeps
                ' whatever colour validation gave it.
                If ExamDetails.Subtitle = "" Then
                    currentRow.Cells(0).Style.BackColor = Color.White
                End If
                If currentRow.Cells(0).Value = "AMENDED" Then
                    EditCheck.Checked = True
                    Select Case ScanGrid.CurrentCellAddress.X
                        ' In an AMENDED row every cell can be edited except column 0, column 4,
                        ' and the three columns from RetryCount - 2 to RetryCount.
                        Case 0, 4, RetryCount - 2, RetryCount - 1, RetryCount
                            ScanGrid.CurrentCell.ReadOnly = True
                        Case Else
                            ScanGrid.CurrentCell.ReadOnly = False
                    End Select
                ElseIf currentRow.Cells(0).Value = "BYPASSED" Then
                    EditCheck.Checked = False
                    currentRow.Cells(0).Style.BackColor = Color.White
                    ' For a BYPASSED row, the pink left on answer cells by validation is cleared.
                    ClearAllSubitems_withWhite()
                Else
                    EditCheck.Checked = False
                End If
                ' SelectedIndex and PageSize hold the row and column of the previously bolded
                ' cell. Its font is reset only if that row index is still inside the grid.
                If SelectedIndex < Me.ScanGrid.Rows.Count Then
                    Me.ScanGrid.Item(PageSize, SelectedIndex).Style.Font = GridFont(False)
                End If
                ScanGrid.DefaultCellStyle.Font = GridFont(False)
                Me.ScanGrid.Refresh()
                ' Bolds only the current cell. The default style above has just been set back to
                ' the regular font.
                Me.ScanGrid.Item(Me.ScanGrid.CurrentCellAddress.X, Me.ScanGrid.CurrentCellAddress.Y).Style.Font = GridFont(True)
                ' Stores this cell's coordinates so that the next selection can un-bold it.
                SelectedIndex = Me.ScanGrid.CurrentCellAddress.Y
                PageSize = Me.ScanGrid.CurrentCellAddress.X
                Filter = currentRow.Cells(1).Value
            End If
        Catch ex As Exception
            WriteSupportLog("-@- frmSScanPro DGV_Select_Row:, " & ex.Message & ".." & ex.StackTrace.ToString)
            LogMessage("MB:-@- frmSScanPro: DGV_Select_Row: ")
            LogMessage("", ex, True)
        Finally
            ' Disposes the page viewer's default instance and sets it to Nothing. Year and the
            ' image folder go back to their saved values, while both ExtraKeys are cleared rather
            ' than restored.
            My.Forms.PageViewerForm.Dispose()
            My.Forms.PageViewerForm = Nothing
            ClassInfo.Year = sSaveglClassname
            ClassInfo.ExtraKeys(0) = ""
            ClassInfo.ExtraKeys(1) = ""
            Settings.ImageFolder = sSaveglworkbook
        End Try
    End Sub
End Class
