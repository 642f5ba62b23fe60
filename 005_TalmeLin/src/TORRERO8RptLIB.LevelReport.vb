' Builds an Excel report that lists every student of one level across the classes a user picks,
' with all of them scored against one answer key. PrintClassByLevel first lists the level's
' classes that have scan data and the same answer key for the chosen subject and test, and lets
' the user tick classes in a selection dialog. It then loads the current class's answer key into
' per-question arrays. Each ticked class's scanned responses are scored question by question,
' matched to names from the student list and pasted as rows into a workbook opened from the
' RptCLASS.xls template, with the average, highest and lowest score written above the rows. The
' workbook is saved under the report path, Excel is quit and released, and the file is optionally
' previewed; on an exception, Excel and the progress window are closed.
Imports ADODB
Imports Microsoft.Office

Imports System.Runtime.InteropServices
Imports System.IO

Imports System.IO.StringReader

Partial Public Class TORRERO8RptLIB

    ''' <summary>
    ''' pRptPreview only decides whether the saved workbook is opened afterwards. When setLevelMerge
    ''' stays False, the method sets strGenerateCancel and returns before any file is created.
    ''' </summary>
    Public Sub PrintClassByLevel(ByVal pRptPreview As Boolean)
        Dim _frmPRG As frmStatus, strFileName As String
        Dim strTemplateFile As String = _udtPARAMS.AppPath & "RptCLASS.xls"


        ' Per-question tables with 61 slots each, indexed from 0 in answer-key order. An answer
        ' key with more rows makes the load loop throw into the Catch block.
        Dim intSubjectScore(60) As Integer
        Dim intBlankScore(60) As Integer
        Dim intCorrectScore(60) As Integer
        Dim intWrongScore(60) As Integer
        Dim intQuestionNo(60) As Integer

        Dim strCorrectAnswer(60) As String
        Dim strAllAverage As String, strClass As String, strSubjectName As String, strTestName As String, intTotalItems As Integer
        Dim sub_total As Long = 0

        'PRINT REPORT CLASS
        Dim SLIST() As String, ScanFormID() As String
        Dim intSumScore As Long = 0, intSumPercent As Double = 0
        Dim totalReportItems As Integer, total_stud_tabs As Integer
        Dim highestScore As Integer = 0
        ' This is the seed for the minimum. The first student's score replaces it.
        Dim LowestScore As Integer = 100
        Dim blnExcelOpen As Boolean = False
        Dim allScore As Boolean = False
        Dim strExcelSheet As String = ""
        Dim strFilePath As String = ""
        Dim strStudLevel As String
        Dim strStudName As String
        Dim abc() As String, ddd() As String
        Dim tempResponse As String
        Dim strClassAns As String
        Dim strRowHeader As String
        Dim SLISTARRAY As Long
        Dim s2 As String
        Dim lngSSID As Long

        Dim mergeSecondSelectForm As New frmMerge    '(Print Selection Form)
        Dim setLevelMerge As Boolean = False
        Dim HeaderTitleClass As String = ""
        Dim SchFormIDByLevel As Short = 0
        Dim scanFormIDbyLevel As Long = 0
        Dim strSubject_StudFormID As String = "", strAnsKey_StudFormID As String = ""
        Dim strSubject As String = ""
        Dim iBCNT As Integer = 0
        ' StudentSubject and StudentTest are read as a number, a dash and a name. Val reads the
        ' leading number, so "12-ABC" gives 12, and index 1 later supplies "ABC" for the file
        ' name.
        Dim SchClassArray() As String = Split(_udtPARAMS.StudentSubject, "-", -1, CompareMethod.Text)
        Dim SchTestArray() As String = Split(_udtPARAMS.StudentTest, "-", -1, CompareMethod.Text)
        Dim intSubject As Integer = Val(SchClassArray(0))
        Dim intTest As Integer = Val(SchTestArray(0))
        Dim strSSTSnameHeader As String = ""

        PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintClassReportByLevel~  ")
        Try
            If _udtPARAMS.StudentClassType = "C" Then
                CSELECT = New Collection

                Dim rsSCHED = New Recordset
                ' If this query fails, the list stays empty, no dialog is shown, and the method
                ' cancels further down.
                If dBRunSQLQuery(rsSCHED, "SELECT DISTINCT Yr,StudClass,Subject,Test FROM TSESSION " _
                                         & "WHERE Yr = " & Val(_udtPARAMS.Year) _
                                         & " AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "'" _
                                         & " AND Subject = '" & intSubject & "'" _
                                         & " AND Test = '" & intTest & "'" _
                                         & " AND ClassType = 'C'") Then
                    strClassAns = _udtPARAMS.Year
                    strStudLevel = _udtPARAMS.StudentLevel
                    strSubjectName = _udtPARAMS.StudentSubject
                    strTestName = _udtPARAMS.StudentTest

                    SLISTARRAY = 0
                    While Not rsSCHED.EOF
                        lngSSID = GetSSID(rsSCHED.Fields("Subject").Value, rsSCHED.Fields("Test").Value, rsSCHED.Fields("StudClass").Value)

                        ' Only classes that pass both ScanDataExist and SameAnskey are offered,
                        ' because every chosen class is later scored against the single answer key
                        ' loaded for the current class.
                        If ScanDataExist(lngSSID, rsSCHED.Fields("StudClass").Value) Then
                            If SameAnskey(lngSSID, rsSCHED.Fields("StudClass").Value) Then
                                ' Items are added in the same order as SLIST and ScanFormID, so
                                ' item index ii maps straight to those arrays later; the True
                                ' argument pre-ticks every item.
                                mergeSecondSelectForm.chkLBCLASSLIST.Items.Add("(" & _udtPARAMS.SchoolClassPrefix & " " & rsSCHED.Fields("StudClass").Value & ") " & Format(lngSSID, "000") & "-" & CodeName(1, rsSCHED.Fields("Subject").Value) & "-" & CodeName(2, rsSCHED.Fields("Test").Value), True)
                                ' Growing to SLISTARRAY + 1 leaves one spare slot at the end; only
                                ' indexes below SLISTARRAY are filled.
                                ReDim Preserve SLIST(SLISTARRAY + 1)
                                ReDim Preserve ScanFormID(SLISTARRAY + 1)
                                SLIST(SLISTARRAY) = rsSCHED.Fields("StudClass").Value
                                ' The SSID is stored zero-padded to three digits, e.g. 7 becomes
                                ' "007"; Val turns it back into a number in the SCANFORM query.
                                ScanFormID(SLISTARRAY) = Format(lngSSID, "000")

                                SLISTARRAY += 1
                            End If
                        End If

                        rsSCHED.MoveNext()
                    End While
                    rsSCHED.Close()

                    totalReportItems = mergeSecondSelectForm.chkLBCLASSLIST.Items.Count
                End If
                rsSCHED = Nothing

                If mergeSecondSelectForm.chkLBCLASSLIST.Items.Count > 0 Then
                    mergeSecondSelectForm.Text = _udtPARAMS.StudentLevel & " ( " & _udtPARAMS.Year & " )"
                    mergeSecondSelectForm.Label2.Text = "The following classes has the same answer key as (Year : " & _udtPARAMS.Year & " " & _udtPARAMS.SchoolLevelPrefix & " " & _udtPARAMS.StudentLevel & " Class " & _udtPARAMS.StudentClass & ") " & vbNewLine & _udtPARAMS.SessionName
                    mergeSecondSelectForm.Top = _udtPARAMS.oForm.Top
                    ' Places the dialog against the right edge of the main form.
                    mergeSecondSelectForm.Left = _udtPARAMS.oForm.Left + (_udtPARAMS.oForm.Width)
                    mergeSecondSelectForm.Text = "Print Selection For Class Report By Level"
                    mergeSecondSelectForm.Height = 417
                    mergeSecondSelectForm.ShowDialog()

                    If mergeSecondSelectForm.OK Then
                        For ii As Integer = 0 To mergeSecondSelectForm.chkLBCLASSLIST.Items.Count - 1
                            If mergeSecondSelectForm.chkLBCLASSLIST.GetItemChecked(ii) Then

                                ' abc holds the ticked class names and ddd their padded SSIDs at
                                ' the same index; iBCNT counts them and bounds the scoring loop.
                                ReDim Preserve abc(iBCNT + 1)
                                ReDim Preserve ddd(iBCNT + 1)
                                abc(iBCNT) = SLIST(ii)
                                ddd(iBCNT) = ScanFormID(ii)
                                iBCNT += 1

                            End If
                        Next
                        ' setLevelMerge becomes True only when the dialog returned OK and CSELECT,
                        ' which starts empty in this branch, holds at least one entry.
                        If CSELECT.Count > 0 Then
                            setLevelMerge = True
                        End If
                    End If
                End If
                mergeSecondSelectForm.Close()
                mergeSecondSelectForm = Nothing

                ' Lets pending window messages run so the closed dialog disappears before the long
                ' work starts.
                System.Windows.Forms.Application.DoEvents()

                If setLevelMerge = False Then
                    CSELECT = Nothing
                    strGenerateCancel = True : Exit Sub
                End If

                With _udtPARAMS
                    strFileName = .ReportPath & "Class Report By Level - " & .Year & "-" & .StudentLevel & "-" & SchClassArray(1) & "-" & SchTestArray(1) & cEXCEL.ExcelFileExt
                End With
                ' A report for the same year, level, subject and test replaces any earlier file of
                ' that name.
                If System.IO.File.Exists(strFileName) Then File.Delete(strFileName)


                _frmPRG = New frmStatus()
                With _frmPRG
                    .lblPRGMSG.Text = "   Generating Class Report By Level, Please Wait .... "
                    .Show()
                    .Refresh()
                End With


                Dim rstSCNFORM As New Recordset
                ' The key comes from the current session and class only, ordered by question
                ' number, so index m matches field m of each Responses string.
                dBRunSQLQuery(rstSCNFORM, "SELECT * FROM ANSWERKEY " _
                                        & "WHERE Yr = " & Val(_udtPARAMS.Year) _
                                        & " AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' " _
                                        & "AND SSID = " & Val(_udtPARAMS.SessionNo) _
                                        & " AND StudClass = '" & Replace(_udtPARAMS.StudentClass, "'", "''") & "'  AND ClassType = 'C' ORDER BY QuestionNo")

                Dim m As Integer = 0
                intTotalItems = 0
                Do While Not rstSCNFORM.EOF
                    strCorrectAnswer(m) = rstSCNFORM.Fields("Answer").Value
                    intQuestionNo(m) = rstSCNFORM.Fields("QuestionNo").Value
                    intSubjectScore(m) = rstSCNFORM.Fields("MultipleScore").Value
                    intCorrectScore(m) = rstSCNFORM.Fields("CorrectScore").Value
                    intBlankScore(m) = rstSCNFORM.Fields("BlankScore").Value
                    intWrongScore(m) = rstSCNFORM.Fields("WrongScore").Value
                    ' Summing CorrectScore gives the highest reachable total, which is the
                    ' percentage denominator; e.g. 30 questions worth 1 each give 30.
                    intTotalItems += rstSCNFORM.Fields("CorrectScore").Value
                    m += 1
                    rstSCNFORM.MoveNext()
                Loop
                ' The number of questions scored per student comes from RecordCount.
                total_stud_tabs = rstSCNFORM.RecordCount
                rstSCNFORM.Close()
                rstSCNFORM = Nothing

                ' Keeps the trimmed text after the first dash, e.g. "12 - ABC" gives "ABC"; with
                ' no dash, InStr returns 0 and the whole value is kept.
                strSubject_StudFormID = Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim
                strAnsKey_StudFormID = Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim

                '====================================================================================
                'Create an Excel Object instance:
                oEXCEL = CreateObject("Excel.Application")
                ' Set right after creation so the Catch block knows Excel must be closed; if
                ' CreateObject fails, the flag stays False.
                blnExcelOpen = True
                'Open Workbook:
                cEXCEL.ExcelOpenWorkBook(strTemplateFile)

                PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintClassReportByLevel --5 ")

                'Set Column Width
                cEXCEL.SetColumnWidth("A:A", 6.5)
                cEXCEL.SetColumnWidth("B:B", 9.4)
                cEXCEL.SetColumnWidth("C:C", 9.4)
                cEXCEL.SetColumnWidth("D:D", 26.5)
                ' Width 0 hides column E, which receives the empty fifth field of each row.
                cEXCEL.SetColumnWidth("E:E", 0.0)
                cEXCEL.SetColumnWidth("F:F", 9.3)
                cEXCEL.SetColumnWidth("G:G", 9.5)

                ' Rows 3 to 5 of columns A and B are blanked before the summary labels go in; the
                ' summary values land in C3 to C5 at the end.
                cEXCEL.WriteCell("A3", "")
                cEXCEL.WriteCell("A4", "")
                cEXCEL.WriteCell("A5", "")
                cEXCEL.WriteCell("B3", "")
                cEXCEL.WriteCell("B4", "")
                cEXCEL.WriteCell("B5", "")
                'Write Informations
                cEXCEL.WriteCell("A1", "Level:")
                cEXCEL.WriteCell("C1", strStudLevel)

                cEXCEL.WriteCell("A2", "Subject & Test:")
                cEXCEL.WriteCell("C2", strSubject_StudFormID & " & " & strAnsKey_StudFormID)

                cEXCEL.WriteCell("A3", "Class Average")
                cEXCEL.WriteCell("A4", "Highest Score")
                cEXCEL.WriteCell("A5", "Lowest Score")

                cEXCEL.InsertHeader("CLASS REPORT BY LEVEL - " & _udtPARAMS.SessionName & " (" & _udtPARAMS.Year & ")", "Center")

                'paste the header
                strRowHeader = "SNo " & vbTab & "Class " & vbTab & "Student No" & vbTab & "Student Name" & vbTab & " -- " & vbTab & "Score" & vbTab & "Percentage"
                ' Seven tab-separated fields, one for each column A to G sized above; students
                ' start on row 8, just below this header.
                cEXCEL.PasteCell("A7", strRowHeader)

                cEXCEL.WriteCell("E1", "Date : ")
                cEXCEL.WriteCell("F1", Format(Now, "dd/MM/yyyy"))
                cEXCEL.InsertFooter("# " & Format(Now, "dd/MM/yyyy HH:mm:ss"), "Right")

                PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintClassReportByLevel --1")
                Dim iTTLSco As Integer = 0, iPCT As Double = 0

                ' Classes are processed in the order they were ticked, and the serial number and
                ' row keep counting across classes instead of restarting.
                For k As Integer = 0 To iBCNT - 1
                    Dim rstScanForm As New Recordset
                    dBRunSQLQuery(rstScanForm, "SELECT * FROM SCANFORM " _
                            & "WHERE Yr = " & Val(_udtPARAMS.Year) _
                            & " AND ClassType = 'C' AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "'" _
                            & " AND StudClass = '" & Replace(abc(k), "'", "''") & "' AND SSID = " & Val(ddd(k)) & " ORDER BY VAL(StudentNo) ")

                    Do While Not rstScanForm.EOF
                        For j As Integer = 0 To total_stud_tabs - 1
                            ' Field j of the pipe-separated responses is matched in case order: a
                            ' space is blank, "*" gets MultipleScore, a match with the key gets
                            ' CorrectScore, and anything else gets WrongScore. With keys A, C, D
                            ' and 1 point only for correct, "A|B| " totals 1. Too few fields makes
                            ' GetValue throw and ends the report in the Catch block.
                            tempResponse = rstScanForm.Fields("Responses").Value.Split("|").GetValue(j)
                            Select Case tempResponse
                                Case " "
                                    iTTLSco += intBlankScore(j)
                                Case "*"
                                    iTTLSco += intSubjectScore(j)
                                ' Because the blank and "*" cases come first, a key answer of " "
                                ' or "*" is scored by those cases, not by this one.
                                Case strCorrectAnswer(j)
                                    iTTLSco += intCorrectScore(j)
                                Case Else
                                    iTTLSco += intWrongScore(j)
                            End Select
                        Next
                        Dim rstSTUDLIST As New Recordset
                        ' The name is looked up for each student by registration number within the
                        ' same year, level and class.
                        dBRunSQLQuery(rstSTUDLIST, "SELECT StudName FROM STUDLIST " _
                                & "WHERE Yr = " & Val(_udtPARAMS.Year) _
                                & " AND ClassType = 'C' AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "'" _
                                & " AND StudClass = '" & Replace(abc(k), "'", "''") & "' AND StudRegNo = '" & Replace(rstScanForm.Fields("StudentNo").Value & "", "'", "''") & "'")
                        ' A matching STUDLIST row is expected. Without one, the name is left
                        ' blank.
                        If Not rstSTUDLIST.EOF Then strStudName = rstSTUDLIST.Fields("StudName").Value Else strStudName = ""
                        rstSTUDLIST.Close()
                        rstSTUDLIST = Nothing

                        ' "/" gives a Double, which is kept as is. For example,
                        ' 20 * 100 / 30 = 66.67 is shown as "66.67".
                        ' If intTotalItems is 0, the result is not finite.
                        iPCT = (iTTLSco * 100) / intTotalItems
                        If highestScore < iTTLSco Then highestScore = iTTLSco
                        ' sub_total is 0 only for the first student, so that score replaces the
                        ' seed of 100 even when it is higher.
                        If sub_total = 0 OrElse LowestScore > iTTLSco Then LowestScore = iTTLSco

                        ' The fields are the running serial, class, student number, name, the
                        ' empty hidden column, score and percentage; e.g. the third student
                        ' overall gets serial 3 on row 10.
                        s2 = (sub_total + 1) & vbTab & abc(k) & vbTab & rstScanForm.Fields("StudentNo").Value & vbTab & strStudName & vbTab & vbTab & iTTLSco & vbTab & Format(iPCT, "0.00").ToString

                        cEXCEL.PasteCell("A" & (sub_total + 8), s2)

                        intSumPercent += iPCT
                        intSumScore += iTTLSco

                        iTTLSco = 0
                        sub_total += 1

                        rstScanForm.MoveNext()
                    Loop
                    rstScanForm.Close()
                    rstScanForm = Nothing
                Next

                PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintClassReportByLevel --2")
                ' With no student rows read, sub_total is 0 and both divisions give a non-finite
                ' value. Scores of 20 and 10 out of 30 give an average of 15.00.
                strAllAverage = Format(intSumScore / sub_total, "0.00")
                ' The class percentage is the mean of the per-student
                ' percentages, not the mean score over intTotalItems.
                strClass = Format(intSumPercent / sub_total, "0.00")

                ' C3 shows the mean score followed by the mean percentage in brackets.
                cEXCEL.WriteCell("C3", strAllAverage & " ( " & strClass & "% )")
                cEXCEL.WriteCell("C4", highestScore)
                cEXCEL.WriteCell("C5", LowestScore)

                ' The count covers every student across all selected classes.
                cEXCEL.InsertFooter("Number of Student (s) : " & sub_total, "Left")
                'Save WorkBook:
                cEXCEL.ExcelSaveWorkBook(strFileName)
                cEXCEL.ExcelCloseWorkBook()
                '====================================================================================
                Call oEXCEL.Quit()


                PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintClassReportByLevel ---3 ")

                ' blnExcelOpen is cleared only after Quit and release, so a failure before this
                ' point still lets the Catch block shut Excel down.
                Marshal.ReleaseComObject(oEXCEL)
                blnExcelOpen = False
                _frmPRG.Close() : _frmPRG = Nothing
            End If

            ' Preview opens the saved file by name after Excel has been released.
            If pRptPreview Then cEXCEL.PreviewReport(strFileName, "CLASS-Report")

            ' Set on every path that gets here without exiting or throwing, including class types
            ' other than C.
            strGenerate = True

            PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintClassReportByLevel:x")
        Catch exp As Exception
            A_log("TORRERO8:D: TORRERO8RptLIb: PrintClassReportByLevel: EXerror" & vbNewLine, exp, True)
            MsgBox("TORRERO8RptLIB: PrintClassByLevel: ExERROR: " & vbNewLine & exp.Message, MsgBoxStyle.Information, msgtitle)
            ' Alerts are switched off so closing the unsaved workbook raises no prompt, and close
            ' errors are ignored so QuitExcel still runs.
            If blnExcelOpen Then
                Try
                    oEXCEL.DisplayAlerts = False
                    cEXCEL.ExcelCloseWorkBook()
                Catch
                End Try
                QuitExcel()
            End If
            ' The progress window does not exist yet if the failure came before it was shown.
            If _frmPRG IsNot Nothing Then _frmPRG.Close() : _frmPRG = Nothing
        End Try
    End Sub


End Class
