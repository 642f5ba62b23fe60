' Builds the Item Analysis By Level Excel report for one year, level, subject and test. It pools
' each question's response counts across several classes. The single method first lists the
' matching class sessions that have scan data and the same answer key in a frmMerge checklist. It
' goes on only if the user confirms and the shared CSELECT collection is not empty. For each
' chosen class it parses the '~' and '|' delimited result of GetAnalysisCount into nine running
' totals per question. It then writes one row per question, a total student count and a class list
' into a workbook opened from the RptIA1.xls template through cEXCEL, saves and quits Excel, and
' optionally previews the file.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports ADODB
Imports System.IO

Partial Public Class TORRERO8RptLIB

#Region "Item Analysis Report - By Level"

    ''' <summary>
    ''' Runs only when _udtPARAMS.StudentClassType is "C"; for any other type it just logs and
    ''' returns. A finished report sets strGenerate, a cancelled or empty selection sets
    ''' strGenerateCancel, and pRptPreview decides whether the saved file is then previewed.
    ''' </summary>
    Public Sub PrintIAByLevelReport(ByVal pRptPreview As Boolean)

        Dim strReportSampleFrmPath As String
        Dim strReportFile As String
        Dim strTemplateFile As String
        Dim objStatusFrm As frmStatus
        Dim strSpace As String
        Dim strRow As String
        Dim isCriteriaPresent As Boolean
        ' The nine count arrays hold the sums of fields 1 to 9 of each class's analysis result for
        ' each question index 0 to MaxNoOfQns - 1, across all selected classes.
        Dim intUCount As Integer()
        Dim intLCount As Integer()
        Dim intMCount As Integer()
        Dim intRCount As Integer()
        Dim intXCount As Integer()
        Dim intACount As Integer()
        Dim intBCount As Integer()
        Dim intCCount As Integer()
        Dim intDCount As Integer()
        Dim spwAnswer As String
        Dim ResponseLine As String


        Dim rsSelect As Recordset
        Dim intLoop As Short
        Dim X As Integer
        Dim strTempSession As String
        Dim strClass As String
        Dim tempS As String
        Dim isExist As Boolean
        Dim StudClass() As String
        Dim lngTotalStudent As Long
        Dim strSplit() As String
        Dim strTotalStudent As String
        Dim CriteriaType As String
        Dim intLEV As Short

        Dim SSBList() As String
        Dim StudentSubject() As String
        Dim StudList() As String
        Dim StudentTest() As String

        Dim intSubject As Integer
        Dim intTest As Integer

        Dim oForm As frmMerge

        Dim intLoop1 As Short
        Dim intLoop2 As Short
        Dim blnExcelOpen As Boolean = False


        'Set The Parameters

        strTemplateFile = _udtPARAMS.AppPath & "RptIA1.xls"

        isCriteriaPresent = False

        tempS = ""

        ResponseLine = ""

        CriteriaType = ""

        oForm = New frmMerge

        isExist = False

        strTempSession = ""

        intLEV = 0

        lngTotalStudent = 0

        ' Subject and test strings are split on "-". The leading part gives the numeric code for
        ' the query and the second part goes into the file name, so "3-Mathematics" gives
        ' intSubject 3 and "Mathematics".
        strSplit = Split(_udtPARAMS.StudentSubject, "-")

        StudentTest = Split(_udtPARAMS.StudentTest, "-")

        intSubject = Val(strSplit(0))

        intTest = Val(StudentTest(0))

        strClass = ""

        PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIAByLevelReport~")

        Try

            ' Under Option Compare Text this comparison also accepts a lower-case "c".
            If _udtPARAMS.StudentClassType = "C" Then

                CSELECT = New Collection

                With oForm

                    rsSelect = New Recordset

                    Dim lngSSID As Long

                    ' The level is quoted with single quotes doubled, and the year, subject and
                    ' test codes come from Val. A session is added only if its class has scan data
                    ' for its SSID and shares the answer key. It is added pre-checked as "(prefix
                    ' class) NNN-subject-test", with the SSID padded to three digits.
                    If dBRunSQLQuery(rsSelect, "SELECT DISTINCT Yr,StudClass,Subject,Test FROM TSESSION WHERE Yr = " & Val(_udtPARAMS.Year) & " AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' AND Subject = '" & intSubject & "' AND Test = '" & intTest & "' AND ClassType = 'C'") Then

                        While Not rsSelect.EOF

                            lngSSID = GetSSID(rsSelect.Fields("Subject").Value, rsSelect.Fields("Test").Value, rsSelect.Fields("StudClass").Value)

                            If ScanDataExist(lngSSID, rsSelect.Fields("StudClass").Value) Then

                                If SameAnskey(lngSSID, rsSelect.Fields("StudClass").Value) Then

                                    .chkLBCLASSLIST.Items.Add("(" & _udtPARAMS.SchoolClassPrefix & " " & rsSelect.Fields("StudClass").Value & ") " & Format(lngSSID, "000") & "-" & CodeName(1, rsSelect.Fields("Subject").Value) & "-" & CodeName(2, rsSelect.Fields("Test").Value), True)

                                End If

                            End If

                            rsSelect.MoveNext()

                        End While

                        rsSelect.Close()

                    End If

                    rsSelect = Nothing

                    ' If no class qualifies, the dialog is never shown, isExist stays False and
                    ' the method cancels below.
                    If .chkLBCLASSLIST.Items.Count > 0 Then

                        .Text = _udtPARAMS.StudentLevel & " ( " & _udtPARAMS.Year & " )"

                        .Label2.Text = "The following classes has the same answer key as (Year : " & _udtPARAMS.Year & " " & _udtPARAMS.SchoolLevelPrefix & " " & _udtPARAMS.StudentLevel & " Class " & _udtPARAMS.StudentClass & ") " & vbNewLine & _udtPARAMS.SessionName

                        ' Places the dialog beside the calling form, aligned to its top edge.
                        .Top = _udtPARAMS.oForm.Top
                        .Left = _udtPARAMS.oForm.Left + _udtPARAMS.oForm.Width


                        .Text = "Print Selection For Item Analysis By Level Report"
                        .Height = 417

                        .ShowDialog()

                        ' Nothing in this method adds to CSELECT. The report goes ahead only when
                        ' the dialog returns OK and CSELECT holds at least one entry by then.
                        If .OK Then

                            If CSELECT.Count > 0 Then

                                isExist = True

                            End If

                        End If

                    End If

                    .Close()

                End With

                oForm = Nothing

                ' Lets pending window messages run so the closed dialog is cleared from the screen
                ' before the Excel work starts.
                System.Windows.Forms.Application.DoEvents()

                ' Cancelling drops CSELECT and flags strGenerateCancel before any file or Excel
                ' instance is touched.
                If Not isExist Then

                    CSELECT = Nothing
                    strGenerateCancel = True
                    Exit Sub

                End If

                With _udtPARAMS

                    ' strSplit still holds the subject parts here. It is reused for question
                    ' fields later, so the file name has to be built first.
                    strReportFile = .ReportPath & "Item Analysis By Level - " & .Year & "-" & .StudentLevel & "-" & strSplit(1) & "-" & StudentTest(1) & cEXCEL.ExcelFileExt

                End With

                ' Any earlier report with the same name is removed before the new workbook is
                ' saved under it.
                If System.IO.File.Exists(strReportFile) Then

                    System.IO.File.Delete(strReportFile)

                End If

                objStatusFrm = New frmStatus
                With objStatusFrm

                    .lblPRGMSG.Text = "   Generating Item Analysis By Level Report, Please Wait .... "

                    .Show()
                    .Refresh()

                End With

                oEXCEL = CreateObject("Excel.Application")
                ' blnExcelOpen is set straight after creation so that the Catch quits this
                ' instance if any later step fails.
                blnExcelOpen = True

                cEXCEL.ExcelOpenWorkBook(strTemplateFile)

                cEXCEL.SetTopMargin(70)


                '8.0.0.0002 added
                cEXCEL.InsertHeader(vbLf & vbLf & _udtPARAMS.SchoolLevelPrefix & " " & _udtPARAMS.StudentLevel & " (" & _udtPARAMS.Year & ")", "Left")
                ' The right header takes the text after the first "-" of the subject and test
                ' strings, joined by "-", for example "Mathematics-Term1".
                cEXCEL.InsertHeader(vbLf & vbLf & "" & Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-") + 1).Trim & "-" & Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-") + 1).Trim, "Right")


                'check is there any criteria in the objects
                'If not no need to show the criteria
                For X = 1 To _udtPARAMS.MaxNoOfQns
                    ' Question X's value sits in SubItems(6 + X) of the first list view row. One
                    ' numeric value that is not "-" is enough to switch the whole report to
                    ' numbered options.
                    If _udtPARAMS.oListView.Items(0).SubItems(6 + X).Text.Trim <> "-" Then
                        If IsNumeric(_udtPARAMS.oListView.Items(0).SubItems(6 + X).Text.Trim) Then
                            isCriteriaPresent = True
                            Exit For
                        End If
                    End If
                Next X


                If isCriteriaPresent Then ' only write the criteria headers when there is any criteria going to be print

                    ' With numbered options, cells B2 to F2 are overwritten with 1 to 5, matching
                    ' the digits looked for in the answer key below.
                    oEXCEL.Sheets("IA-Report").Select()

                    cEXCEL.WriteCell("B2", "1")
                    cEXCEL.WriteCell("C2", "2")
                    cEXCEL.WriteCell("D2", "3")
                    cEXCEL.WriteCell("E2", "4")
                    cEXCEL.WriteCell("F2", "5")

                End If

                ' ReDim to MaxNoOfQns gives MaxNoOfQns + 1 elements. Only indices 0 to MaxNoOfQns
                ' - 1 are used, one per question.
                ReDim intUCount(_udtPARAMS.MaxNoOfQns)
                ReDim intLCount(_udtPARAMS.MaxNoOfQns)
                ReDim intMCount(_udtPARAMS.MaxNoOfQns)
                ReDim intRCount(_udtPARAMS.MaxNoOfQns)
                ReDim intXCount(_udtPARAMS.MaxNoOfQns)
                ReDim intACount(_udtPARAMS.MaxNoOfQns)
                ReDim intBCount(_udtPARAMS.MaxNoOfQns)
                ReDim intCCount(_udtPARAMS.MaxNoOfQns)
                ReDim intDCount(_udtPARAMS.MaxNoOfQns)

                ' StudList is filled from index 1 to match the 1-based CSELECT, leaving element 0
                ' unused.
                ReDim StudList(CSELECT.Count)
                For intLoop = 0 To _udtPARAMS.MaxNoOfQns - 1
                    intUCount(intLoop) = 0
                    intLCount(intLoop) = 0
                    intMCount(intLoop) = 0
                    intRCount(intLoop) = 0
                    intXCount(intLoop) = 0
                    intACount(intLoop) = 0
                    intBCount(intLoop) = 0
                    intCCount(intLoop) = 0
                    intDCount(intLoop) = 0


                Next

                For X = 1 To CSELECT.Count
                    ' Each entry reads "(prefix class) NNN-...". With prefix "Class" and entry
                    ' "(Class 3A) 012-Maths-T1", the text up to ")" is "(Class 3A)". Removing
                    ' "(Class" and trimming gives "3A)", and dropping the last character leaves
                    ' "3A".
                    strClass = Replace(Left(CSELECT(X), InStr(CSELECT(X), ")")), "(" & _udtPARAMS.SchoolClassPrefix, "").Trim
                    strClass = Left(strClass, strClass.Length - 1)
                    ' strRow is the first three characters after ")" (the zero-padded SSID, "012"
                    ' in that example) plus a line break. It is passed with the class to
                    ' GetAnalysisCount.
                    strRow = Left(Mid(CSELECT(X), InStr(CSELECT(X), ")") + 1).Trim, 3) & vbNewLine


                    objStatusFrm.lblPRGMSG.Text = "   Generating Item Analysis By Level Report, Please Wait .... Class " & strClass
                    objStatusFrm.lblPRGMSG.Refresh()

                    '8.0.0.6 added
                    tempS = ""

                    'Start getting the Analysis Count of Each Question and Response and group option.
                    tempS = GetAnalysisCount(strClass, strRow)

                    ' The result is split on "~". Element 0 is the class's student count, and
                    ' element k holds question k's fields separated by "|"; fields 1 to 9 are
                    ' summed below.
                    StudClass = Split(tempS, "~")

                    StudList(X) = strClass & vbTab & vbTab & vbTab & vbTab & StudClass(0) & " Student(s)"

                    ' Under Option Strict Off the count string is converted implicitly, and a
                    ' non-numeric count raises an exception that ends in the Catch.
                    lngTotalStudent = lngTotalStudent + StudClass(0)

                    'Get The Analysis for each Class

                    For intLoop1 = 0 To _udtPARAMS.MaxNoOfQns - 1

                        spwAnswer = _udtPARAMS.Answer(intLoop1 + 1)

                        ' Overwrites strSplit with the fields of question intLoop1 + 1; field 0 is
                        ' not read.
                        strSplit = Split(StudClass(intLoop1 + 1), "|")

                        'Calculating the analysis count
                        If spwAnswer.Trim <> "" Then

                            For intLoop2 = 1 To 9
                                Select Case intLoop2

                                    Case 1   '8.0.0.0002 'u'

                                        intUCount(intLoop1) = intUCount(intLoop1) + Val(strSplit(1))

                                    Case 2   '8.0.0.0002 'l'

                                        intLCount(intLoop1) = intLCount(intLoop1) + Val(strSplit(2))

                                    Case 3   '8.0.0.0002 'm'

                                        intMCount(intLoop1) = intMCount(intLoop1) + Val(strSplit(3))

                                    Case 4   '8.0.0.0002 'r'

                                        intRCount(intLoop1) = intRCount(intLoop1) + Val(strSplit(4))

                                    Case 5   '8.0.0.0002 'x'

                                        intXCount(intLoop1) = intXCount(intLoop1) + Val(strSplit(5))

                                    Case 6 '8.0.0.0002 'A'

                                        intACount(intLoop1) = intACount(intLoop1) + Val(strSplit(6))

                                    Case 7 '8.0.0.0002 'B

                                        intBCount(intLoop1) = intBCount(intLoop1) + Val(strSplit(7))

                                    ' Field 8 goes into intDCount and field 9 into intCCount. The
                                    ' output line prints intDCount before intCCount, so the sheet
                                    ' shows fields 6 to 9 in the order they were received.
                                    Case 8

                                        intDCount(intLoop1) = intDCount(intLoop1) + Val(strSplit(8)) '8.0.0.0002 'C

                                    Case 9

                                        intCCount(intLoop1) = intCCount(intLoop1) + Val(strSplit(9)) '8.0.0.0002 'D

                                End Select

                            Next

                        End If

                    Next

                    '8.0.0.0002end

                Next


                'now print the Ans, u ,l,m,r,x,A,B,C,D,E
                For intLoop1 = 0 To _udtPARAMS.MaxNoOfQns - 1

                    spwAnswer = _udtPARAMS.Answer(intLoop1 + 1)

                    strSpace = ""

                    ' Each answered question becomes one tab-separated line: its number, the five
                    ' option counts, then the four counts from fields 6 to 9.
                    If spwAnswer.Trim <> "" Then


                        ' A count is wrapped in brackets when the answer key contains its option:
                        ' digits 1 to 5 with numbered options, letters A to E otherwise. For
                        ' answer "B" and 12 in the second count, that column shows "(12)".
                        ' Contains is case-sensitive whatever Option Compare says.
                        If isCriteriaPresent Then


                            strSpace = intLoop1 + 1 & vbTab & _
                            IIf(spwAnswer.Contains("1") And intUCount(intLoop1) >= 0, "(" & intUCount(intLoop1) & ")", intUCount(intLoop1)) & vbTab & _
                            IIf(spwAnswer.Contains("2") And intLCount(intLoop1) >= 0, "(" & intLCount(intLoop1) & ")", intLCount(intLoop1)) & vbTab & _
                            IIf(spwAnswer.Contains("3") And intMCount(intLoop1) >= 0, "(" & intMCount(intLoop1) & ")", intMCount(intLoop1)) & vbTab & _
                            IIf(spwAnswer.Contains("4") And intRCount(intLoop1) >= 0, "(" & intRCount(intLoop1) & ")", intRCount(intLoop1)) & vbTab & _
                            IIf(spwAnswer.Contains("5") And intXCount(intLoop1) >= 0, "(" & intXCount(intLoop1) & ")", intXCount(intLoop1)) & vbTab & _
                            intACount(intLoop1) & vbTab & intBCount(intLoop1) & vbTab & intDCount(intLoop1) & vbTab & intCCount(intLoop1)

                        Else

                            strSpace = intLoop1 + 1 & vbTab & _
                            IIf(spwAnswer.Contains("A") And intUCount(intLoop1) >= 0, "(" & intUCount(intLoop1) & ")", intUCount(intLoop1)) & vbTab & _
                            IIf(spwAnswer.Contains("B") And intLCount(intLoop1) >= 0, "(" & intLCount(intLoop1) & ")", intLCount(intLoop1)) & vbTab & _
                            IIf(spwAnswer.Contains("C") And intMCount(intLoop1) >= 0, "(" & intMCount(intLoop1) & ")", intMCount(intLoop1)) & vbTab & _
                            IIf(spwAnswer.Contains("D") And intRCount(intLoop1) >= 0, "(" & intRCount(intLoop1) & ")", intRCount(intLoop1)) & vbTab & _
                            IIf(spwAnswer.Contains("E") And intXCount(intLoop1) >= 0, "(" & intXCount(intLoop1) & ")", intXCount(intLoop1)) & vbTab & _
                            intACount(intLoop1) & vbTab & intBCount(intLoop1) & vbTab & intDCount(intLoop1) & vbTab & intCCount(intLoop1)

                        End If

                    Else

                        ' A question without an answer key shows a dash in all nine value columns,
                        ' right-aligned over B to J.
                        strSpace = intLoop1 + 1 & vbTab & "- " & vbTab & "- " & vbTab & "- " & vbTab & "- " & vbTab & "- " & vbTab & "- " & vbTab & "- " & vbTab & "- " & vbTab & "- "

                        cEXCEL.SetCellAlignment("B" & intLoop1 + 3 & ":J" & (intLoop1 + 3), "R")
                    End If

                    ' Question n is written to row n + 2, so with 40 questions the rows run from 3
                    ' to 42.
                    cEXCEL.PasteCell("A" & intLoop1 + 3, strSpace)
                    cEXCEL.SetCellFont("A" & intLoop1 + 3, "Courier New", 9, False, 1)

                Next

                PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintIAByLevelReport: _1")
                strSpace = ""
                strSpace = "Total Student(s) : " & lngTotalStudent
                ' The summary sits below the question block. With 40 questions the total goes in
                ' row 45, "Classes Include" in row 47 and the classes from row 48.
                cEXCEL.PasteCell("A" & (_udtPARAMS.MaxNoOfQns + 5), strSpace)
                cEXCEL.SetCellAlignment("A" & (_udtPARAMS.MaxNoOfQns + 5), "L")
                cEXCEL.SetCellFont("A" & (_udtPARAMS.MaxNoOfQns + 5), "Arial", 9, True, 9)

                strSpace = ""
                strSpace = "Classes Include : "

                cEXCEL.PasteCell("A" & (_udtPARAMS.MaxNoOfQns + 7), strSpace)
                cEXCEL.SetCellAlignment("A" & (_udtPARAMS.MaxNoOfQns + 7), "L")
                cEXCEL.SetCellFont("A" & (_udtPARAMS.MaxNoOfQns + 7), "Arial", 9, True, 1)

                ' Each selected class gets its own row with its name and student count taken from
                ' StudList.
                For X = 1 To CSELECT.Count
                    strSpace = ""
                    strSpace = StudList(X)
                    cEXCEL.PasteCell("A" & (_udtPARAMS.MaxNoOfQns + 7 + (X)), strSpace)
                    cEXCEL.SetCellAlignment("A" & (_udtPARAMS.MaxNoOfQns + 7 + (X)), "L")
                    cEXCEL.SetCellFont("A" & (_udtPARAMS.MaxNoOfQns + 7 + (X)), "Arial", 9, True, 1)
                    cEXCEL.SetCellAlignment("E" & (_udtPARAMS.MaxNoOfQns + 7 + (X)), "L")
                    cEXCEL.SetCellFont("E" & (_udtPARAMS.MaxNoOfQns + 7 + (X)), "Arial", 9, True, 1)

                Next

                ' The footer carries the time the report was generated.
                cEXCEL.InsertFooter("# " & Format(Now, "dd/MM/yyyy HH:mm:ss"), "Right")

                With oEXCEL
                    ' A1 is selected before saving, so it is the active cell in the saved file.
                    .Range("A1").Select()

                    cEXCEL.ExcelSaveWorkBook(strReportFile)
                    cEXCEL.ExcelCloseWorkBook()

                    .Quit()
                End With

                ' Releasing the COM object and clearing blnExcelOpen keeps the Catch from quitting
                ' Excel a second time.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(oEXCEL)
                blnExcelOpen = False

                objStatusFrm.Close()


                ' The preview opens the saved file after this method's own Excel instance has
                ' quit.
                If pRptPreview Then

                    cEXCEL.PreviewReport(strReportFile, "IA-Report")

                End If

                strGenerate = True

            End If
            PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIAByLevelReport:x")
        Catch ex As Exception

            ' The status form may already be closed if the error came after the normal close,
            ' hence the IsDisposed check.
            If objStatusFrm IsNot Nothing AndAlso Not objStatusFrm.IsDisposed Then objStatusFrm.Close()
            If blnExcelOpen Then
                QuitExcel()
                blnExcelOpen = False
            End If
            A_log("TORRERO8:D: TORRERO8RptLIb: PrintIAByLevelReport: EXerror", ex, True)
            MsgBox(ex.Message, MsgBoxStyle.Information, msgtitle)

        End Try

        ' Reached on every path except the cancel exit, which returns earlier.
        objStatusFrm = Nothing

    End Sub

#End Region

End Class
