''' <summary>
''' Imports a student list from an Excel workbook into the STUDLIST table for the current session
''' and shows the stored rows in a list view. A session is identified by SSID, ClassType and, when
''' OperatedByYear is on, a year column chosen by YearKeyField. The import button picks a file and
''' confirms replacement, then calls ImportStudentList. ImportStudentList first runs
''' ValidateExcelFile, which opens Excel, checks the header block and student rows, and closes Excel
''' through CloseValidationExcel. It then optionally clears scan data, opens Excel again, deletes
''' the old list and inserts rows until it reaches a blank one. Both passes set oExclUtil and
''' MainModule.ExcelApp to Nothing when they finish, so each step creates them again before use.
''' </summary>
Public Class ImportForm

    'File types
    Const FILENAME As String = ":"
    Const IMPORT_XLS As Integer = 1
    Const IMPORT_CSV As Integer = 2
    Const IMPORT_ACC As Integer = 3

    ''' <summary>
    ''' Workbook helper for opening files and reading cells. CloseValidationExcel and the import's
    ''' Finally block set it to Nothing, which is why it is recreated before each use.
    ''' </summary>
    Dim oExclUtil As ExcelHelper

    ''' <summary>
    ''' Builds the session label first, then the columns and then the rows. ValidateExcelFile later
    ''' compares this label with ClassSuffix.
    ''' </summary>
    Private Sub frmImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        oExclUtil = New ExcelHelper

        ' SSID is zero-padded to three digits, e.g. "7" gives "007". A suffix already starting
        ' with "007" is shown as is; "ABC" becomes "007-ABC".
        If Microsoft.VisualBasic.Left(MainModule.ClassInfo.ClassSuffix, 3) = Microsoft.VisualBasic.Format(Val(MainModule.ClassInfo.SSID), "000") Then
            Me.SessionValueLabel.Text = MainModule.ClassInfo.ClassSuffix
        Else
            Me.SessionValueLabel.Text = Microsoft.VisualBasic.Format(Val(MainModule.ClassInfo.SSID), "000") + "-" + MainModule.ClassInfo.ClassSuffix
        End If

        ' Columns are added only here. LoadLVWData only refills items, so it can run again after
        ' an import or clear without duplicating headers.
        Call LoadLVWHeader()
        Call LoadLVWData()
    End Sub

    Private Sub frmImport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Drops the helper reference when the form closes. Any Excel instance is already released
        ' inside the import methods.
        oExclUtil = Nothing
    End Sub

    Private Sub cmdIMPORT0_Click(sender As System.Object, e As System.EventArgs) Handles ImportExcelButton.Click
        ' A blank or whitespace result is treated as no file selected.
        Dim file As String = MainModule.PickExcelFile(Application.StartupPath, 4)

        If Not file.Trim() = "" Then
            ' The helper may be Nothing after an earlier import released it, and ExcelAppsExist
            ' needs an instance.
            If oExclUtil Is Nothing Then
                oExclUtil = New ExcelHelper
            End If
            ' When rows are already shown, the user must confirm replacement first. Both branches
            ' check that Excel is installed and reload the list view after importing. The string
            ' returned by ImportStudentList is ignored here because it shows its own messages.
            If Me.StudentListView.Items.Count > 0 Then
                If Me.oExclUtil.ExcelAppsExist Then
                    If MessageBox.Show("Student List Exist. Do You Want To Replace ?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Call ImportStudentList(file, MainModule.Settings.ImpStudStartIndex)
                        Call Me.LoadLVWData()
                    End If
                Else
                    MsgBox("Excel Application Not Installed !!!", MsgBoxStyle.Exclamation)
                End If
            Else
                If Me.oExclUtil.ExcelAppsExist Then
                    Call ImportStudentList(file, MainModule.Settings.ImpStudStartIndex)
                    Call Me.LoadLVWData()
                Else
                    MsgBox("Excel Application Not Installed !!!", MsgBoxStyle.Exclamation)
                End If
            End If
            Return
        Else
            MessageBox.Show("Excel File For Import Not Selected !!!", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub cmdIMPORT1_Click(sender As System.Object, e As System.EventArgs) Handles ClearButton.Click
        ' The list is reloaded from the database whether or not the user confirmed, so the view
        ' matches what remains stored.
        Call ClearStudentList()
        Call LoadLVWData()
    End Sub

    Private Sub cmdIMPORT2_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub LoadLVWHeader()
        With Me.StudentListView.Columns
            .Add("S/No.", 75)
            .Add("Matric No.", 110)
            .Add("Name", 270)
            ' A zero-width Sub Group column hides the value while keeping four columns for the
            ' four values that LoadLVWData adds per row.
            If (MainModule.Settings.SubGroupCellColumn.Trim() = "") Then
                .Add("Sub Group", 0)
            Else
                .Add("Sub Group", 90)
            End If
        End With
    End Sub

    Private Sub LoadLVWData()
        Dim rc As ADODB.Recordset
        Dim sql As String

        Dim strAcademicYr As String = ""
        Dim strAcademicYrValue As String = ""
        Dim boolIsNumericValue As Boolean = True
        ' With "txtAcademicYr" the filter uses the text column AcademicYr against Room. Otherwise
        ' it uses the numeric Yr column against SubjectCode. ImportStudentList writes Room into
        ' AcademicYr and Val(SubjectCode) into Yr, so either filter matches imported rows.
        If (MainModule.Settings.YearKeyField.Trim() = "txtAcademicYr") Then
            strAcademicYr = "AcademicYr"
            strAcademicYrValue = MainModule.ClassInfo.Room.Trim
            boolIsNumericValue = False
        Else
            strAcademicYr = "Yr"
            strAcademicYrValue = MainModule.ClassInfo.SubjectCode.Trim
        End If

        rc = New ADODB.Recordset

        ' Single quotes are doubled so the text stays inside its SQL literal. SSID is concatenated
        ' unquoted as a number.
        sql = "SELECT * FROM STUDLIST WHERE SSID = " & MainModule.ClassInfo.SSID & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & _
              "' "
        If MainModule.Settings.OperatedByYear Then
            ' For example, SubjectCode "2" adds "AND Yr = 2 ", and Room "AY1" adds "AND AcademicYr
            ' = 'AY1' ". A non-numeric SubjectCode gives Val 0.
            sql = sql & "AND " & strAcademicYr & " = " & IIf(boolIsNumericValue, Val(strAcademicYrValue), "'" & Replace(strAcademicYrValue, "'", "''") & "'") & " "
        End If
        sql = sql & "ORDER BY SeqNo "
        ' A keyset cursor lets RecordCount report the real number of rows, which the total label
        ' reads below.
        rc.Open(sql, MainModule.MainDb, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        ' Clearing before the EOF test leaves the view empty when the session has no rows.
        Me.StudentListView.Items.Clear()
        If Not rc.EOF Then
            With Me.StudentListView.Items
                .Clear()
                Do While Not rc.EOF
                    ' SeqNo fills the first column, and each SubItems.Add fills the next column in
                    ' header order: matric, name, sub group.
                    .Add(rc.Fields("SeqNo").Value.ToString())
                    With .Item(.Count - 1)
                        .SubItems.Add(rc.Fields("StudIndexNo").Value.ToString())
                        .SubItems.Add(rc.Fields("StudName").Value.ToString())
                        .SubItems.Add(rc.Fields("SubGroupCode").Value.ToString())
                    End With
                    rc.MoveNext()
                Loop
            End With
        End If
        ' RecordCount must be read before Close, because the recordset is released right after.
        TotalCountLabel.Text = "Total No. of Student Record(s) : " & rc.RecordCount
        rc.Close()
        rc = Nothing
    End Sub


    ''' <summary>
    ''' Returns "" on success and also when the user declines clearing scan data, in which case
    ''' nothing is imported. Otherwise it returns the validation text, the cell-read message or the
    ''' exception message. Each non-empty result is also shown in a message box.
    ''' </summary>
    Public Function ImportStudentList(ByVal selectedFile As String, ByVal importStartIndex As Integer) As String
        Dim i As Integer

        Dim cellStudIndexNo As String = ""
        Dim cellStudName As String = ""
        Dim cellSeqNo As String = ""
        Dim cellRegNo As String = ""
        Dim cellNric As String = ""
        Dim Col_SubGroup As String = ""
        Dim cellSubGroup As String = ""

        Dim strSQL As String

        Dim strAcademicYr As String = ""
        Dim strAcademicYrValue As String = ""
        Dim boolIsNumericValue As Boolean = True
        ' Uses the same year-column choice as LoadLVWData, so the deletes below remove exactly the
        ' rows the view shows.
        If (MainModule.Settings.YearKeyField.Trim() = "txtAcademicYr") Then
            strAcademicYr = "AcademicYr"
            strAcademicYrValue = MainModule.ClassInfo.Room.Trim
            boolIsNumericValue = False
        Else
            strAcademicYr = "Yr"
            strAcademicYrValue = MainModule.ClassInfo.SubjectCode.Trim
        End If

        ' Starts True so the import proceeds when there is no scan data. It becomes False only
        ' when the user declines clearing.
        Dim deletedStatus As Boolean = True

        Dim BK As String = selectedFile
        Dim ErrMsg As String = ""

        ' ValidateExcelFile reads through this instance but does not create it, so it must exist
        ' before the call.
        oExclUtil = New ExcelHelper

        ' ErrMsg is filled through the ByRef parameter as well as the return value. An empty
        ' string means no discrepancies were found.
        If ValidateExcelFile(ErrMsg, BK) = "" Then
            'Warning: if existing scanned data exists, ask and clear it
            If (MainModule.ScanControl.ScanDataExist(CType(MainModule.ClassInfo.SSID, Short), MainModule.ClassInfo.SubjectCode, MainModule.ClassInfo.ClassType)) Then
                If MessageBox.Show("Scanned data already exist for this session! Existing scanned data will be cleared. " & vbCrLf & vbCrLf & "Do You Want To Proceed?", "New Student List", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                    With MainModule.ClassInfo
                        strSQL = "DELETE FROM SCANFORM WHERE SSID=" & .SSID & _
                                " AND ClassType='" & Replace(.ClassType, "'", "''") & "' "
                        If MainModule.Settings.OperatedByYear Then
                            strSQL = strSQL & "AND " & strAcademicYr & " = " & IIf(boolIsNumericValue, Val(strAcademicYrValue), "'" & Replace(strAcademicYrValue, "'", "''") & "'") & " "
                        End If
                        ' Scan rows for the session are removed before the student list is
                        ' replaced. IsFirstRun is set and the MainForm form is reloaded after
                        ' the delete.
                        MainModule.MainDb.Execute(strSQL)
                        MainModule.IsFirstRun = True
                        My.Forms.MainForm.LoadLVData()
                        My.Forms.MainForm.RefreshDisplay()
                        ' After the scan rows are cleared the import continues into the
                        ' student-list replacement below.
                        deletedStatus = True
                    End With
                Else
                    deletedStatus = False
                End If
            End If

            ' Recreated because CloseValidationExcel set the helper to Nothing when validation
            ' ended.
            oExclUtil = New ExcelHelper
            If deletedStatus Then
                TotalCountLabel.Text = "Extracting Student List, Please Wait ...."
                Cursor.Current = Cursors.WaitCursor

                Dim Col_SeqNo As String
                Dim Col_MatricNo As String
                Dim Col_StudName As String
                Dim Col_Nric As String
                Dim Col_RegNo As String

                Dim isValidFormat As Boolean

                Try
                    ' A second Excel instance is opened for the import pass. The Finally block
                    ' below releases it on every exit from the Try.
                    MainModule.ExcelApp = CreateObject("Excel.Application")

                    ' The workbook is opened before the old list is deleted, so a failure opening
                    ' it goes to Catch with STUDLIST unchanged.
                    oExclUtil.ExcelOpenWorkBook(BK)

                    With MainModule.ClassInfo
                        ' From here on the old list is gone. If an insert later throws, Catch
                        ' shows the message and the rows inserted before it remain.
                        strSQL = "DELETE FROM STUDLIST WHERE SSID=" & .SSID & _
                                " AND ClassType='" & Replace(.ClassType, "'", "''") & "' "
                        If MainModule.Settings.OperatedByYear Then
                            strSQL = strSQL & "AND " & strAcademicYr & " = " & IIf(boolIsNumericValue, Val(strAcademicYrValue), "'" & Replace(strAcademicYrValue, "'", "''") & "'") & " "
                        End If
                        MainModule.MainDb.Execute(strSQL)
                    End With

                    Col_SeqNo = ""
                    Col_MatricNo = ""
                    Col_StudName = ""
                    Col_Nric = ""
                    Col_RegNo = ""
                    isValidFormat = True

                    If Not MainModule.Settings.SessionGroupCell.Trim() = "" Then
                        ' The default sub group is the value part (index 1 of SplitAndGet) of the
                        ' SessionGroupCell text, with quotes doubled and upper-cased. For example,
                        ' a value of "g1" becomes "G1". Rows with a blank sub group use it.
                        Col_SubGroup = MainModule.SplitAndGet(oExclUtil.ReadCell(MainModule.Settings.SessionGroupCell.Trim()).Trim().Replace("'", "''"), FILENAME, 1).Trim().ToUpper()
                    Else
                        Col_SubGroup = ""
                    End If

                    ' The loop is capped at row 16000 and normally ends earlier, at the first
                    ' incomplete row. For example, with a start index of 10 and rows 10 to 39
                    ' filled, row 40 exits the loop after 30 inserts.
                    For i = importStartIndex To 16000
                        ' An empty StudImpCellSeq is treated as an invalid format, which ends the
                        ' import at the first row.
                        If Not MainModule.Settings.StudImpCellSeq.Trim() = "" Then
                            Try
                                ' StudImpCellSeq holds "|"-separated column letters. With four
                                ' entries they are matric, name, NRIC and reg no, e.g. "B|C|D|E".
                                ' Otherwise only the first two are used, and NRIC and reg no stay
                                ' "" and are inserted empty. S/No. is always column A.
                                If MainModule.Settings.StudImpCellSeq.Trim().Split("|"c).Count = 4 Then
                                    Col_SeqNo = "A"
                                    Col_MatricNo = MainModule.Settings.StudImpCellSeq.Trim().Split("|"c).GetValue(0).ToString()
                                    Col_StudName = MainModule.Settings.StudImpCellSeq.Trim().Split("|"c).GetValue(1).ToString()
                                    Col_Nric = MainModule.Settings.StudImpCellSeq.Trim().Split("|"c).GetValue(2).ToString()
                                    Col_RegNo = MainModule.Settings.StudImpCellSeq.Trim().Split("|"c).GetValue(3).ToString()

                                    cellNric = oExclUtil.ReadCell(Col_Nric & i)
                                    cellRegNo = oExclUtil.ReadCell(Col_RegNo & i)
                                Else
                                    Col_SeqNo = "A"
                                    Col_MatricNo = MainModule.Settings.StudImpCellSeq.Trim().Split("|"c).GetValue(0).ToString()
                                    Col_StudName = MainModule.Settings.StudImpCellSeq.Trim().Split("|"c).GetValue(1).ToString()
                                End If
                                cellSeqNo = oExclUtil.ReadCell(Col_SeqNo & i)
                                cellStudIndexNo = oExclUtil.ReadCell(Col_MatricNo & i)
                                cellStudName = oExclUtil.ReadCell(Col_StudName & i)
                            Catch ex2 As Exception
                                ' A failed cell read, e.g. StudImpCellSeq with a single entry,
                                ' aborts the import. The Return below still runs the Finally
                                ' block, so Excel is released.
                                isValidFormat = False
                            End Try
                        Else
                            isValidFormat = False
                        End If

                        ' This check runs on every row. By this point the old STUDLIST rows are
                        ' already deleted, and any rows inserted earlier stay.
                        If Not isValidFormat Then
                            MessageBox.Show("Import Student List Unsuccessful for cell read undefined. Please contact system administrator.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return "Import Student List Unsuccessful for cell read undefined. Please contact system administrator."
                        Else
                            ' A row is inserted only when S/No., matric and name are all
                            ' non-empty. The first row missing any of them ends the import, so
                            ' filled rows after it are never read.
                            If (cellSeqNo <> "" And cellStudIndexNo <> "" And cellStudName <> "") Then
                                ' The name's quotes are doubled here because the INSERT below
                                ' concatenates cellStudName without calling Replace.
                                cellStudName = cellStudName.Replace("'", "''")
                                If Not MainModule.Settings.SubGroupCellColumn.Trim() = "" Then
                                    ' The per-row sub group is read from SubGroupCellColumn plus
                                    ' the row number, for example "F" and 12 give "F12".
                                    cellSubGroup = oExclUtil.ReadCell(MainModule.Settings.SubGroupCellColumn.Trim() & i).Trim().Replace("'", "''").ToUpper()
                                Else
                                    cellSubGroup = ""
                                End If
                                'if blank, use default 
                                If (cellSubGroup.Trim() = "") Then
                                    cellSubGroup = Col_SubGroup
                                End If
                                With MainModule.ClassInfo
                                    ' SeqNo uses Val, so "12" and "12a" both store 12 and "abc"
                                    ' stores 0. cellNric and cellRegNo keep "" unless
                                    ' StudImpCellSeq has four entries.
                                    strSQL = "INSERT INTO STUDLIST (SSID,ClassType,Yr,StudIndexNo,StudName,StudNRIC,StudRegNo,SeqNo,AcademicYr,SubGroupCode) " & _
                                             "VALUES (" & .SSID & "," & _
                                                    "'" & Replace(.ClassType, "'", "''") & "'," & _
                                                    Val(.SubjectCode) & ",'" & _
                                                    Replace(cellStudIndexNo, "'", "''") & "','" & _
                                                    cellStudName & "','" & _
                                                    Replace(cellNric, "'", "''") & "','" & _
                                                    Replace(cellRegNo, "'", "''") & "'," & _
                                                    Val(cellSeqNo) & _
                                                    ",'" & Replace(.Room.Trim(), "'", "''") & "','" & cellSubGroup & "') "
                                    MainModule.MainDb.Execute(strSQL)
                                End With
                            Else
                                Exit For
                            End If
                        End If
                    Next
                    ' IsFirstRun is set as after the scan delete, now that the student list has
                    ' been replaced.
                    MainModule.IsFirstRun = True
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("Import Student List Completed Successfully", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ErrMsg = ""
                Catch ex As Exception
                    ' The exception text becomes the function's return value.
                    ErrMsg = ex.Message
                    MessageBox.Show("Import Student List Failed Due To The Following," & vbCrLf & ErrMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Finally
                    ' Release only happens when an Excel instance was created. If CreateObject
                    ' itself failed, there is nothing to close.
                    If MainModule.ExcelApp Is Nothing = False Then
                        ' Close all workbooks, quit Excel, release the COM reference and force a
                        ' collection so the runtime wrapper is freed. Both shared references are
                        ' then cleared.
                        MainModule.ExcelApp.Workbooks.Close()
                        MainModule.ExcelApp.Quit()
                        Runtime.InteropServices.Marshal.ReleaseComObject(MainModule.ExcelApp)
                        MainModule.WriteDebugLog("+ frmImport:ImportStudentList: aft_GC.Collect")
                        System.GC.Collect()
                        MainModule.WriteDebugLog("+ frmImport:ImportStudentList: aft_GC.Collect")
                        oExclUtil = Nothing
                        MainModule.ExcelApp = Nothing
                    End If
                End Try
            End If
        Else
            ' Only the validation path reaches here. Excel was already closed by ValidateExcelFile
            ' and no database rows were changed.
            MessageBox.Show("Import Student List Failed Due To The Following" & _
                            vbCrLf & "Discrepancies Found In The Excel File" & _
                            vbCrLf & vbCrLf & ErrMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Return ErrMsg
    End Function

    ''' <summary>
    ''' Opens the workbook, checks the header block when IsSessionImport is on, then checks student
    ''' rows. All errors found are collected into strErrMsg, which is also returned. Each of the
    ''' three return paths calls CloseValidationExcel. oExclUtil must be non-Nothing on entry.
    ''' </summary>
    Private Function ValidateExcelFile(ByRef strErrMsg As String, _
                            ByVal pstrFile As String) As String
        Dim i As Integer

        Dim cellMatricNo As String = ""
        Dim cellStudName As String = ""
        Dim cellSeqNo As String = ""
        Dim tagName As String = ""
        Dim tagInfo As String = ""
        Dim cellGroup As String = ""
        ' The header block covers SessionImpStartIndex to SessionImpStartIndex+8; rows +7 and +8 are not
        ' checked.
        Dim tagStart As Integer = MainModule.Settings.SessionImpStartIndex

        ' Created here because every return path quits and releases it through
        ' CloseValidationExcel.
        MainModule.ExcelApp = CreateObject("Excel.Application")

        oExclUtil.ExcelOpenWorkBook(pstrFile)

        ' Starts empty so that only this run's findings are returned.
        strErrMsg = ""
        Dim Col_SeqNo As String = ""
        Dim Col_MatricNo As String = ""
        Dim Col_StudName As String = ""

        Dim isValidFormat As Boolean = True
        ' With header validation on, a non-empty session label must equal ClassSuffix exactly.
        ' Load only shows ClassSuffix unchanged when it already begins with the padded SSID, so a
        ' prefixed label such as "007-ABC" fails here and validation stops before any row is read.
        If strErrMsg.Trim() = "" AndAlso MainModule.Settings.IsSessionImport AndAlso (SessionValueLabel.Text.Trim() <> "" And Me.SessionValueLabel.Text.Trim() <> MainModule.ClassInfo.ClassSuffix) Then
            strErrMsg = strErrMsg + "Invalid Student List File, session not matched." & vbCrLf
            Call CloseValidationExcel(pstrFile)
            Return strErrMsg
        End If

        If MainModule.Settings.IsSessionImport Then
            'StartRow to (StartRow+8)
            For i = tagStart To tagStart + 8
                ' Each header row is split with SplitAndGet: index 0 is the label and index 1 the
                ' value. For tagStart + 2 and tagStart + 3 the messages reuse the sheet's own
                ' label text.
                If (i = tagStart) Then
                    'academic yr
                    Dim cellText As String = oExclUtil.ReadCell("A" & i)
                    tagName = MainModule.SplitAndGet(cellText, FILENAME, 0)
                    ' En dashes are turned into hyphens before the 20-character limit is applied.
                    tagInfo = MainModule.SplitAndGet(cellText, FILENAME, 1).Replace("–", "-").Trim()
                    If tagInfo.Trim() = "" Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Academic Year Is Missing" & vbCrLf
                    ElseIf tagInfo.Trim().Length > 20 Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Invalid Academic Year Length" & vbCrLf
                    End If
                End If

                If (i = tagStart + 1) Then
                    'semester
                    Dim cellText As String = oExclUtil.ReadCell("A" & i)
                    tagName = MainModule.SplitAndGet(cellText, FILENAME, 0)
                    tagInfo = MainModule.SplitAndGet(cellText, FILENAME, 1).Trim()
                    If tagInfo.Trim() = "" Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Semester Is Missing" & vbCrLf
                    ElseIf tagInfo.Trim().Length > 50 Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Invalid Semester Length" & vbCrLf
                    End If
                End If

                If (i = tagStart + 2) Then
                    'sessional subject
                    Dim cellText As String = oExclUtil.ReadCell("A" & i)
                    tagName = MainModule.SplitAndGet(cellText, FILENAME, 0)
                    tagInfo = MainModule.SplitAndGet(cellText, FILENAME, 1).Trim()
                    If tagInfo.Trim() = "" Then
                        ' For example, with tagStart 10 and label "Subject" but an empty value,
                        ' this adds "Cell(A12) - Subject Is Missing".
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - " & tagName & " Is Missing" & vbCrLf
                    ElseIf tagInfo.Trim().Length > 50 Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Invalid " & tagName & " Length" & vbCrLf
                    End If
                End If

                If (i = tagStart + 3) Then
                    'class name
                    Dim cellText As String = oExclUtil.ReadCell("A" & i)
                    tagName = MainModule.SplitAndGet(cellText, FILENAME, 0)
                    tagInfo = MainModule.SplitAndGet(cellText, FILENAME, 1).Trim()
                    If tagInfo.Trim() = "" Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - " & tagName & " Is Missing" & vbCrLf
                    ElseIf tagInfo.Trim().Length > 50 Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Invalid " & tagName & " Length" & vbCrLf
                    End If
                End If

                'default group
                If (i = tagStart + 4 Or i = tagStart + 5) Then
                    ' Either of the two rows may hold the group line. A row is checked only when
                    ' its label is "group" in any case, and a row with another label passes
                    ' unchecked.
                    If Not (MainModule.Settings.SessionGroupCell.Trim() = "") Then
                        Dim cellText As String = oExclUtil.ReadCell("A" & i)
                        tagName = MainModule.SplitAndGet(cellText, FILENAME, 0)
                        tagInfo = MainModule.SplitAndGet(cellText, FILENAME, 1).Trim()
                        If (tagName.Trim().ToLower() = "group") Then
                            If tagInfo.Trim() = "" Then
                                strErrMsg = strErrMsg & "Cell(A" & i & ") - Default Group Number Is Missing" & vbCrLf
                            ElseIf tagInfo.Trim().Length > 10 Then
                                strErrMsg = strErrMsg & "Cell(A" & i & ") - Invalid Default Group Number Length" & vbCrLf
                            End If
                        End If
                    End If
                End If

                If (i = tagStart + 6) Then
                    'type
                    Dim cellText As String = oExclUtil.ReadCell("A" & i)
                    tagName = MainModule.SplitAndGet(cellText, FILENAME, 0)
                    tagInfo = MainModule.SplitAndGet(cellText, FILENAME, 1).Trim()
                    ' An empty value is an error whatever the label. With the label "type" the
                    ' value must be EXAM or QUIZ in any case, so "quiz" passes. Any other label
                    ' only gets the 50-character limit.
                    If tagInfo.Trim() = "" Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Type Is Missing" & vbCrLf
                    ElseIf tagName.Trim().ToLower() = "type" Then
                        If ((tagInfo.ToUpper() <> "EXAM") And (tagInfo.ToUpper() <> "QUIZ")) Then
                            strErrMsg = strErrMsg & "Cell(A" & i & ") - Invalid Type. Type Must Be EXAM or QUIZ." & vbCrLf
                        End If
                    ElseIf tagInfo.Trim().Length > 50 Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Invalid " & tagName.Trim() & " Length" & vbCrLf
                    End If
                End If
            Next
        End If

        ' ImpStudStartIndex is the same start row the caller passes to ImportStudentList, so
        ' validation and import cover the same rows. Only the first two StudImpCellSeq entries are
        ' checked here.
        For i = MainModule.Settings.ImpStudStartIndex To 16000

            ' Uses only the first two StudImpCellSeq entries with column A as S/No. A single entry
            ' makes GetValue(1) throw, which the Catch turns into an invalid format.
            If Not MainModule.Settings.StudImpCellSeq.Trim() = "" Then
                Try
                    Col_SeqNo = "A"
                    Col_MatricNo = MainModule.Settings.StudImpCellSeq.Trim().Split("|"c).GetValue(0).ToString()
                    Col_StudName = MainModule.Settings.StudImpCellSeq.Trim().Split("|"c).GetValue(1).ToString()

                    cellSeqNo = oExclUtil.ReadCell(Col_SeqNo & i)
                    cellMatricNo = oExclUtil.ReadCell(Col_MatricNo & i)
                    cellStudName = oExclUtil.ReadCell(Col_StudName & i)
                Catch ex2 As Exception
                    isValidFormat = False
                End Try
            Else
                isValidFormat = False
            End If

            ' An invalid format returns at once with only this message, replacing any header
            ' errors collected so far.
            If Not isValidFormat Then
                strErrMsg = "Cell read undefined. Please contact system administrator."
                Call CloseValidationExcel(pstrFile)
                Return strErrMsg
            ElseIf cellSeqNo = "" And cellMatricNo = "" And cellStudName = "" Then
                Exit For
            Else
                If (cellSeqNo = "") Then
                    strErrMsg = strErrMsg & "Cell(A" & i & ") - S/No. Is Missing" & vbCrLf
                End If

                If (cellMatricNo = "") Then
                    strErrMsg = strErrMsg & "- Line " & i & " - Missing Matric Number" & _
                                vbCrLf
                Else
                    ' A matric number must be 9 or 10 characters with no space. The checks form
                    ' one ElseIf chain, so each row reports at most one of these errors, and the
                    ' name length is checked only when the matric passes. For example, "A1234567"
                    ' (8 characters) is reported as incomplete.
                    If cellMatricNo.Length < 9 Then
                        strErrMsg = strErrMsg & "- Line " & i & " - Matric No. (" & _
                                   cellMatricNo & ") Is Incomplete 9 Characters" & _
                                   vbCrLf

                    ElseIf cellMatricNo.Length > 10 Then
                        strErrMsg = strErrMsg & "- Line " & i & " - Matric No. " & _
                                    cellMatricNo & " Exceeded Maximum Length of 10 Characters" & _
                                    vbCrLf

                    ElseIf MainModule.ContainsSpacePlain(cellMatricNo) Then
                        strErrMsg = strErrMsg & "- Line " & i & " - Matric No. " & _
                                      cellMatricNo & " Is Incomplete" & vbCrLf

                    ElseIf (cellStudName.Length > 50) Then
                        strErrMsg = strErrMsg & "- Line " & i & " - Student Name " & _
                                           cellStudName & " Exceeded Maximum Length of 50 Characters" & _
                        vbCrLf

                    ElseIf (Not MainModule.Settings.SessionGroupCell.Trim() = "" And cellGroup.Length > 10) Then
                        strErrMsg = strErrMsg & "- Line " & i & " - Student Group. " & _
                                           cellGroup & " Exceeded Maximum Length of 10 Characters" & _
                        vbCrLf
                    End If
                End If
            End If
        Next
        ' Reached after a blank row or row 16000. Excel is released before the collected errors
        ' are returned.
        Call CloseValidationExcel(pstrFile)
        Return strErrMsg
    End Function

    ''' <summary>
    ''' Closes the named workbook and then any others, quits and releases Excel, and clears both
    ''' shared references. Any later Excel use must create new ones, as ImportStudentList does.
    ''' </summary>
    Private Sub CloseValidationExcel(ByVal pstrFile As String)
        oExclUtil.ExcelCloseWorkBook(pstrFile)
        MainModule.ExcelApp.Workbooks.Close()
        MainModule.ExcelApp.Quit()
        Runtime.InteropServices.Marshal.ReleaseComObject(MainModule.ExcelApp)
        MainModule.WriteDebugLog("+ frmImport:ValidateExcelFile: bef_GC.Collect")
        System.GC.Collect()
        MainModule.WriteDebugLog("+ frmImport:ValidateExcelFile: aft_GC.Collect")
        oExclUtil = Nothing
        MainModule.ExcelApp = Nothing
    End Sub

    Private Sub ClearStudentList()
        Dim academicYear As String
        Dim semester As String

        If (MainModule.Settings.YearKeyField.Trim() = "txtAcademicYr") Then
            academicYear = MainModule.ClassInfo.Room.Trim
        Else
            semester = MainModule.ClassInfo.SubjectCode.Trim
        End If

        ' With an empty list view nothing is deleted and no message appears.
        If Me.StudentListView.Items.Count > 0 Then
            If MessageBox.Show("This Function Will Delete The Student List. " & _
                vbCrLf & vbCrLf & "Proceed ?", "Clear Student Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                TotalCountLabel.Text = "Deleting Student List, Please Wait ...."
                Dim utility As New ExamDatabase4
                ' The list view is passed to ExamDatabase4.ClearStudentList. The caller then
                ' reloads the view from the database.
                utility.ClearStudentList(Me.StudentListView)
            End If
        End If
    End Sub
End Class
