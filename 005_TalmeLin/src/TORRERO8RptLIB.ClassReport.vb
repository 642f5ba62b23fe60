' Builds the class report workbook from the rows of the parameter list view. For class type "S",
' the user first picks classes and/or bands in a dialog filled from distinct SCANFORM values, and
' only matching rows are summed and printed. Excel then opens the RptCLASS.xls template, header
' cells are filled, and one tab-separated row per student is pasted from row 8 down. Average, top
' and lowest scores are computed over the same rows before the workbook is saved, Excel is quit
' and released, and the file is optionally previewed. Success and cancellation are signalled
' through strGenerate and strGenerateCancel, not a return value.
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel

Imports ADODB


Partial Public Class TORRERO8RptLIB
    Implements IDisposable

    ''' <summary>
    ''' Runs the whole report in one pass. The order matters: the selection dialog (type "S" only),
    ''' then the save path, Excel startup, header, the row loop that also collects totals and the
    ''' top score, a second loop for the lowest score, and finally save, quit, release and optional
    ''' preview. pRptPreview only decides whether the saved file is previewed after Excel has been
    ''' closed.
    ''' </summary>
    Private Sub PrintClassReport(ByVal pRptPreview As Boolean)

        Dim strPrtHDR As String
        Dim PrtEntry() As String

        Dim PrtStudLvl As String
        Dim PrtStudClass As String
        Dim PrtStudBand As String
        Dim StatusForm As frmStatus
        Dim FrmClassBand As frmClassBandList
        Dim cRpt_ALLREADYFLAG As Boolean
        Dim pg_TotalStudent As Short
        Dim pg_SubjectDesc As String
        Dim pg_SubTestDesc As String
        Dim pg_Total_PercentScore As Single
        Dim pg_Total_PercentScaleScore As Single
        Dim TopScore As Integer
        Dim i As Integer
        Dim TemplatePathnyFilename As String
        Dim SavePathnyFilename As String
        Dim MinScore As Integer
        Dim bExcelOpen As Boolean = False


        strPrtHDR = ""
        PrtStudLvl = ""
        PrtStudClass = ""
        PrtStudBand = ""
        FrmClassBand = New frmClassBandList
        cRpt_ALLREADYFLAG = False
        pg_TotalStudent = 0
        pg_SubjectDesc = ""
        pg_SubTestDesc = ""
        pg_Total_PercentScore = 0.0
        pg_Total_PercentScaleScore = 0.0

        TopScore = 0
        MinScore = 0

        ' The template name is appended straight to AppPath, so AppPath must already end with a
        ' path separator.
        TemplatePathnyFilename = _udtPARAMS.AppPath & "RptCLASS.xls"
        PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintClassReport~")
        Try
            ' Both list-view subitem indexes come from setColIdxOffSet, not from fixed positions.
            ' They pick the packed entry column and the extra argument passed to StudentInfo and
            ' StudentName below.
            Dim iColIdx132 As Integer = setColIdxOffSet(132)
            Dim iColIdx130 As Integer = setColIdxOffSet(130)

            If _udtPARAMS.StudentClassType = "S" Then
                CSELECT = New Collection
                BSELECT = New Collection
                With FrmClassBand
                    Dim RECXS As New ADODB.Recordset
                    ' Doubling apostrophes keeps StudentLevel inside its quoted SQL literal. Year
                    ' goes through Val, so non-numeric text becomes 0.
                    Dim QRY_CLASS As String = "SELECT DISTINCT StudClass FROM SCANFORM " _
                    & "WHERE Yr = " & Val(_udtPARAMS.Year) & " AND ClassType = 'S'" _
                    & " AND SSID = " & _udtPARAMS.SessionNo & " AND StudLevel = '" _
                    & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' "
                    If dBRunSQLQuery(RECXS, QRY_CLASS) = True Then
                        With RECXS
                            Do While Not .EOF

                                FrmClassBand.chkCSELECT.Items.Add("CLASS " & RECXS.Fields(0).Value)
                                .MoveNext()
                            Loop
                        End With
                    End If
                    RECXS.Close()
                    RECXS = Nothing
                    Dim RECX As New ADODB.Recordset
                    Dim QRY_BAND As String = "SELECT DISTINCT StudBand FROM SCANFORM " _
                    & "WHERE Yr = " & Val(_udtPARAMS.Year) & " AND ClassType = 'S'" _
                    & " AND SSID = " & _udtPARAMS.SessionNo & " AND StudLevel = '" _
                    & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' "

                    If dBRunSQLQuery(RECX, QRY_BAND) = True Then
                        With RECX
                            Do While Not .EOF

                                ' Rows with an empty band still get an entry, labelled "Blank
                                ' Band", so the user can select them.
                                If RECX.Fields(0).Value <> "" Then
                                    FrmClassBand.chkBSELECT.Items.Add(RECX.Fields(0).Value)
                                Else
                                    FrmClassBand.chkBSELECT.Items.Add("Blank Band")

                                End If
                                .MoveNext()
                            Loop
                        End With
                    End If
                    RECX.Close()
                    RECX = Nothing
                    ' Places the dialog level with the main form, starting at its right edge, so
                    ' the two windows sit side by side.
                    .Top = _udtPARAMS.oForm.Top
                    .Left = _udtPARAMS.oForm.Left + ((_udtPARAMS.oForm.Width))
                    .Text = "Print Selection For Class Report"
                    .Height = 444
                    .ShowDialog()
                    ' The collections were created empty just before the dialog, so a report only
                    ' goes ahead if OK was pressed and the mode in SelCBPrint has non-empty
                    ' selections. "CB" needs both class and band selections.
                    If .OK Then

                        If SelCBPrint = "C" Then
                            If CSELECT.Count > 0 Then cRpt_ALLREADYFLAG = True

                        ElseIf SelCBPrint = "B" Then
                            If BSELECT.Count > 0 Then cRpt_ALLREADYFLAG = True

                        ElseIf SelCBPrint = "CB" Then
                            If CSELECT.Count > 0 And BSELECT.Count > 0 Then cRpt_ALLREADYFLAG = True

                        End If
                    End If
                    .Close()

                End With
                FrmClassBand = Nothing

                ' Lets pending window messages be processed after the dialog closes, before the
                ' long report work starts.
                System.Windows.Forms.Application.DoEvents()
                ' On cancel or an empty selection, the selections are cleared and
                ' strGenerateCancel is set, so no Excel instance or file is created.
                If cRpt_ALLREADYFLAG = False Then
                    CSELECT = Nothing
                    BSELECT = Nothing
                    strGenerateCancel = True
                    Exit Sub
                End If

            End If
            With _udtPARAMS
                If .StudentClassType = "V" Or .StudentClassType = "S" Then
                    ' For "V" and "S" the file name holds only year and session. Otherwise it adds
                    ' level, class and the session name from its seventh character on, e.g.
                    ' "ABCDEF Term" gives "Term".
                    SavePathnyFilename = .ReportPath & "Class Report - " & .Year & "-" & .SessionName & cEXCEL.ExcelFileExt
                Else
                    SavePathnyFilename = .ReportPath & "Class Report - " & .Year & "-" & .StudentLevel & "-" & .StudentClass & "-" & Mid$(.SessionName, 7).Trim & cEXCEL.ExcelFileExt

                End If
            End With
            ' Any earlier report with the same name is deleted before a new one is generated.
            If System.IO.File.Exists(SavePathnyFilename) Then
                System.IO.File.Delete(SavePathnyFilename)
            End If
            StatusForm = New frmStatus
            With StatusForm
                .lblPRGMSG.Text = "Generating Class Report, Please Wait .... "
                .Show()
                .Refresh()
            End With
            oEXCEL = CreateObject("Excel.Application")
            ' Marks that Excel is running, so the Catch block knows to quit it if a later step
            ' fails.
            bExcelOpen = True
            With cEXCEL
                .ExcelOpenWorkBook(TemplatePathnyFilename)
            End With
            PlusLog("TORRERO8:D: TORRERO8RptLIb: PrintClassReport:  __3")
            If _udtPARAMS.StudentClassType = "S" Then


                cEXCEL.SetColumnWidth("A:A", 12.9)
                cEXCEL.SetColumnWidth("B:B", 26.5)
                cEXCEL.SetColumnWidth("C:C", 9.4)
                cEXCEL.SetColumnWidth("D:D", 8.4)
                cEXCEL.SetColumnWidth("E:E", 9.4)
                cEXCEL.SetColumnWidth("F:F", 9.2)
                cEXCEL.SetColumnWidth("G:G", 9.7)
            Else
                ' Column E holds the band field of each pasted row. Its width of zero hides it
                ' when the class type is not "S".
                cEXCEL.SetColumnWidth("A:A", 13.8)
                cEXCEL.SetColumnWidth("B:B", 30.0)
                cEXCEL.SetColumnWidth("C:C", 9.4)
                cEXCEL.SetColumnWidth("D:D", 10.0)
                cEXCEL.SetColumnWidth("E:E", 0.0)
                cEXCEL.SetColumnWidth("F:F", 9.2)
                cEXCEL.SetColumnWidth("G:G", 9.7)

            End If
            PlusLog("TORRERO8:D: TORRERO8RptLIb: PrintClassReport:  __1")
            If _udtPARAMS.StudentClassType = "V" Then
                cEXCEL.InsertHeader("VIRTUAL CLASS REPORT - " & _udtPARAMS.SessionName & " (" & _udtPARAMS.Year & ")", "Center")
                pg_SubjectDesc = "-"
                pg_SubTestDesc = "-"
            ElseIf _udtPARAMS.StudentClassType = "S" Then
                cEXCEL.InsertHeader("ENHANCED VIRTUAL CLASS REPORT - " & _udtPARAMS.SessionName & " (" & _udtPARAMS.Year & ")", "Center")
                ' Keeps only the text after the first hyphen, trimmed, e.g. "ENG - English" gives
                ' "English". If there is no hyphen, InStr returns 0 and the whole string is kept.
                pg_SubjectDesc = Mid$(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim
                pg_SubTestDesc = Mid$(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim

            Else
                cEXCEL.InsertHeader("CLASS REPORT - " & _udtPARAMS.SchoolLevelPrefix & " " & _udtPARAMS.StudentLevel & "-" & _udtPARAMS.StudentClass & " (" & _udtPARAMS.Year & ")", "Center")
                pg_SubjectDesc = Mid$(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim
                pg_SubTestDesc = Mid$(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim
            End If
            With cEXCEL
                .WriteCell("B1", pg_SubjectDesc)
                .WriteCell("B2", pg_SubTestDesc)
                .WriteCell("F1", "Date : " & Format(Now, "dd/MM/yyyy") & " ")
                ' The footer counts every list row. For type "S" a second left footer is written
                ' at the end with the count of selected rows only.
                cEXCEL.InsertFooter("Number of Student (s) : " & _udtPARAMS.oListView.Items.Count, "Left")
                cEXCEL.InsertFooter("# " & Format(Now(), "dd/MM/yyyy HH:mm:ss"), "Right")

            End With

            ' Next free output row offset for type "S", so selected rows are packed together
            ' without gaps.
            Dim pg_SelectStudTotal As Short = 0

            PlusLog("TORRERO8:D: TORRERO8RptLIb: PrintClassReport:  __2")
            For i = 0 To _udtPARAMS.oListView.Items.Count - 1
                StatusForm.lblPRGMSG.Text = "Generating Class Report, Please Wait .... " & _udtPARAMS.oListView.Items(i).SubItems(1).Text
                StatusForm.lblPRGMSG.Refresh()
                strPrtHDR = ""
                ' Level "V" prints as an empty level column unless the packed entry below sets it
                ' to "V".
                PrtStudLvl = IIf(_udtPARAMS.StudentLevel = "V", "", _udtPARAMS.StudentLevel)
                PrtStudClass = _udtPARAMS.StudentClass
                PrtStudBand = ""
                If _udtPARAMS.StudentClassType = "S" Then
                    PrtStudClass = _udtPARAMS.oListView.Items(i).SubItems(1).Text
                    PrtStudBand = _udtPARAMS.oListView.Items(i).SubItems(2).Text
                End If


                If _udtPARAMS.StudentClassType = "S" Then
                    ' Only rows passing the class/band filter add to the totals and the top score.
                    ' TopScore is an Integer, so the Double from Val is rounded when stored, e.g.
                    ' 87.6 becomes 88.
                    If OKToPrintCB(PrtStudClass, PrtStudBand, SelCBPrint) = True Then
                        pg_Total_PercentScore = pg_Total_PercentScore + Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text)
                        pg_Total_PercentScaleScore = pg_Total_PercentScaleScore + Val(_udtPARAMS.oListView.Items(i).SubItems(6).Text)
                        pg_TotalStudent += 1
                        If Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text) > TopScore Then
                            TopScore = Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text)

                        End If
                    End If
                Else
                    ' Outside type "S", every row counts and pg_TotalStudent is not incremented.
                    ' The average later divides by the list count instead.
                    pg_Total_PercentScore = pg_Total_PercentScore + Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text)
                    pg_Total_PercentScaleScore = pg_Total_PercentScaleScore + Val(_udtPARAMS.oListView.Items(i).SubItems(6).Text)

                    If Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text) > TopScore Then
                        TopScore = Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text)
                    End If
                End If
                PlusLog("TORRERO8:D: TORRERO8RptLIb: PrintClassReport:  __3")
                ' A non-blank packed entry is split on "|". Field 1 equal to "V" makes the class a
                ' three-digit number, e.g. "7" becomes "007". Otherwise field 2 is used as it
                ' stands.
                If _udtPARAMS.oListView.Items(i).SubItems(iColIdx132).Text.Trim <> "" Then
                    PrtEntry = Split(_udtPARAMS.oListView.Items(i).SubItems(iColIdx132).Text, "|", -1, CompareMethod.Text)
                    If PrtEntry(1) = "V" Then
                        PrtStudLvl = "V"
                        PrtStudClass = Format(Val(PrtEntry(2)), "000")
                    Else
                        PrtStudClass = PrtEntry(2)
                    End If
                    Call StudentInfo(_udtPARAMS.oListView.Items(i).SubItems(3).Text, _udtPARAMS.oListView.Items(i).SubItems(iColIdx130).Text, _
                                     _udtPARAMS.oListView.Items(i).SubItems(iColIdx132).Text)


                    ' The name is read from ptyStudentName after the StudentInfo call. The seven
                    ' tab-separated fields fill columns A to G when pasted.
                    strPrtHDR = _udtPARAMS.oListView.Items(i).SubItems(3).Text & vbTab & _
                            ptyStudentName & vbTab & _
                             PrtStudLvl & vbTab & _
                             PrtStudClass & vbTab & _
                              PrtStudBand & vbTab & _
                             _udtPARAMS.oListView.Items(i).SubItems(5).Text & vbTab & _
                             _udtPARAMS.oListView.Items(i).SubItems(6).Text
                Else
                    strPrtHDR = _udtPARAMS.oListView.Items(i).SubItems(3).Text & vbTab & _
                     StudentName(_udtPARAMS.oListView.Items(i).SubItems(3).Text, _udtPARAMS.oListView.Items(i).SubItems(iColIdx130).Text, PrtStudClass) & vbTab & _
                     PrtStudLvl & vbTab & _
                     PrtStudClass & vbTab & _
                     PrtStudBand & vbTab & _
                     _udtPARAMS.oListView.Items(i).SubItems(5).Text & vbTab & _
                     _udtPARAMS.oListView.Items(i).SubItems(6).Text
                End If

                PlusLog("TORRERO8:D: TORRERO8RptLIb: PrintClassReport:  __4" & strPrtHDR)
                If _udtPARAMS.StudentClassType = "S" Then
                    ' The filter here uses the class from subitem 1 of the row, not PrtStudClass,
                    ' which the packed entry above may have replaced.
                    If OKToPrintCB(_udtPARAMS.oListView.Items(i).SubItems(1).Text, PrtStudBand, SelCBPrint) = True Then
                        ' The row is pasted at 8 plus the number already pasted, e.g. the third
                        ' selected student goes to A10.
                        cEXCEL.PasteCell("A" & pg_SelectStudTotal + 8, strPrtHDR)
                        pg_SelectStudTotal += 1
                    End If
                Else
                    ' Without a filter, each list row maps directly to sheet row i + 8.
                    cEXCEL.PasteCell("A" & i + 8, strPrtHDR)
                End If
            Next
            PlusLog("+ TORRERO8:D: TORRERO8RptLIb: PrintClassReport:  __5")

            ' The lowest score starts from the top score found in the first loop and can only go
            ' down. With no rows it stays 0.
            MinScore = TopScore

            For i = 0 To _udtPARAMS.oListView.Items.Count - 1
                If _udtPARAMS.StudentClassType = "S" Then
                    PrtStudClass = _udtPARAMS.oListView.Items(i).SubItems(1).Text
                    PrtStudBand = _udtPARAMS.oListView.Items(i).SubItems(2).Text
                End If
                If _udtPARAMS.StudentClassType = "S" Then
                    If OKToPrintCB(PrtStudClass, PrtStudBand, SelCBPrint) = True Then

                        If Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text) < MinScore Then
                            MinScore = Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text)
                        End If

                    End If
                Else
                    If Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text) < MinScore Then
                        MinScore = Val(_udtPARAMS.oListView.Items(i).SubItems(5).Text)
                    End If

                End If

            Next
            If _udtPARAMS.StudentClassType = "S" Then
                ' B3 holds the average score followed by the average of subitem 6 in parentheses
                ' with a percent sign, e.g. totals 240 and 210 over 3 students give "80.00
                ' (70.00%)".
                cEXCEL.WriteCell("B3", Format(pg_Total_PercentScore / pg_TotalStudent, "0.00") & "  (" & Format(pg_Total_PercentScaleScore / pg_TotalStudent, "0.00") & "%)")
            Else
                cEXCEL.WriteCell("B3", Format(pg_Total_PercentScore / _udtPARAMS.oListView.Items.Count, "0.00") & "  (" & Format(pg_Total_PercentScaleScore / _udtPARAMS.oListView.Items.Count, "0.00") & "%)")
            End If
            cEXCEL.WriteCell("B4", TopScore)
            cEXCEL.WriteCell("B5", MinScore)


            PlusLog("TORRERO8:D: TORRERO8RptLIb: PrintClassReport:  __8")
            With oEXCEL
                If _udtPARAMS.StudentClassType = "S" Then

                    cEXCEL.InsertFooter("Number of Student (s) : " & pg_TotalStudent, "Left")
                End If
                ' A1 is selected before saving, so that cell is selected when the file is opened.
                .Range("A1").Select()
                cEXCEL.ExcelSaveWorkBook(SavePathnyFilename)
                cEXCEL.ExcelCloseWorkBook()
                .Quit()

            End With
            ' After Quit, the COM reference is released and the flag cleared, so the Catch block
            ' will not try to quit Excel a second time.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oEXCEL)
            bExcelOpen = False
            PlusLog("TORRERO8:D: TORRERO8RptLIb: PrintClassReport:  __9  aft Marshal.ReleaseComObject")
            StatusForm.Close()
            If pRptPreview = True Then
                ' The preview runs on the saved file, after Excel has been closed and released.
                cEXCEL.PreviewReport(SavePathnyFilename, "CLASS-Report")
            End If
            strGenerate = True
            PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintClassReport: xxxx")
        Catch ex As Exception
            Call A_log("TORRERO8:D: TORRERO8RptLIb: PrintClassReport: ")
            Call A_log("", ex, True)
            MsgBox("TORRERO8:D: TORRERO8RptLIb: PrintClassReport: " & ex.Message, MsgBoxStyle.Information, msgtitle)
            ' On any failure, the error is logged and shown, Excel is quit only if it was started,
            ' and a visible status form is closed. strGenerate stays unset.
            If bExcelOpen Then
                QuitExcel()
                bExcelOpen = False
            End If
            If StatusForm IsNot Nothing AndAlso StatusForm.Visible Then StatusForm.Close()

        End Try
        StatusForm = Nothing

    End Sub


End Class
