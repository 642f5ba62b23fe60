' Builds a section score report in Excel from the rows of the shared list view in _udtPARAMS,
' starting from a template workbook and writing a header, a footer, summary statistics and one
' tab-separated row per student with marks split by test section. For class type "S" the user
' first picks classes and/or bands in a dialog, and only rows for which OKToPrintCB returns True
' are counted and written; other class types take every list row. Section titles come from the
' first TSESSION record with both SECID and SECName filled in. Each student's answers are scored
' by CheckAns and summed into the section whose name matches the question's section name.
' CodeNumber turns subject and test descriptions into code numbers for that lookup.
Imports System.ComponentModel
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Reporting.WinForms

Partial Public Class TORRERO8RptLIB


    ''' <summary>
    ''' Saves the report to ReportPath and previews it when pRptPreview is True. strGenerate is set
    ''' to True on success, and strGenerateCancel is set to True when the "S" selection dialog is
    ''' cancelled or left empty. Any exception quits Excel if it was started, closes the status
    ''' form, logs the error and shows it in a message box.
    ''' </summary>
    Private Sub PrintSecScoreReport(ByVal pRptPreview As Boolean)
        'Purpose  :   To Print Section Score Report based on the Selection in Frm_SectionScore
        '               i.   From TORRERO2 most student will select by a Section
        '               ii.  Enhanced Virtual most student will select by a Virtual Section
        '               iii. Section Score Report by Scan Unit
        Dim oForm As frmStatus

        Dim strData() As String
        Dim strExcelFile As String
        Dim strTemplateFile As String

        Dim strStudDataOut As String
        Dim strStudLevel As String
        Dim strStudClass As String
        Dim strStudGroup As String
        Dim strClassBandList As String

        Dim frmCBL As frmClassBandList
        Dim bOKToPrint As Boolean
        Dim iTotNoOfStudent As Short
        Dim sStudentName As String
        Dim sStudentTest As String
        Dim sTotalScore As Single
        Dim sPercentage As Single

        Dim iColIDxSSBand As Integer
        Dim icolIdxSSClass As Integer

        Dim sHighestScore As Single
        Dim sLowestScore As Single
        Dim bExcelStarted As Boolean = False

        Dim rsData As ADODB.Recordset
        Dim strSQL As String

        Dim TSectionCode() As String
        Dim TSectionName() As String

        Dim iCol As Short
        Dim sTSectionMark() As Single
        Dim atempA As Single
        Dim cTempA As String
        Dim SheetTitle As String

        ' AppPath is joined to the file name with no separator added, so it must already end with
        ' one.
        strTemplateFile = _udtPARAMS.AppPath & "RptSecScore.xls"

        Dim iRowNo As Short
        Dim sTSectionTitle As String = ""
        ' ReDim gives TotSection + 1 slots and the loop clears only 0 to TotSection - 1.
        ' TSectionCode and TSectionName are later replaced by Split results, so their length then
        ' follows the stored strings rather than TotSection.
        ReDim sTSectionMark(_udtPARAMS.TotSection)
        ReDim TSectionCode(_udtPARAMS.TotSection)
        ReDim TSectionName(_udtPARAMS.TotSection)
        atempA = 0.0
        cTempA = ""

        For iCol = 0 To _udtPARAMS.TotSection - 1
            sTSectionMark(iCol) = 0.0
            TSectionCode(iCol) = ""
            TSectionName(iCol) = ""
        Next

        Try
            Call PlusLog("+TORRERO8:D:TORRERO8RptLIb: PrintSecScoreReport~")

            ' Band and class subitem indexes are resolved once, before the row loop, and reused
            ' for every row.
            iColIDxSSBand = setColIdxOffSet(132) 'StudentBand 
            icolIdxSSClass = setColIdxOffSet(130) 'StudentClass

            'Generate Class And Band List If the Class Type is 'S'
            If _udtPARAMS.StudentClassType = "S" Then
                ' Fresh collections are created before the dialog opens, and their counts
                ' afterwards decide whether printing goes ahead.
                CSELECT = New Collection
                BSELECT = New Collection

                frmCBL = New frmClassBandList
                'Insert Values into ComboBox from DB
                'First Student Class
                Dim ClassRs As New ADODB.Recordset
                ' Lists the distinct classes for this year, session and level among class type "S"
                ' scan forms, with single quotes in the level doubled. Each class is shown with a
                ' "CLASS " prefix.
                strSQL = "SELECT DISTINCT StudClass FROM SCANFORM WHERE Yr = " & Val(_udtPARAMS.Year) & " AND ClassType = 'S' AND SSID = " & _udtPARAMS.SessionNo & " AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' "
                If dBRunSQLQuery(ClassRs, strSQL) Then
                    While ClassRs.EOF = False
                        frmCBL.chkCSELECT.Items.Add("CLASS " & ClassRs.Fields(0).Value)
                        ClassRs.MoveNext()
                    End While
                End If
                ClassRs.Close()
                ClassRs = Nothing

                'Then Student Band
                Dim BandRs As New ADODB.Recordset
                strSQL = "SELECT DISTINCT StudBand FROM SCANFORM WHERE Yr = " & Val(_udtPARAMS.Year) & " AND ClassType = 'S' AND SSID = " & _udtPARAMS.SessionNo & " AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' "
                If dBRunSQLQuery(BandRs, strSQL) Then
                    While BandRs.EOF = False
                        ' An empty band is listed as "Blank Band" so that it can still be ticked.
                        If BandRs.Fields(0).Value <> "" Then
                            frmCBL.chkBSELECT.Items.Add(BandRs.Fields(0).Value)
                        Else
                            frmCBL.chkBSELECT.Items.Add("Blank Band")
                        End If
                        BandRs.MoveNext()
                    End While
                End If
                BandRs.Close()
                BandRs = Nothing

                'Show The Form
                With frmCBL
                    ' Places the dialog just to the right of the calling form.
                    .Top = _udtPARAMS.oForm.Top
                    .Left = _udtPARAMS.oForm.Left + _udtPARAMS.oForm.Width
                    .Text = "Print Selection For Section Score Report"
                    .Height = 444
                    .ShowDialog()

                    ' Printing is allowed only when the selection matches the mode. "C" needs at
                    ' least one class, "B" at least one band and "CB" both. Any other SelCBPrint
                    ' value, or closing without OK, leaves bOKToPrint False.
                    If .OK Then
                        If SelCBPrint = "C" Then
                            If CSELECT.Count > 0 Then bOKToPrint = True
                        ElseIf SelCBPrint = "B" Then
                            If BSELECT.Count > 0 Then bOKToPrint = True
                        ElseIf SelCBPrint = "CB" Then
                            If CSELECT.Count > 0 And BSELECT.Count > 0 Then bOKToPrint = True
                        End If
                    End If
                    .Close()
                End With 'frmCBL

                frmCBL = Nothing
                System.Windows.Forms.Application.DoEvents()

                ' Returns before the status form or Excel exist, so there is nothing for the Catch
                ' block to clean up.
                If bOKToPrint = False Then
                    CSELECT = Nothing
                    BSELECT = Nothing
                    strGenerateCancel = True
                    Exit Sub
                End If

            End If 'If _udtPARAMS.StudentClassType = "S" Then

            ' Types "V" and "S" name the file by year and session. Other types add level and class
            ' plus the session name from its seventh character onward, trimmed, so "ABCDEF Mid"
            ' gives "Mid".
            If _udtPARAMS.StudentClassType = "V" Or _udtPARAMS.StudentClassType = "S" Then
                strExcelFile = _udtPARAMS.ReportPath & "Section Score Report - " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName & cEXCEL.ExcelFileExt

            Else
                strExcelFile = _udtPARAMS.ReportPath & "Section Score Report - " & _udtPARAMS.Year & "-" & _udtPARAMS.StudentLevel & "-" & _udtPARAMS.StudentClass & "-" & Mid(_udtPARAMS.SessionName, 7).Trim & cEXCEL.ExcelFileExt
            End If

            ' An existing report is deleted first so the save writes a new file. A file that
            ' cannot be deleted throws, and control goes to the Catch block.
            If System.IO.File.Exists(strExcelFile) Then System.IO.File.Delete(strExcelFile)

            oForm = New frmStatus
            With oForm
                .lblPRGMSG.Text = "Generating Section Score Report, Please Wait .... "
                .Show()
                .Refresh()
            End With

            ' bExcelStarted is set straight after Excel is created so the Catch block knows it
            ' must quit it.
            oEXCEL = CreateObject("Excel.Application")
            bExcelStarted = True
            With cEXCEL
                .ExcelOpenWorkBook(strTemplateFile)

                ' Columns are A id, B name, C level, D class, E group, F score, G percentage, then
                ' section marks from H onward. Non-"S" reports hide column E with width 0 because
                ' the group is always empty for them.
                If _udtPARAMS.StudentClassType = "S" Then
                    .SetColumnWidth("A:A", 12.9)
                    .SetColumnWidth("B:B", 26.5)
                    .SetColumnWidth("C:C", 9.4)
                    .SetColumnWidth("D:D", 8.4)
                    .SetColumnWidth("E:E", 9.4)
                    .SetColumnWidth("F:F", 10)
                    .SetColumnWidth("G:G", 10.4)
                Else
                    .SetColumnWidth("A:A", 13.8)
                    .SetColumnWidth("B:B", 30)
                    .SetColumnWidth("C:C", 9.4)
                    .SetColumnWidth("D:D", 10)
                    .SetColumnWidth("E:E", 0.0)
                    .SetColumnWidth("F:F", 10)
                    .SetColumnWidth("G:G", 10.4)
                End If

                If _udtPARAMS.StudentClassType = "V" Then
                    .InsertHeader("VIRTUAL SECTION SCORE REPORT - " & _udtPARAMS.SessionName & " (" & _udtPARAMS.Year & ")", "Center")
                    strStudLevel = "-"
                    strStudGroup = "-"

                ElseIf _udtPARAMS.StudentClassType = "S" Then
                    .InsertHeader("ENHANCED VIRTUAL SECTION SCORE REPORT - " & _udtPARAMS.SessionName & " (" & _udtPARAMS.Year & ")", "Center")
                    ' The text after the first "-" is used, so "01 - MATHS" gives "MATHS". With no
                    ' "-", InStr returns 0 and Mid keeps the whole string.
                    strStudLevel = Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim
                    strStudGroup = Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim

                Else
                    .InsertHeader("SECTION SCORE REPORT - " & _udtPARAMS.SchoolLevelPrefix & " " & _udtPARAMS.StudentLevel & "-" & _udtPARAMS.StudentClass & " (" & _udtPARAMS.Year & ")", "Center")
                    strStudLevel = Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim
                    strStudGroup = Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim

                End If

                ' For "V" reports B1 and B2 show "-". The left footer uses the full list count
                ' here and is written again after the loop for "S" with the filtered count.
                .WriteCell("B1", strStudLevel)
                .WriteCell("B2", strStudGroup)
                .WriteCell("F1", "Date : " & Format(Now, "dd/MM/yyyy") & " ")
                .InsertFooter("Number of Student (s) : " & _udtPARAMS.oListView.Items.Count, "Left")
                .InsertFooter("# " & Format(Now, "dd/MM/yyyy HH:mm:ss"), "Right")

                ' Class type "C" narrows the query by class and by subject and test code numbers
                ' from CodeNumber, "S" narrows it by level, and other types use only year, type
                ' and session.
                If _udtPARAMS.TotSection > 0 Then
                    Dim rsData1 As New ADODB.Recordset
                    If _udtPARAMS.StudentClassType = "C" Then
                        strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(_udtPARAMS.Year) & " AND ClassType = '" & Replace(_udtPARAMS.StudentClassType, "'", "''") & _
                        "' AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' AND SSID = " & _udtPARAMS.SessionNo & _
                        " AND StudClass = '" & Replace(_udtPARAMS.StudentClass, "'", "''") & "' AND Subject = '" & CodeNumber(1, strStudLevel) & "' " & _
                        " AND Test = '" & CodeNumber(2, strStudGroup) & "' "
                    ElseIf _udtPARAMS.StudentClassType = "S" Then
                        strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(_udtPARAMS.Year) & " AND ClassType = '" & Replace(_udtPARAMS.StudentClassType, "'", "''") & _
                        "' AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' AND SSID = " & _udtPARAMS.SessionNo
                    Else
                        strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(_udtPARAMS.Year) & " AND ClassType = '" & Replace(_udtPARAMS.StudentClassType, "'", "''") & _
                        "' AND SSID = " & _udtPARAMS.SessionNo
                    End If
                    If dBRunSQLQuery(rsData1, strSQL) Then
                        While rsData1.EOF = False
                            If Not IsDBNull(rsData1.Fields("SECID").Value) Then
                                If rsData1.Fields("SECID").Value <> "" Then
                                    ' SECID and SECName are pipe-separated lists. The loop stops
                                    ' at Length - 2, so the last split element is left out; with
                                    ' "S1|S2|" that element is the empty string after the trailing
                                    ' pipe. Exit While stops at the first usable record.
                                    TSectionCode = Split(rsData1.Fields("SECID").Value, "|", -1, CompareMethod.Text)
                                    If Not IsDBNull(rsData1.Fields("SECName").Value) Then
                                        If rsData1.Fields("SECName").Value <> "" Then
                                            TSectionName = Split(rsData1.Fields("SECName").Value, "|", -1, CompareMethod.Text)
                                            For iCol = 0 To TSectionCode.Length - 2
                                                sTSectionTitle &= TSectionName(iCol) & vbTab
                                            Next
                                            Exit While
                                        End If
                                    End If
                                End If
                            End If
                            rsData1.MoveNext()
                        End While
                    End If
                    rsData1.Close()
                    rsData1 = Nothing
                    ' The titles are pasted as one tab-separated string at H7, in the row just
                    ' above the first data row (row 8), matching the marks appended to each
                    ' student row.
                    .PasteCell("H7", sTSectionTitle)
                End If

                Call PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintSecScoreReport --1")
                iRowNo = 0
                For i = 0 To _udtPARAMS.oListView.Items.Count - 1
                    ' SubItems(1) of the current row is shown in the status form as progress.
                    oForm.lblPRGMSG.Text = "Generating Section Score Report, Please Wait .... " & _udtPARAMS.oListView.Items(i).SubItems(1).Text
                    oForm.lblPRGMSG.Refresh()

                    strStudDataOut = ""
                    ' Level "V" is printed as blank in the level column.
                    strStudLevel = IIf(_udtPARAMS.StudentLevel = "V", "", _udtPARAMS.StudentLevel)
                    strStudClass = _udtPARAMS.StudentClass
                    strStudGroup = ""
                    strClassBandList = ""
                    ' For "S", class and group are taken from each row's SubItems 1 and 2 and
                    ' passed to OKToPrintCB to filter the row.
                    If _udtPARAMS.StudentClassType = "S" Then
                        strStudClass = _udtPARAMS.oListView.Items(i).SubItems(1).Text
                        strStudGroup = _udtPARAMS.oListView.Items(i).SubItems(2).Text
                    End If

                    ' Score (SubItems 5) and percentage (SubItems 6) totals and iTotNoOfStudent
                    ' grow only for included rows, and they feed the averages written to B3.
                    If _udtPARAMS.StudentClassType = "S" Then
                        'For Student Class Uses Different Printing Arr
                        If OKToPrintCB(strStudClass, strStudGroup, SelCBPrint) Then
                            sTotalScore = sTotalScore + Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text)
                            sPercentage = sPercentage + Val(_udtPARAMS.oListView.Items(i).SubItems(6).Text)


                            ' Section marks are reset for every student so totals do not carry
                            ' over from the previous row.
                            For J = 0 To _udtPARAMS.TotSection - 1
                                sTSectionMark(J) = 0.0
                            Next
                            ' Only questions with a non-blank key are scored. Question j's answer
                            ' is in SubItems(j + 6), so question 1 is in subitem 7. A question in
                            ' section "Algebra" whose Correct weight is 2 adds 2 to the "Algebra"
                            ' slot when answered correctly. Names must match exactly, and a
                            ' question whose section is not in TSectionName adds nothing.
                            For j = 1 To _udtPARAMS.MaxNoOfQns
                                If _udtPARAMS.Answer(j).Trim <> "" Then
                                    cTempA = _udtPARAMS.oListView.Items(i).SubItems(j + 6).Text.Trim
                                    atempA = CheckAns(j, cTempA)
                                    For k = 0 To _udtPARAMS.TotSection - 1
                                        If TSectionName(k) = _udtPARAMS.SectionName(j) Then
                                            sTSectionMark(k) += atempA
                                        End If
                                    Next
                                End If
                            Next

                            'Writing to Excel
                            iTotNoOfStudent = iTotNoOfStudent + 1 'Cal No of Student In Each Sheet
                            ' sHighestScore starts at 0, the default for Single, so it rises only
                            ' for scores above zero.
                            If Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text) > sHighestScore Then sHighestScore = Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text)

                        End If
                    Else
                        'Get Total Score
                        sTotalScore = sTotalScore + Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text)
                        sPercentage = sPercentage + Val(_udtPARAMS.oListView.Items(i).SubItems(6).Text)

                        ' Every non-"S" row is included, and it is scored the same way as in the
                        ' "S" branch.
                        For J = 0 To _udtPARAMS.TotSection - 1
                            sTSectionMark(J) = 0.0
                        Next
                        For j = 1 To _udtPARAMS.MaxNoOfQns
                            If _udtPARAMS.Answer(j).Trim <> "" Then
                                cTempA = _udtPARAMS.oListView.Items(i).SubItems(j + 6).Text.Trim
                                atempA = CheckAns(j, cTempA)
                                For k = 0 To _udtPARAMS.TotSection - 1
                                    If TSectionName(k) = _udtPARAMS.SectionName(j) Then
                                        sTSectionMark(k) += atempA
                                    End If
                                Next
                            End If
                        Next
                        If Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text) > sHighestScore Then sHighestScore = Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text)
                    End If

                    'Assigning the value
                    sTSectionTitle = ""
                    ' sTSectionTitle is reused here as the buffer for this student's marks, since
                    ' the titles were already pasted.
                    For iCol = 0 To _udtPARAMS.TotSection - 1
                        sTSectionTitle &= sTSectionMark(iCol) & vbTab
                    Next

                    ' Band text is split on "|": element 1 is the level and element 2 the class.
                    ' For level "V" the class is padded to three digits, so "7" becomes "007".
                    ' strStudClass may now hold this band value, and that is the value the paste
                    ' check below passes to OKToPrintCB.
                    If _udtPARAMS.oListView.Items(i).SubItems(iColIDxSSBand).Text.Trim <> "" Then
                        strData = Split(_udtPARAMS.oListView.Items(i).SubItems(iColIDxSSBand).Text, "|", -1, CompareMethod.Text)

                        If strData(1) = "V" Then
                            strStudLevel = "V"
                            strStudClass = Format(Val(strData(2)), "000")
                        Else
                            strStudLevel = strData(1)
                            strStudClass = strData(2)
                        End If
                        ' The name in this branch is ptyStudentName, read after StudentInfo is
                        ' called with the id, class and band text. The other branch gets the name
                        ' from StudentName.
                        Call StudentInfo(_udtPARAMS.oListView.Items(i).SubItems(3).Text, _udtPARAMS.oListView.Items(i).SubItems(icolIdxSSClass).Text, _udtPARAMS.oListView.Items(i).SubItems(iColIDxSSBand).Text)
                        strStudDataOut = _udtPARAMS.oListView.Items(i).SubItems(3).Text & vbTab & ptyStudentName & vbTab & strStudLevel & vbTab & strStudClass & vbTab & strStudGroup & vbTab & _udtPARAMS.oListView.Items(i).SubItems(5).Text & vbTab & _udtPARAMS.oListView.Items(i).SubItems(6).Text & vbTab & sTSectionTitle
                    Else
                        strStudDataOut = _udtPARAMS.oListView.Items(i).SubItems(3).Text & vbTab & StudentName(_udtPARAMS.oListView.Items(i).SubItems(3).Text, _udtPARAMS.oListView.Items(i).SubItems(icolIdxSSClass).Text, strStudClass) & vbTab & strStudLevel & vbTab & strStudClass & vbTab & strStudGroup & vbTab & _udtPARAMS.oListView.Items(i).SubItems(5).Text & vbTab & _udtPARAMS.oListView.Items(i).SubItems(6).Text & vbTab & sTSectionTitle
                    End If

                    Call PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintSecScoreReport --2")

                    ' Paste the data
                    If _udtPARAMS.StudentClassType = "S" Then
                        ' Included "S" rows are written one after another from row 8 using iRowNo,
                        ' so skipped rows leave no gaps. Other types write list row i to sheet row
                        ' i + 8.
                        If OKToPrintCB(strStudClass, strStudGroup, SelCBPrint) Then
                            .PasteCell("A" & (iRowNo + 8), strStudDataOut)
                            iRowNo = iRowNo + 1
                        End If
                    Else
                        .PasteCell("A" & (i + 8), strStudDataOut)
                    End If

                Next

                Call PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintSecScoreReport --3")
                'Highest Score Definition
                sLowestScore = sHighestScore
                For i = 0 To _udtPARAMS.oListView.Items.Count - 1
                    If _udtPARAMS.StudentClassType = "S" Then
                        strStudClass = _udtPARAMS.oListView.Items(i).SubItems(1).Text
                        strStudGroup = _udtPARAMS.oListView.Items(i).SubItems(2).Text
                    End If
                    If _udtPARAMS.StudentClassType = "S" Then
                        'For Student Class Uses Different Printing Arr
                        If OKToPrintCB(strStudClass, strStudGroup, SelCBPrint) Then
                            If Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text) < sLowestScore Then sLowestScore = Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text)
                        End If
                    Else
                        If Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text) < sLowestScore Then sLowestScore = Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text)
                    End If
                Next

                'Average Score 
                If _udtPARAMS.StudentClassType = "S" Then
                    ' "S" averages over the included count, and other types over the whole list. A
                    ' total of 175 over 3 students is written as "58.33".
                    .WriteCell("B3", Format(sTotalScore / iTotNoOfStudent, "0.00") & "  (" & Format(sPercentage / iTotNoOfStudent, "0.00") & "%)")
                Else
                    .WriteCell("B3", Format(sTotalScore / _udtPARAMS.oListView.Items.Count, "0.00") & "  (" & Format(sPercentage / _udtPARAMS.oListView.Items.Count, "0.00") & "%)")
                End If

                .WriteCell("B4", sHighestScore)
                .WriteCell("B5", sLowestScore)
            End With

            Call PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintSecScoreReport --4")

            With oEXCEL
                ' Replaces the left footer for "S" with the number of rows actually written.
                If _udtPARAMS.StudentClassType = "S" Then cEXCEL.InsertFooter("Number of Student (s) : " & iTotNoOfStudent, "Left")
                ' A1 is selected before saving, so it is the active cell when the file is
                ' reopened.
                .Range("A1").Select()
            End With

            'Save Excel File
            cEXCEL.ExcelSaveWorkBook(strExcelFile)
            ' The workbook is closed, Excel is quit and the COM object is released before the
            ' preview. bExcelStarted is then cleared so a later error does not quit Excel again.
            cEXCEL.ExcelCloseWorkBook()
            oEXCEL.Quit()

            System.Runtime.InteropServices.Marshal.ReleaseComObject(oEXCEL)
            bExcelStarted = False

            oForm.Close()

            ' The preview opens the saved file, after Excel has been released.
            If pRptPreview Then cEXCEL.PreviewReport(strExcelFile, "SectionScore-Report")

            strGenerate = True
            Call PlusLog("+TORRERO8:D:TORRERO8RptLIb: PrintSecScoreReport:x")

        Catch ex As Exception
            ' Excel is quit only if it was started and not already released, and the status form
            ' is closed only if it exists and is still open.
            If bExcelStarted Then
                QuitExcel()
                bExcelStarted = False
            End If
            If oForm IsNot Nothing AndAlso Not oForm.IsDisposed Then oForm.Close()
            Call A_log("TORRERO8:D:TORRERO8RptLIb: PrintSecScoreReport:Exerror", ex, True)
            MsgBox("TORRERO8:D:TORRERO8RptLIb: PrintSecScoreReport:Exerror  " & ex.Message, MsgBoxStyle.Information, msgtitle)
        End Try

        oForm = Nothing

    End Sub


    ''' <summary>
    ''' Returns the CodeNo from CODES for the given code type and exact description, with single
    ''' quotes doubled. It returns 0 when the query reports failure. Only the first returned record
    ''' is read. In this file type 1 is used for the subject and type 2 for the test.
    ''' </summary>
    Public Function CodeNumber(ByVal pCodeType As Short, ByVal pCodeName As String) As Short

        Dim rsData As New ADODB.Recordset
        Dim strSQL As String
        CodeNumber = 0
        Call PlusLog("+TORRERO8:D:TORRERO8RptLIb: CodeNumber~")
        strSQL = "SELECT CodeNo FROM CODES WHERE CodeType = " & pCodeType & " AND Description = '" & Replace(pCodeName, "'", "''") & "'"
        If dBRunSQLQuery(rsData, strSQL) Then CodeNumber = CShort(rsData.Fields(0).Value)
        rsData.Close()
        rsData = Nothing
        Call PlusLog("+TORRERO8:D:TORRERO8RptLIb: CodeNumber:x")
    End Function


    ''' <summary>
    ''' Scores one answer against the question's key. A non-empty answer other than "*" is correct
    ''' when the key string contains it, so key "AC" accepts "C" and also "AC", and it then gets the
    ''' question's Correct value; otherwise it gets Wrong. An empty answer gets Blank, and "*" gets
    ''' Multiple. The caller trims the answer, so an answer of spaces counts as blank.
    ''' </summary>
    Private Function CheckAns(ByRef pintQN As Short, ByRef pAnswer As String) As Single
        'Purpose    :   To check the answer in the Scanform and Class Answer Key
        '               Called From (i) ExamProgressReport
        '                           (ii) DBCreateScanFormTmp
        'Parameter  :   pintQn   ->  QuestionNumber (1 to 80)
        '               pAnswer ->  Scanned Answer 
        '                           (i)   Blank, Space means Blank (i.e. B)
        '                           (ii)  Single Alphabet means Mark (i.e. A)
        '                           (iii) More than 1 Alphabet means Wrong (i.e. AB)
        Dim sngPoint As Single = 0.0
        Dim strStatus As String = ""
        Call PlusLog("+TORRERO8:D: TORRERO8RptLIb:CheckAns~")
        Dim Correct As Boolean = False

        With _udtPARAMS
            If pAnswer <> "" And pAnswer <> "*" Then
                If .Answer(pintQN).Contains(pAnswer) Then
                    strStatus = "C"
                    sngPoint = .Correct(pintQN)
                Else
                    strStatus = "W"
                    sngPoint = .Wrong(pintQN)
                End If

            Else
                If pAnswer = "" Then
                    strStatus = "B"
                    sngPoint = .Blank(pintQN)
                ElseIf pAnswer = "*" Then
                    strStatus = "*"
                    sngPoint = .Multiple(pintQN)
                End If
            End If
        End With
        CheckAns = sngPoint
        Call PlusLog("+TORRERO8:D:TORRERO8RptLIb: CheckAns:x")
    End Function

End Class 'TORRERO8RptLIB
