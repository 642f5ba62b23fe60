' Builds the scanned-data Excel report for one session. It opens the RptDATA.xls template from the
' application path, writes the answer key at the top of a report sheet, and then handles each row
' of the shared list view in turn: it fills a work sheet block with that student's details and
' responses and copies the block below the previous one. All input comes from the shared
' _udtPARAMS record (class type, question count, answer key, list view), and all output goes
' through the shared oEXCEL instance and the cEXCEL helpers. For enhanced virtual classes ("S"), a
' class/band selection dialog runs first, and only rows that pass OKToPrintCB reach the report. A
' completed run sets strGenerate, while an empty or cancelled selection sets strGenerateCancel and
' produces no file.
Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.VisualBasic
Imports ADODB
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports TalmeLin.clsExcel
Imports TalmeLin.frmStudentNoList
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms

Partial Public Class TORRERO8RptLIB

    ' 0.0.4
    Private Sub PrintScanDataRpt(pRptPreview As Boolean)

        Dim strscanFn As String
        ' Template workbook opened on every run; the filled copy is saved under the name built
        ' into strscanFn.
        Dim strscanFnDefault As String = _udtPARAMS.AppPath & "RptDATA.xls"
        Dim strDetail As String = ""
        Dim i As Integer
        Dim j As Short
        ' Sheet names and the first paste row default to the 60-question layout. They switch to
        ' the 120-question pair when MaxNoOfQns exceeds 60.
        Dim xlsWS As String = "WS-60"
        Dim xlsPASTEWS As String = "Report-60"
        ' Next free row on the report sheet. The answer key fills rows 2 to 4 (60 questions) or 2
        ' to 8 (120 questions), so student blocks start at row 6 or row 10.
        Dim xlsPASTEWSRng As Integer = 6
        Dim StudKey As String = ""
        Dim StudBand As String = ""
        Dim objclassBAND As New frmClassBandList
        Dim ClassBand As Boolean = False
        ' Number of student blocks actually copied in an "S" report. It replaces the overall
        ' response total in the footer, because the class/band filter can drop rows.
        Dim T_PRINT As Int16 = 0
        Dim frmScanDataRptSTATUS As frmStatus
        ' Tracks whether the Excel instance is still running, so the error handler quits it only
        ' when this method started it and has not yet released it.
        Dim bExcelOpen As Boolean = False

        Dim XCELAPPEND As Integer
        Dim YCELLAPPEND As Integer

        PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintScanDataRpt~")

        Try

            ' Sub-item indices for each list view row. YCELLAPPEND is tested against "-" and
            ' passed to the student lookups, and XCELAPPEND holds the extra text shown in brackets
            ' after the RegNo.
            XCELAPPEND = setColIdxOffSet(132)
            YCELLAPPEND = setColIdxOffSet(130)

            ''INPUT ClassType, Student Level, Class 

            'only one class
            'by WHOLE VIRTUAL or class by CLASS


            If _udtPARAMS.StudentClassType = "S" Then

                ' Enhanced virtual classes first ask which classes and/or bands to print. Both
                ' collections are new on each run, and their counts are read after the dialog
                ' closes.
                CSELECT = New Collection
                BSELECT = New Collection

                With objclassBAND

                    Dim RS As ADODB.Recordset
                    Dim strsql As String

                    RS = New ADODB.Recordset
                    ' Lists the distinct StudClass values for this year, session and level. Quotes
                    ' in the level are doubled, so a level that contains an apostrophe still forms
                    ' a valid literal.
                    strsql = "SELECT DISTINCT StudClass FROM SCANFORM WHERE " _
                           & "Yr = " & Val(_udtPARAMS.Year) & " " _
                           & "AND ClassType = " & "'" & "S" & "'" & " " _
                           & "AND SSID = " & _udtPARAMS.SessionNo & " " _
                           & "AND StudLevel = " & "'" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' "

                    If dBRunSQLQuery(RS, strsql) Then
                        While Not RS.EOF

                            .chkCSELECT.Items.Add("CLASS " & RS.Fields(0).Value)

                            RS.MoveNext()
                        End While
                    End If
                    RS.Close()
                    RS = Nothing

                    RS = New ADODB.Recordset
                    ' The same filter supplies the distinct bands shown in the second list.
                    strsql = "SELECT DISTINCT StudBand FROM SCANFORM WHERE " _
                           & "Yr = " & Val(_udtPARAMS.Year) & " " _
                           & "AND ClassType = " & "'" & "S" & "'" & " " _
                           & "AND SSID = " & _udtPARAMS.SessionNo & " " _
                           & "AND StudLevel = " & "'" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' "

                    If dBRunSQLQuery(RS, strsql) Then
                        While Not RS.EOF

                            ' An empty band is listed as "Blank Band" so that it can still be
                            ' ticked.
                            If RS.Fields(0).Value <> "" Then
                                .chkBSELECT.Items.Add(RS.Fields(0).Value)
                            Else
                                .chkBSELECT.Items.Add("Blank Band")
                            End If
                            RS.MoveNext()

                        End While
                    End If

                    RS.Close()
                    RS = Nothing

                    ' Places the dialog just to the right of the main form.
                    .Top = _udtPARAMS.oForm.Top
                    .Left = _udtPARAMS.oForm.Left + _udtPARAMS.oForm.Width
                    .Text = "Print Selection For Scan Data Report"
                    .Height = 444
                    .ShowDialog()
                    ' ClassBand becomes True only when the chosen mode has something selected: "C"
                    ' needs a class, "B" needs a band, and "CB" needs at least one of each.
                    ' Cancelling, or confirming with nothing selected, leaves it False.
                    If .OK Then
                        If SelCBPrint = "C" Then
                            If CSELECT.Count > 0 Then
                                ClassBand = True
                            End If

                        ElseIf SelCBPrint = "B" Then
                            If BSELECT.Count > 0 Then
                                ClassBand = True
                            End If

                        ElseIf SelCBPrint = "CB" Then
                            If CSELECT.Count > 0 And BSELECT.Count > 0 Then
                                ClassBand = True
                            End If
                        End If

                    End If

                    .Close()
                End With

                objclassBAND = Nothing

                System.Windows.Forms.Application.DoEvents()


                ' Nothing usable was chosen, so the selections are cleared, the run is flagged as
                ' cancelled, and the method returns before any file or Excel work starts.
                If ClassBand = False Then
                    CSELECT = Nothing
                    BSELECT = Nothing
                    strGenerateCancel = True
                    Exit Sub
                End If
            End If


            With _udtPARAMS

                ' Virtual and enhanced virtual reports are named by year and session only. Class
                ' reports also carry level and class, and use the session name from its seventh
                ' character onward.
                If .StudentClassType = "V" Or .StudentClassType = "S" Then
                    strscanFn = .ReportPath & "Scan Data" & " - " & .Year & "-" & .SessionName & cEXCEL.ExcelFileExt

                Else
                    strscanFn = .ReportPath & "Scan Data" & " - " & .Year & "-" & .StudentLevel & "-" & .StudentClass & "-" & Mid(.SessionName, 7).Trim & cEXCEL.ExcelFileExt

                End If
                ' Any earlier report with the same name is deleted first, so the save at the end
                ' does not meet an existing file.
                If System.IO.File.Exists(strscanFn) Then
                    System.IO.File.Delete(strscanFn)
                End If

                ' The status form stays open during generation and shows which row is being
                ' written.
                frmScanDataRptSTATUS = New frmStatus
                With frmScanDataRptSTATUS
                    .lblPRGMSG.Text = "Generating Scanned Data Report, Please Wait .... "
                    .Show()
                    .Refresh()
                End With
            End With

            If _udtPARAMS.MaxNoOfQns > 60 Then
                xlsWS = "WS-120"
                xlsPASTEWS = "Report-120"
                xlsPASTEWSRng = 10
            End If

            With _udtPARAMS
                ' Late-bound Excel instance kept in the shared oEXCEL. It is created before the
                ' template is opened through cEXCEL, and bExcelOpen is set immediately so that a
                ' failure after this point still shuts it down.
                oEXCEL = CreateObject("Excel.Application")
                bExcelOpen = True
                oEXCEL.ScreenUpdating = 1
                oEXCEL.EnableEvents = 1
                oEXCEL.DisplayAlerts = 1

                cEXCEL.ExcelOpenWorkBook(strscanFnDefault)

                oEXCEL.sheets(xlsPASTEWS).Select()

                If .StudentClassType = "C" Then
                    cEXCEL.InsertHeader(vbLf & "  " & .SchoolLevelPrefix & " " & .StudentLevel & "-" & .StudentClass & " (" & .Year & ")", "Left")
                    ' The right header uses the text after the first "-" in both subject and test.
                    ' With no "-", InStr returns 0 and Mid starts at 1, so the whole text is kept;
                    ' for example, "ENG-English" becomes "English".
                    cEXCEL.InsertHeader(vbLf & Mid(.StudentSubject, InStr(.StudentSubject, "-", CompareMethod.Text) + 1).Trim & "-" & Mid(.StudentTest, InStr(.StudentTest, "-", CompareMethod.Text) + 1).Trim & "  ", "Right")
                ElseIf .StudentClassType = "S" Then
                    cEXCEL.InsertHeader(vbLf & " Enhanced Virtual Class : " & .Year & "-" & .SessionName, "Left")
                    cEXCEL.InsertHeader("", "Right")
                ElseIf .StudentClassType = "V" Then
                    cEXCEL.InsertHeader(vbLf & " Virtual Class : " & .Year & "-" & .SessionName, "Left")
                    cEXCEL.InsertHeader("", "Right")
                End If

                ' Starts with the overall record count. For "S" reports this footer is replaced
                ' after the loop with the number of blocks printed.
                cEXCEL.InsertFooter(" Total Number of Response(s) : " & .TotalRecordCount, "Left")
                cEXCEL.InsertFooter("# " & Format(Now, "dd/MM/yyyy HH:mm:ss"), "Right")
                strDetail = ""
                ' Answer key, 30 questions per row, with one tab per cell so that PasteCell
                ' spreads them across from column B. Blank answers appear as "-", and questions
                ' beyond MaxNoOfQns become empty cells, so every row has 30 cells. With 45
                ' questions, row B4 gets answers 31 to 45 followed by 15 empty cells.
                For i = 1 To 30
                    If i <= .MaxNoOfQns Then
                        If .Answer(i).Trim <> "" Then
                            strDetail = strDetail & .Answer(i) & vbTab
                        Else
                            strDetail = strDetail & "-" & vbTab
                        End If
                    Else
                        strDetail = strDetail & vbTab
                    End If
                Next i


                cEXCEL.PasteCell(xlsPASTEWS, "B2", strDetail)

                PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintScanDataRpt: _0.0.1")
                strDetail = ""
                For i = 31 To 60
                    If i <= .MaxNoOfQns Then
                        If .Answer(i).Trim <> "" Then
                            strDetail = strDetail & .Answer(i) & vbTab
                        Else
                            strDetail = strDetail & "-" & vbTab
                        End If
                    Else
                        strDetail = strDetail & vbTab
                    End If
                Next i
                cEXCEL.PasteCell(xlsPASTEWS, "B4", strDetail)

                PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintScanDataRpt: _0.1")
                ' Rows B6 and B8 (questions 61 to 120) are filled only for the 120-question
                ' layout.
                If _udtPARAMS.MaxNoOfQns > 60 Then
                    strDetail = ""
                    For i = 61 To 90
                        If i <= .MaxNoOfQns Then
                            If .Answer(i).Trim <> "" Then
                                strDetail = strDetail & .Answer(i) & vbTab
                            Else
                                strDetail = strDetail & "-" & vbTab
                            End If
                        Else
                            strDetail = strDetail & vbTab
                        End If
                    Next i


                    cEXCEL.PasteCell(xlsPASTEWS, "B6", strDetail)

                    PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintScanDataRpt: _1")
                    strDetail = ""
                    For i = 91 To 120
                        If i <= .MaxNoOfQns Then
                            If .Answer(i).Trim <> "" Then
                                strDetail = strDetail & .Answer(i) & vbTab
                            Else
                                strDetail = strDetail & "-" & vbTab
                            End If
                        Else
                            strDetail = strDetail & vbTab
                        End If
                    Next i
                    cEXCEL.PasteCell(xlsPASTEWS, "B8", strDetail)
                End If
                PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintScanDataRpt: _2")


                ' One pass per list view row. The work sheet block is overwritten in place and
                ' then copied to the report sheet, so it must be fully filled before the copy at
                ' the end of each pass.
                With .oListView.Items
                    For i = 0 To .Count - 1
                        frmScanDataRptSTATUS.lblPRGMSG.Text = "Generating Scanned Data Report, Please Wait .... " & .Item(i).SubItems(1).Text
                        frmScanDataRptSTATUS.Refresh()

                        oEXCEL.sheets(xlsWS).Select()

                        ' A "-" here means the student is shown by student number only, with class
                        ' and band taken from sub-items 1 and 2.
                        If .Item(i).SubItems(YCELLAPPEND).Text.Trim = "-" Then
                            StudKey = .Item(i).SubItems(1).Text
                            StudBand = .Item(i).SubItems(2).Text
                            cEXCEL.WriteCell("A1", "Student No. : " & .Item(i).SubItems(3).Text)
                        Else

                            ' Otherwise the student's details are looked up. "C" and "V" rows use
                            ' the current class as the key and no band.
                            StudKey = _udtPARAMS.StudentClass
                            StudBand = ""

                            If _udtPARAMS.StudentClassType = "C" Or _udtPARAMS.StudentClassType = "V" Then

                                ' With no extra text, each detail comes from its own lookup call.
                                ' With extra text, StudentInfo fills the pty* properties in one
                                ' call, and the extra text is shown in brackets after the RegNo.
                                If .Item(i).SubItems(XCELAPPEND).Text.Trim = "" Then
                                    cEXCEL.WriteCell("A1", "RegNo. : " & StudentRegNo(.Item(i).SubItems(3).Text, .Item(i).SubItems(YCELLAPPEND).Text, StudKey) & vbCrLf _
                                            & "IndexNo. : " & StudentIndexNo(.Item(i).SubItems(3).Text, .Item(i).SubItems(YCELLAPPEND).Text, StudKey) & vbCrLf _
                                            & "NRIC No. : " & StudentNRIC(.Item(i).SubItems(3).Text, .Item(i).SubItems(YCELLAPPEND).Text, StudKey) & vbCrLf _
                                            & "Name : " & StudentName(.Item(i).SubItems(3).Text, .Item(i).SubItems(YCELLAPPEND).Text, StudKey))

                                Else
                                    Call StudentInfo(.Item(i).SubItems(3).Text, .Item(i).SubItems(YCELLAPPEND).Text, .Item(i).SubItems(XCELAPPEND).Text)

                                    cEXCEL.WriteCell("A1", "RegNo. : " & ptyStudentRegNo & "    ( " & .Item(i).SubItems(XCELAPPEND).Text.Trim & " )" & vbLf _
                                                        & "IndexNo. : " & ptyStudentIndexNo & vbLf _
                                                        & "NRIC No. : " & ptyStudentNRIC & vbLf _
                                                        & "Name : " & ptyStudentName)

                                End If
                            ElseIf _udtPARAMS.StudentClassType = "S" Then
                                'if a group/class was selected
                                'display the individual student
                                'vital if report by class is selected
                                StudKey = _udtPARAMS.oListView.Items(i).SubItems(1).Text
                                StudBand = _udtPARAMS.oListView.Items(i).SubItems(2).Text

                                ' Rows outside the chosen classes/bands get no header here. The
                                ' same test before the copy keeps them out of the report, so
                                ' whatever A1 still holds from an earlier row is never copied for
                                ' them.
                                If OKToPrintCB(StudKey, StudBand, SelCBPrint) = True Then

                                    If .Item(i).SubItems(XCELAPPEND).Text.Trim = "" Then
                                        cEXCEL.WriteCell("A1", "RegNo. : " & StudentRegNo(.Item(i).SubItems(3).Text, .Item(i).SubItems(YCELLAPPEND).Text, StudKey) & " (Class " & StudKey & " - " & StudBand & ")" & vbCrLf _
                                                & "IndexNo. : " & StudentIndexNo(.Item(i).SubItems(3).Text, .Item(i).SubItems(YCELLAPPEND).Text, StudKey) & vbCrLf _
                                                & "NRIC No. : " & StudentNRIC(.Item(i).SubItems(3).Text, .Item(i).SubItems(YCELLAPPEND).Text, StudKey) & vbCrLf _
                                                & "Name : " & StudentName(.Item(i).SubItems(3).Text, .Item(i).SubItems(YCELLAPPEND).Text, StudKey))

                                    Else
                                        Call StudentInfo(.Item(i).SubItems(3).Text, .Item(i).SubItems(YCELLAPPEND).Text, .Item(i).SubItems(XCELAPPEND).Text)

                                        cEXCEL.WriteCell("A1", "RegNo. : " & ptyStudentRegNo & "    ( " & .Item(i).SubItems(XCELAPPEND).Text.Trim & " ) " & "(Class " & StudKey & " - " & StudBand & ")" & vbLf _
                                                            & "IndexNo. : " & ptyStudentIndexNo & vbLf _
                                                            & "NRIC No. : " & ptyStudentNRIC & vbLf _
                                                            & "Name : " & ptyStudentName)


                                    End If
                                End If
                            End If

                        End If

                        ' Responses begin at sub-item 7: question j is read from SubItems(j + 6),
                        ' so question 1 comes from sub-item 7 and question 60 from sub-item 66.
                        ' Unlike the answer key, blank responses are copied as they are rather
                        ' than replaced by "-".
                        strDetail = ""
                        For j = 1 To 30
                            If j <= _udtPARAMS.MaxNoOfQns Then
                                strDetail = strDetail & .Item(i).SubItems(j + 6).Text & vbTab
                            Else
                                strDetail = strDetail & vbTab
                            End If
                        Next j

                        cEXCEL.PasteCell(xlsWS, "B2", strDetail)
                        PlusLog("TORRERO8:D: TORRERO8RptLIb: PrintScanDataRpt: _3")
                        strDetail = ""
                        For j = 31 To 60
                            If j <= _udtPARAMS.MaxNoOfQns Then
                                strDetail = strDetail & .Item(i).SubItems(j + 6).Text & vbTab
                            Else
                                strDetail = strDetail & vbTab
                            End If
                        Next j

                        cEXCEL.PasteCell(xlsWS, "B4", strDetail)
                        PlusLog("TORRERO8:D: TORRERO8RptLIb: PrintScanDataRpt: _4")
                        ' The extra two response rows are filled only in the 120-question layout,
                        ' matching the block height copied below.
                        If _udtPARAMS.MaxNoOfQns > 60 Then

                            strDetail = ""
                            For j = 61 To 90
                                If j <= _udtPARAMS.MaxNoOfQns Then
                                    strDetail = strDetail & .Item(i).SubItems(j + 6).Text & vbTab
                                Else
                                    strDetail = strDetail & vbTab
                                End If
                            Next j

                            cEXCEL.PasteCell(xlsWS, "B6", strDetail)

                            PlusLog("TORRERO8:D: TORRERO8RptLIb: PrintScanDataRpt: _5")

                            strDetail = ""
                            For j = 91 To 120
                                If j <= _udtPARAMS.MaxNoOfQns Then
                                    strDetail = strDetail & .Item(i).SubItems(j + 6).Text & vbTab
                                Else
                                    strDetail = strDetail & vbTab
                                End If
                            Next j

                            cEXCEL.PasteCell(xlsWS, "B8", strDetail)
                        End If
                        PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintScanDataRpt: _6")
                        ' The block is four rows (A1:AE4) for up to 60 questions and eight rows
                        ' (A1:AE8) above that. It is pasted at xlsPASTEWSRng, and the row then
                        ' advances by the block height: with 60 questions, the first student goes
                        ' to A6:AE9 and the next to A10:AE13; with 120, to A10:AE17 and then
                        ' A18:AE25.
                        If _udtPARAMS.MaxNoOfQns > 60 Then

                            ' For "S", only rows that pass the class/band test are copied and
                            ' counted in T_PRINT. "C" and "V" copy every row, and the footer keeps
                            ' the overall total.
                            If _udtPARAMS.StudentClassType = "S" Then

                                'WHEN IT IS PRINTED BASED ON CLASS, THEN ONLY COPY THE STUDENT REPORT THAT WAS ACTUALLY PRINTED 
                                If OKToPrintCB(StudKey, StudBand, SelCBPrint) = True Then

                                    cEXCEL.CopyPasteCellRange(xlsWS, "A1:AE8", xlsPASTEWS, "A" & xlsPASTEWSRng & ":AE" & (xlsPASTEWSRng + 7))
                                    xlsPASTEWSRng = xlsPASTEWSRng + 8
                                    T_PRINT = T_PRINT + 1
                                End If

                            Else

                                cEXCEL.CopyPasteCellRange(xlsWS, "A1:AE8", xlsPASTEWS, "A" & xlsPASTEWSRng & ":AE" & (xlsPASTEWSRng + 7))
                                xlsPASTEWSRng = xlsPASTEWSRng + 8

                            End If
                        Else
                            If _udtPARAMS.StudentClassType = "S" Then

                                'WHEN IT IS PRINTED BASED ON CLASS, THEN ONLY COPY THE STUDENT REPORT THAT WAS ACTUALLY PRINTED 
                                If OKToPrintCB(StudKey, StudBand, SelCBPrint) = True Then

                                    cEXCEL.CopyPasteCellRange(xlsWS, "A1:AE4", xlsPASTEWS, "A" & xlsPASTEWSRng & ":AE" & (xlsPASTEWSRng + 3))
                                    xlsPASTEWSRng = xlsPASTEWSRng + 4
                                    T_PRINT = T_PRINT + 1
                                End If

                            Else

                                cEXCEL.CopyPasteCellRange(xlsWS, "A1:AE4", xlsPASTEWS, "A" & xlsPASTEWSRng & ":AE" & (xlsPASTEWSRng + 3))
                                xlsPASTEWSRng = xlsPASTEWSRng + 4
                            End If

                        End If

                    Next i

                End With
                oEXCEL.ScreenUpdating = 1
                oEXCEL.EnableEvents = 1
                oEXCEL.DisplayAlerts = 1

                With oEXCEL

                    If _udtPARAMS.StudentClassType = "S" Then
                        ' Replaces the earlier footer total with the number of blocks actually
                        ' printed for the chosen classes/bands.
                        cEXCEL.InsertFooter(" Total Number of Response(s) : " & T_PRINT, "Left")


                    End If

                    .Range("A1").Select()

                    ' Hides the work sheet that was used and the 60/120 pair that was not, so the
                    ' saved file shows only the filled report sheet.
                    cEXCEL.SetSheetVisible(xlsWS, False)

                    If _udtPARAMS.MaxNoOfQns <= 60 Then
                        cEXCEL.SetSheetVisible("Report-120", False)
                        cEXCEL.SetSheetVisible("WS-120", False)
                    Else
                        cEXCEL.SetSheetVisible("Report-60", False)
                        cEXCEL.SetSheetVisible("WS-60", False)
                    End If

                    ' The workbook is saved under the report name before it is closed and Excel
                    ' quits.
                    cEXCEL.ExcelSaveWorkBook(strscanFn)
                    cEXCEL.ExcelCloseWorkBook()
                    .Quit()
                End With

            End With
            ' Releases the COM reference after Quit. Clearing bExcelOpen stops the handler below
            ' from trying to quit again.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oEXCEL)
            bExcelOpen = False

            frmScanDataRptSTATUS.Close()

            ' The preview opens the saved file on the report sheet, so it runs only after the save
            ' and release above.
            If pRptPreview Then
                cEXCEL.PreviewReport(strscanFn, xlsPASTEWS)
            End If

            strGenerate = True

            PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintScanDataRpt:x")
        Catch ex As Exception
            ' On any failure, the status form is closed if it is still open, and Excel is shut
            ' down through QuitExcel if it was started. The error is then logged and shown, and
            ' strGenerate is not set.
            If frmScanDataRptSTATUS IsNot Nothing AndAlso Not frmScanDataRptSTATUS.IsDisposed Then
                frmScanDataRptSTATUS.Close()
            End If
            If bExcelOpen AndAlso oEXCEL IsNot Nothing Then
                QuitExcel()
                bExcelOpen = False
            End If
            A_log("WRL:D: TORRERO8RptLIb: PrintScanDataRpt: ", ex, True)
            MsgBox("WRL:D: TORRERO8RptLIb: PrintScanDataRpt: " & ex.Message, vbInformation, msgtitle)
        End Try
        frmScanDataRptSTATUS = Nothing
    End Sub


End Class
