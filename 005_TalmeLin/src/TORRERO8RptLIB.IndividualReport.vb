' Builds the Individual Report as an Excel workbook by filling a template once for each chosen
' student and stacking the results on one output sheet. For "S" class types, a class and band
' dialog runs first, and then a per-student dialog built from the rows that pass OKToPrintCB.
' Other types go straight to a single student picker. A "Fast" choice hands the work to
' PrintIndividualReport1. Otherwise each student is written to a working sheet (WK-Report-60 or
' -120), copied to the matching SC-Report sheet at a running row offset, and page breaks are added
' every few blocks.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop

Partial Public Class TORRERO8RptLIB
    Implements IDisposable

    ''' <summary>
    ''' Shows the selection dialogs and then builds and saves the workbook. When pRptPreview is
    ''' True, the saved file is also opened for preview. The result is reported through the
    ''' strGenerate or strGenerateCancel flags, not a return value.
    ''' </summary>
    Private Sub PrintIndividualReport(ByVal pRptPreview As Boolean)
        '+++
        'Processing Students I) Individual SC Report
        '       I.1)    Normal Speed, didn't used for cross-page row
        '       I.1)    High Speed, activated when scan is in progress
        Dim oSTATUS As frmStatus
        Dim INDVRptPATH As String
        ' The template workbook must sit in the application folder. Every sheet named below comes
        ' from this file.
        Dim INDVTplPath As String = _udtPARAMS.AppPath & "RptINDV.xls"
        Dim INDVRptSheet As String = ""

        Dim RunIDX As Integer
        Dim blLASTPAGE As Boolean = True
        ' Row offset on the output sheet where the next student block is pasted. It grows by 11
        ' per block for up to 60 questions and by 19 per block above that.
        Dim PrtRowOffset As Integer = 0
        ' Counts blocks pasted since the last page break. It resets to 0 after 5 blocks
        ' (60-question layout) or 3 blocks (120-question layout).
        Dim iPAGECNT As Integer = 0
        Dim blDoPrintRpt As Boolean = False

        Dim SELECT_1 As New frmSELECT

        ' Default sheet names for the 60-question layout. Both are replaced with the 120 versions
        ' when MaxNoOfQns exceeds 60.
        Dim INDVwk_RptSheet_60 As String = "WK-Report-60"
        Dim INDVsc_RptSheet_60 As String = "SC-Report-60"

        Dim frmCBSelect As New frmClassBandList
        Dim frmCBStudSelect As New frmCBStudList

        Dim blOKtoPrint As Boolean = False

        Dim ARTempClass As String = ""
        Dim ARTempBand As String = ""

        PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualReport~")

        ' Reads the Indv key from the REPORT section of the INI file and marks "I" as the current
        ' report kind in shared fields before any dialog opens.
        TempSelPrint = ReadFromINI("REPORT", "Indv").Trim
        TempReport = "I"

        ' A StudentNoType of "-" stops the method before any dialog, database query or Excel work
        ' starts.
        If _udtPARAMS.StudentNoType = "-" Then 'Print cann't be generated when admin select any virtual class
            MsgBox("Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName & vbCrLf & vbCrLf & "Individual Report Not Supported For This Virtual Class !!!", vbInformation, msgtitle)
            A_log("MB:- WRL:D:// Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName & "Individual Report Not Supported For This Virtual Class !!!")
            Exit Sub
        End If

        Try

            '' Alocate Col Idx Offset
            Dim ColIdxOffSet_BRID As Integer = setColIdxOffSet(132)
            Dim ColIdxOffSet_BRN As Integer = setColIdxOffSet(130)

            ' "S" class types must first pick classes and/or bands. CSELECT and BSELECT start
            ' empty, and only their counts are read after the dialog closes.
            If _udtPARAMS.StudentClassType = "S" Then
                CSELECT = New Collection
                BSELECT = New Collection

                With frmCBSelect

                    Dim rsCS_C As New ADODB.Recordset

                    ' The year passes through Val, so it is inserted as a number. Single quotes in
                    ' the level are doubled so they stay inside the string literal.
                    Dim SQL_ As String = "SELECT DISTINCT StudClass FROM SCANFORM " & "WHERE Yr = " & Val(_udtPARAMS.Year) & " AND ClassType = 'S' AND SSID = " & _udtPARAMS.SessionNo & " AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' "

                    If dBRunSQLQuery(rsCS_C, SQL_) Then
                        Do While rsCS_C.EOF = False
                            ' Each distinct class is listed with a "CLASS " prefix.
                            .chkCSELECT.Items.Add("CLASS " & rsCS_C.Fields(0).Value)
                            rsCS_C.MoveNext()
                        Loop
                    End If

                    rsCS_C.Close()

                    rsCS_C = Nothing

                    PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualReport: Middle 1")

                    Dim rsCS_B As New ADODB.Recordset

                    SQL_ = "SELECT DISTINCT StudBand FROM SCANFORM " & "WHERE Yr = " & Val(_udtPARAMS.Year) & " AND ClassType = 'S' AND SSID = " & _udtPARAMS.SessionNo & " AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' "

                    If dBRunSQLQuery(rsCS_B, SQL_) Then
                        Do While rsCS_B.EOF = False
                            ' An empty band value is listed as "Blank Band" so the item still has
                            ' visible text.
                            If rsCS_B.Fields(0).Value <> "" Then
                                .chkBSELECT.Items.Add(rsCS_B.Fields(0).Value)
                            Else
                                .chkBSELECT.Items.Add("Blank Band")
                            End If
                            rsCS_B.MoveNext()
                        Loop
                    End If

                    rsCS_B.Close()

                    rsCS_B = Nothing

                    PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualReport: Middle 2")

                    ' Places the dialog just to the right of the main form, aligned with its top
                    ' edge.
                    .Top = _udtPARAMS.oForm.Top
                    .Left = _udtPARAMS.oForm.Left + _udtPARAMS.oForm.Width
                    .Text = "Print Selection For Individual Report"
                    .Height = 444
                    .ShowDialog()

                    ' SelCBPrint chooses which selections must be non-empty: "C" needs classes,
                    ' "B" needs bands, and "CB" needs both. Any other value, or a cancelled
                    ' dialog, leaves blOKtoPrint False.
                    If .OK Then        '' 1.1) Normal Speed
                        If SelCBPrint = "C" Then
                            If CSELECT.Count > 0 Then blOKtoPrint = True
                        ElseIf SelCBPrint = "B" Then
                            If BSELECT.Count > 0 Then blOKtoPrint = True
                        ElseIf SelCBPrint = "CB" Then
                            If CSELECT.Count > 0 And BSELECT.Count > 0 Then blOKtoPrint = True
                        End If
                    End If

                    .Close()

                End With : frmCBSelect = Nothing

                ' Nothing usable was chosen, so the collections are cleared and the cancel flag is
                ' set before returning.
                If blOKtoPrint = False Then
                    CSELECT = Nothing
                    BSELECT = Nothing
                    strGenerateCancel = True
                    Exit Sub
                End If

            End If
            PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualReport: Middle 3")

            If _udtPARAMS.MaxNoOfQns > 60 Then
                INDVwk_RptSheet_60 = "WK-Report-120"
                INDVsc_RptSheet_60 = "SC-Report-120"
            End If

            ' Starts a fresh student selection. Its count after the dialog decides whether
            ' anything is printed.
            oSELECT = New Collection

            'Get subset of oSELECT : List Of Students (PER CLASS PER GROUP)
            If _udtPARAMS.StudentClassType = "S" Then 'List Of Classes Students
                With frmCBStudSelect
                    ' Only list rows whose class (subitem 1) and band (subitem 2) pass OKToPrintCB
                    ' are offered. Column 3 of the grid holds the list item's trimmed text.
                    For StudIDX As Integer = 0 To _udtPARAMS.oListView.Items.Count - 1
                        ARTempClass = _udtPARAMS.oListView.Items(StudIDX).SubItems(1).Text
                        ARTempBand = _udtPARAMS.oListView.Items(StudIDX).SubItems(2).Text
                        If OKToPrintCB(ARTempClass, ARTempBand, SelCBPrint) Then
                            RunIDX = .dgvClass.Rows.Add
                            .dgvClass.Rows(RunIDX).Cells(0).Value = ARTempClass
                            .dgvClass.Rows(RunIDX).Cells(1).Value = ARTempBand
                            .dgvClass.Rows(RunIDX).Cells(3).Value = _udtPARAMS.oListView.Items(StudIDX).Text.Trim
                        End If
                    Next
                    .Top = _udtPARAMS.oForm.Top
                    .Left = _udtPARAMS.oForm.Left + _udtPARAMS.oForm.Width
                    .Height = 450
                    .Text = "Print Selection For Individual Report"
                    .ShowDialog()
                    ' OK with at least one student enables printing. The radio buttons then set
                    ' SelPrint to "N" for Normal or "F" for Fast.
                    If .OK Then        '' 1.1) Normal Speed
                        If oSELECT.Count > 0 Then
                            blDoPrintRpt = True
                            If .rbtNormal.Checked Then SelPrint = "N"
                            If .rbtFast.Checked Then SelPrint = "F"
                        End If
                    End If
                    .Close()
                End With
                frmCBStudSelect = Nothing
            Else
                With SELECT_1
                    For StudIDX As Integer = 0 To _udtPARAMS.oListView.Items.Count - 1
                        .chkLBSELECT.Items.Add(_udtPARAMS.oListView.Items(StudIDX).Text.Trim)
                    Next
                    .Top = _udtPARAMS.oForm.Top
                    .Left = _udtPARAMS.oForm.Left + _udtPARAMS.oForm.Width
                    .Text = "Print Selection For Individual Report"
                    .ShowDialog()
                    If .OK Then        '' 1.1) Normal Speed
                        If oSELECT.Count > 0 Then
                            blDoPrintRpt = True
                            If .rbtNormal.Checked Then SelPrint = "N"
                            If .rbtFast.Checked Then SelPrint = "F"
                        End If
                    End If
                    .Close()
                End With
                SELECT_1 = Nothing
            End If

            PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualReport: Middle 4")

            ' Lets pending window messages run so the closed dialog is repainted before the long
            ' Excel work starts.
            System.Windows.Forms.Application.DoEvents()

            If blDoPrintRpt Then '' Do Print
                '' 1.1) Normal Speed
                If SelPrint = "F" Then '' 1.2) Fast Speed
                    ' Fast mode is handed off entirely to PrintIndividualReport1, and this method
                    ' returns right away.
                    PrintIndividualReport1()
                    Exit Sub
                End If
                ' For "V" and "S" types the file name uses year and session. Other types also
                ' include level, class and the session name from its seventh character onward.
                If _udtPARAMS.StudentClassType = "V" Or _udtPARAMS.StudentClassType = "S" Then
                    INDVRptPATH = _udtPARAMS.ReportPath & "Individual Report - " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName & cEXCEL.ExcelFileExt
                Else
                    INDVRptPATH = _udtPARAMS.ReportPath & "Individual Report - " & _udtPARAMS.Year & "-" & _udtPARAMS.StudentLevel & "-" & _udtPARAMS.StudentClass & "-" & Mid$(_udtPARAMS.SessionName, 7).Trim & cEXCEL.ExcelFileExt
                End If

                ' Any earlier report with the same name is removed before the new workbook is
                ' saved under that path.
                If System.IO.File.Exists(INDVRptPATH) Then
                    System.IO.File.Delete(INDVRptPATH)
                End If

                oSTATUS = New frmStatus
                With oSTATUS
                    .lblPRGMSG.Text = "   Generating Student Score Report, Please Wait .... "
                    .Show()
                    .Refresh()
                End With

                PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualReport: Middle 5")

                ' Starts a new Excel instance through late binding, then opens the template
                ' through the cEXCEL helper.
                oEXCEL = CreateObject("Excel.Application")

                cEXCEL.ExcelOpenWorkBook(INDVTplPath)
                For RunIDX = 0 To _udtPARAMS.oListView.Items.Count - 1
                    ' Class and band are only read for "S" types. Other types pass empty strings
                    ' to OKToPrint.
                    If _udtPARAMS.StudentClassType = "S" Then
                        ARTempClass = _udtPARAMS.oListView.Items(RunIDX).SubItems(1).Text
                        ARTempBand = _udtPARAMS.oListView.Items(RunIDX).SubItems(2).Text
                    Else
                        ARTempClass = ""
                        ARTempBand = ""
                    End If
                    PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualReport: Middle 6")
                    ' OKToPrint decides, from the item text, class and band, whether this list row
                    ' is one of the selected students.
                    If OKToPrint(_udtPARAMS.oListView.Items(RunIDX).Text, ARTempClass, ARTempBand) Then
                        iPAGECNT = iPAGECNT + 1     'Used for Pagebreak Control

                        oSTATUS.lblPRGMSG.Text = "Generating Individual Report, Please Wait .... " & _udtPARAMS.oListView.Items(RunIDX).SubItems(3).Text.Trim
                        oSTATUS.lblPRGMSG.Refresh()

                        PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualReport: Middle 7")
                        'Prepare report outlook
                        oEXCEL.Sheets(INDVwk_RptSheet_60).Select()

                        With cEXCEL
                            'Write header and footer

                            If _udtPARAMS.oListView.Items(RunIDX).SubItems(ColIdxOffSet_BRID).Text.Trim <> "" Then
                                ' A1 shows the student number from subitem 3, plus the bracketed
                                ' value when it is present. After a line break it shows the item
                                ' text following its first "-". If there is no dash, InStr returns
                                ' 0, so Mid$ starts at 1 and the whole text is kept.
                                .WriteCell("A1", "Student No. : " & _udtPARAMS.oListView.Items(RunIDX).SubItems(3).Text & "    ( " & _udtPARAMS.oListView.Items(RunIDX).SubItems(ColIdxOffSet_BRID).Text.Trim & " )" & vbCrLf & Mid$(_udtPARAMS.oListView.Items(RunIDX).Text, InStr(_udtPARAMS.oListView.Items(RunIDX).Text, "-", vbTextCompare) + 1).Trim)
                            Else
                                .WriteCell("A1", "Student No. : " & _udtPARAMS.oListView.Items(RunIDX).SubItems(3).Text & vbCrLf & Mid$(_udtPARAMS.oListView.Items(RunIDX).Text, InStr(_udtPARAMS.oListView.Items(RunIDX).Text, "-", vbTextCompare) + 1).Trim)
                            End If

                            ' The A2 caption depends on class type: a merged virtual-class label
                            ' for "V", level/session/class/band for "S", and school prefix, level,
                            ' class and year for all others.
                            If _udtPARAMS.StudentClassType = "V" Then
                                .MergeCell("A2:D2")
                                .WriteCell("A2", "Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName.Trim)
                            Else
                                If _udtPARAMS.StudentClassType = "S" Then
                                    .WriteCell("A2", _udtPARAMS.StudentLevel & "(" & _udtPARAMS.SessionName & ")-" & ARTempClass & " " & ARTempBand)
                                Else
                                    .WriteCell("A2", _udtPARAMS.SchoolLevelPrefix & " " & _udtPARAMS.StudentLevel & "-" & _udtPARAMS.StudentClass & " (" & _udtPARAMS.Year & ")")
                                End If
                            End If
                            ' Subject and test are trimmed to the text after their first "-". "V"
                            ' gets "NA", and any other type leaves G2 and J2 untouched.
                            If _udtPARAMS.StudentClassType = "C" Or _udtPARAMS.StudentClassType = "S" Then
                                .WriteCell("G2", Mid$(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", vbTextCompare) + 1).Trim)
                                .WriteCell("J2", Mid$(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", vbTextCompare) + 1).Trim)
                            ElseIf _udtPARAMS.StudentClassType = "V" Then
                                .WriteCell("G2", "NA")
                                .WriteCell("J2", "NA")
                            End If
                            ' L2 shows the score from subitem 5 against MaxMarks, for example "42
                            ' / 60". N2 copies subitem 6.
                            .WriteCell("L2", _udtPARAMS.oListView.Items(RunIDX).SubItems(5).Text & " / " & _udtPARAMS.MaxMarks)
                            .WriteCell("N2", _udtPARAMS.oListView.Items(RunIDX).SubItems(6).Text)
                        End With

                        PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualReport: Middle 8")
                        If _udtPARAMS.MaxNoOfQns <= 60 Then
                            ' Each OutputLine call writes 15 questions starting at the given cell.
                            ' Four calls at rows 4, 6, 8 and 10 cover questions 1 to 60.
                            OutputLine(RunIDX, 1, 15, "A4")
                            OutputLine(RunIDX, 16, 30, "A6")
                            OutputLine(RunIDX, 31, 45, "A8")
                            OutputLine(RunIDX, 46, 60, "A10")

                            If _udtPARAMS.StudentClassType = "S" Then
                                ' For "S" types the class/band test is repeated, so only matching
                                ' students are pasted to the output sheet.
                                If OKToPrintCB(ARTempClass, ARTempBand, SelCBPrint) Then
                                    ' Copies the 10-row block to the output sheet. With an offset
                                    ' step of 11, the first student takes rows 1-10 and the second
                                    ' rows 12-21, leaving one blank row between blocks.
                                    cEXCEL.CopyPasteCellRange(INDVwk_RptSheet_60, "A1:O10", INDVsc_RptSheet_60, "A" & PrtRowOffset + 1 & ":O" & PrtRowOffset + 10)
                                    oEXCEL.Sheets(INDVsc_RptSheet_60).Select()
                                    ' The first two rows of each pasted block get fixed heights of
                                    ' 34 and 17.
                                    cEXCEL.SetRowHeight("A" & PrtRowOffset + 1 & ":O" & PrtRowOffset + 1, 34) '' set row height to show page break line
                                    cEXCEL.SetRowHeight("A" & PrtRowOffset + 2 & ":O" & PrtRowOffset + 2, 17) '' set row height to show page break line
                                    PrtRowOffset = PrtRowOffset + 11
                                End If
                            Else
                                cEXCEL.CopyPasteCellRange(INDVwk_RptSheet_60, "A1:O10", INDVsc_RptSheet_60, "A" & PrtRowOffset + 1 & ":O" & PrtRowOffset + 10)
                                oEXCEL.Sheets(INDVsc_RptSheet_60).Select()
                                cEXCEL.SetRowHeight("A" & PrtRowOffset + 1 & ":O" & PrtRowOffset + 1, 34)
                                cEXCEL.SetRowHeight("A" & PrtRowOffset + 2 & ":O" & PrtRowOffset + 2, 17)
                                PrtRowOffset = PrtRowOffset + 11
                            End If

                            ' After five blocks the offset is 55, so a break is inserted at P55
                            ' and the count restarts.
                            If iPAGECNT = 5 Then
                                cEXCEL.InsertPageBreak("P" & PrtRowOffset)
                                iPAGECNT = 0
                            End If
                        Else
                            ' Eight OutputLine calls at rows 4 to 18 cover questions 1 to 120, 15
                            ' per row pair.
                            OutputLine(RunIDX, 1, 15, "A4")
                            OutputLine(RunIDX, 16, 30, "A6")
                            OutputLine(RunIDX, 31, 45, "A8")
                            OutputLine(RunIDX, 46, 60, "A10")
                            OutputLine(RunIDX, 61, 75, "A12")
                            OutputLine(RunIDX, 76, 90, "A14")
                            OutputLine(RunIDX, 91, 105, "A16")
                            OutputLine(RunIDX, 106, 120, "A18")

                            If _udtPARAMS.StudentClassType = "S" Then
                                If OKToPrintCB(ARTempClass, ARTempBand, SelCBPrint) Then
                                    ' The 18-row block is pasted with a step of 19, so blocks
                                    ' start at rows 1, 20, 39 and so on.
                                    cEXCEL.CopyPasteCellRange(INDVwk_RptSheet_60, "A1:O18", INDVsc_RptSheet_60, "A" & PrtRowOffset + 1 & ":O" & PrtRowOffset + 18)
                                    oEXCEL.Sheets(INDVsc_RptSheet_60).Select()
                                    cEXCEL.SetRowHeight("A" & PrtRowOffset + 1 & ":O" & PrtRowOffset + 1, 34)
                                    cEXCEL.SetRowHeight("A" & PrtRowOffset + 2 & ":O" & PrtRowOffset + 2, 17)
                                    PrtRowOffset = PrtRowOffset + 19
                                End If
                            Else
                                cEXCEL.CopyPasteCellRange(INDVwk_RptSheet_60, "A1:O18", INDVsc_RptSheet_60, "A" & PrtRowOffset + 1 & ":O" & PrtRowOffset + 18)
                                oEXCEL.Sheets(INDVsc_RptSheet_60).Select()
                                cEXCEL.SetRowHeight("A" & PrtRowOffset + 1 & ":O" & PrtRowOffset + 1, 34)
                                cEXCEL.SetRowHeight("A" & PrtRowOffset + 2 & ":O" & PrtRowOffset + 2, 17)
                                PrtRowOffset = PrtRowOffset + 19
                            End If

                            ' Three 19-row blocks bring the offset to 57, so each page break here
                            ' lands at P57, then P114, and so on.
                            If iPAGECNT = 3 Then
                                cEXCEL.InsertPageBreak("P" & PrtRowOffset)
                                iPAGECNT = 0
                            End If
                        End If
                    End If
                Next

                'inhibit visi of template sheet
                cEXCEL.SetSheetVisible("WK-Report-60", False)
                cEXCEL.SetSheetVisible("WK-Report-120", False)

                PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualReport: Middle 9")

                With oEXCEL
                    'set Page Header & Footer
                    .Sheets(INDVsc_RptSheet_60).Select()
                    cEXCEL.InsertHeader("Individual Report " & _udtPARAMS.SchoolLevelPrefix & " (" & _udtPARAMS.Year & ")", "Center")
                    cEXCEL.InsertFooter("Maximum Number of Question(s) : " & _udtPARAMS.MaxActiveQns, "Left")
                    cEXCEL.InsertFooter("# " & Format(Now, "dd/MM/yyyy HH:mm:ss") & Space(5), "Right")
                    .Range("A1").Select()
                    ' Starts at very top
                    If _udtPARAMS.MaxNoOfQns <= 60 Then
                        cEXCEL.SetSheetVisible("SC-Report-120", False)
                    Else
                        cEXCEL.SetSheetVisible("SC-Report-60", False)
                    End If
                End With
                ' Saves to the path cleared earlier, then closes the workbook, quits Excel and
                ' releases the COM object, in that order.
                cEXCEL.ExcelSaveWorkBook(INDVRptPATH)
                cEXCEL.ExcelCloseWorkBook()
                oEXCEL.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(oEXCEL)

                oSTATUS.Close()

                ' The preview opens the saved file on the output sheet that was just filled.
                If pRptPreview = True Then
                    'Viewing Report
                    cEXCEL.PreviewReport(INDVRptPATH, INDVsc_RptSheet_60)
                End If
                ' Marks a completed report. If the dialogs gave no printable selection, the cancel
                ' flag is set instead.
                strGenerate = True
            Else

                strGenerateCancel = True

            End If

            PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualReport:x")

        Catch ex As Exception
            A_log("WRL:D: TORRERO8RptLIb: PrintIndividualReport: ExError  ")
            A_log("", ex, True)
            If Not oEXCEL Is Nothing Then QuitExcel()
            MsgBox("WRL:D: TORRERO8RptLIb: PrintIndividualReport: ExError  " & ex.Message, MsgBoxStyle.Information, msgtitle)
        End Try

        ' The status form is closed here as well, covering runs where an exception skipped the
        ' earlier Close call.
        If Not oSTATUS Is Nothing Then
            oSTATUS.Close()
        End If
        oSTATUS = Nothing
        oSELECT = Nothing

    End Sub

End Class
