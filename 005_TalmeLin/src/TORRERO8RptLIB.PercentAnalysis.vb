' Builds an Excel item-analysis workbook from the RptIA2.xls template, counting for each question
' how many rows of the shared list view chose each option, left a blank or marked "*", and turning
' each count into a percentage. PrintIAWPRpt reads its inputs from _udtPARAMS and, in "S" mode,
' from the CSELECT, BSELECT and SelCBPrint values that the class/band dialog leaves behind. It
' writes each question's row through the WorkArea and WorkArea2 scratch sheets into "IA-Report"
' and "IA-Report Order By %" through cEXCEL. It then saves the workbook under a name built from
' the report parameters, quits Excel and may open a preview.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO

Partial Public Class TORRERO8RptLIB

#Region "IA Report With % & (Separate Class)"
    ''' <summary>
    ''' Runs in this order: class/band choice (only when StudentClassType is "S"), page headers, one
    ''' row per question on both report sheets, footers, sheet visibility, save, quit. pRptPreview
    ''' only decides whether the saved file is opened afterwards. strGenerate is set on success, and
    ''' strGenerateCancel is set when the "S" dialog yields no usable choice.
    ''' </summary>
    Public Sub PrintIAWPRpt(ByVal pRptPreview As Boolean)
        Dim vFullPathFileName As String = _udtPARAMS.AppPath & "RptIA2.xls"
        Dim rsExcel1 As ADODB.Recordset
        Dim vFullPathFileNameTmp As String
        Dim bGenerate As Boolean
        Dim bExcelStarted As Boolean
        Dim vMsg As String
        Dim vSheetName As String

        Dim frmStatus1 As frmStatus
        ' Slots 1 to 5 count options A-E or 1-5, slot 6 counts blanks and slot 7 counts "*". Slot
        ' 0 is never used.
        Dim iResult(7) As Integer
        Dim xCntRecNo As Integer
        Dim ClassGrp As String
        Dim BandGrp As String

        Dim sItemAnsValue As String
        Dim sItemAnsValue2 As String

        Dim iCSum As Integer
        Dim bCSumDone As Boolean

        Dim FlagCSel As Boolean
        Dim FlagBSel As Boolean
        Dim MulChar As Boolean
        Dim SelCSel As String
        Dim SelBSel As String
        Dim SelAsterisk As String
        Dim frmClassBand As New frmClassBandList
        Dim SelCBFlag As Boolean
        Dim chkCBCounter As Short
        Dim sQuestionSortBy As String
        ' Uses the same slot layout as iResult, holding each count as a percentage of iCSum.
        Dim dPercentage(7) As Double

        Try
            PlusLog("+TORRERO8:D:TORRERO8RptLIb: PrintIAWPRpt~")
            ' In "S" mode the user must pick classes, bands or both before anything is generated.
            ' Both selection collections are replaced here, so nothing carries over from an
            ' earlier run.
            If _udtPARAMS.StudentClassType = "S" Then
                CSELECT = New Collection
                BSELECT = New Collection
                With frmClassBand
                    Dim ClsRS3 As New ADODB.Recordset
                    ' Year goes through Val so it enters the SQL as a number. Single quotes in
                    ' StudentLevel are doubled so the level stays a valid string literal.
                    Dim sqlClass As String = "SELECT DISTINCT StudClass FROM SCANFORM WHERE Yr = " & Val(_udtPARAMS.Year) & _
                                             " AND ClassType = 'S' AND SSID = " & _udtPARAMS.SessionNo & _
                                             " AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' "
                    If dBRunSQLQuery(ClsRS3, sqlClass) Then
                        While Not ClsRS3.EOF = True
                            ' Each class is listed with a "CLASS " prefix, so the dialog's items
                            ' differ from the raw StudClass values.
                            .chkCSELECT.Items.Add("CLASS " & ClsRS3.Fields(0).Value)
                            ClsRS3.MoveNext()
                        End While
                    End If
                    ClsRS3.Close()
                    ClsRS3 = Nothing

                    Dim ClsRS4 As New ADODB.Recordset
                    Dim sqlBand As String = "SELECT DISTINCT StudBand FROM SCANFORM WHERE Yr = " & Val(_udtPARAMS.Year) & _
                                            " AND ClassType = 'S' AND SSID = " & _udtPARAMS.SessionNo & _
                                            " AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' "
                    If dBRunSQLQuery(ClsRS4, sqlBand) Then
                        While Not ClsRS4.EOF
                            ' An empty band cannot be shown as a usable list entry, so it is
                            ' listed as "Blank Band" instead.
                            If ClsRS4.Fields(0).Value <> "" Then
                                .chkBSELECT.Items.Add(ClsRS4.Fields(0).Value)
                            Else
                                .chkBSELECT.Items.Add("Blank Band")
                            End If
                            ClsRS4.MoveNext()
                        End While
                    End If
                    ClsRS4.Close()
                    ClsRS4 = Nothing

                    .Top = _udtPARAMS.oForm.Top
                    .Left = _udtPARAMS.oForm.Left + _udtPARAMS.oForm.Width
                    .Text = "Print Selection For IA Percentage Report"
                    .Height = 444
                    .ShowDialog()

                    ' CSELECT, BSELECT and SelCBPrint are read only after ShowDialog returns.
                    ' SelCBFlag becomes True only when OK was pressed and every collection that
                    ' the chosen mode ("C", "B" or "CB") needs has at least one entry.
                    If .OK Then
                        If SelCBPrint = "C" Then
                            If CSELECT.Count > 0 Then SelCBFlag = True
                        ElseIf SelCBPrint = "B" Then
                            If BSELECT.Count > 0 Then SelCBFlag = True
                        ElseIf SelCBPrint = "CB" Then
                            If CSELECT.Count > 0 And BSELECT.Count > 0 Then SelCBFlag = True
                        End If
                    End If
                    .Close()
                End With
                frmClassBand = Nothing

                System.Windows.Forms.Application.DoEvents()

                ' On cancel or an empty selection the sub leaves before the status form or Excel
                ' is started, so the Catch block has nothing to clean up.
                If Not SelCBFlag Then
                    CSELECT = Nothing
                    BSELECT = Nothing
                    strGenerateCancel = True
                    Exit Sub
                End If
            End If
            If _udtPARAMS.StudentClassType = "V" Or _udtPARAMS.StudentClassType = "S" Then
                ' Virtual and "S" reports are named by year and session only. Other reports also
                ' carry level, class and the session name minus its first six characters, and any
                ' older file with that name is deleted first.
                vSheetName = _udtPARAMS.ReportPath & "Item Analysis Percentage - " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName & cEXCEL.ExcelFileExt
            Else
                vSheetName = _udtPARAMS.ReportPath & "Item Analysis Percentage - " & _udtPARAMS.Year & "-" & _udtPARAMS.StudentLevel & "-" & _
                                                                                    _udtPARAMS.StudentClass & "-" & Mid(_udtPARAMS.SessionName, 7).Trim & _
                                                                                    cEXCEL.ExcelFileExt
            End If
            If File.Exists(vSheetName) Then File.Delete(vSheetName)
            bGenerate = True
            frmStatus1 = New frmStatus
            With frmStatus1
                .lblPRGMSG.Text = "Generating IA Percentage Report, Please Wait .... "
                .Show()
                .Refresh()
            End With
            ' bExcelStarted is set straight after Excel is created, so a failure from here on lets
            ' the Catch block shut Excel down.
            oEXCEL = CreateObject("Excel.Application")
            bExcelStarted = True

            cEXCEL.ExcelOpenWorkBook(vFullPathFileName)
            cEXCEL.SetTopMargin(70)
            If _udtPARAMS.StudentClassType = "V" Then
                ' Each header call is made twice, with "IA-Report Order By %" selected in between,
                ' so both report sheets carry the same header. "IA-Report" is selected again at
                ' the end of each branch.
                cEXCEL.InsertHeader("" & vbLf & vbLf & "Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName, "Left")
                oEXCEL.Sheets("IA-Report Order By %").Select()
                cEXCEL.InsertHeader("" & vbLf & vbLf & "Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName, "Left")
                oEXCEL.Sheets("IA-Report").Select()
            ElseIf _udtPARAMS.StudentClassType = "S" Then
                If SelCBPrint = "C" Then
                    ' Joins the chosen classes, and below the chosen bands, into comma-separated
                    ' text for the header. For example, two classes "CLASS 1" and "CLASS 2" give
                    ' "CLASS 1, CLASS 2". Whichever list the mode does not use stays empty.
                    For iCtrList = 1 To CSELECT.Count
                        If SelCSel = "" Then
                            SelCSel = CSELECT(iCtrList)
                        Else
                            SelCSel = SelCSel & ", " & CSELECT(iCtrList)
                        End If
                    Next
                ElseIf SelCBPrint = "B" Then
                    For iCtrList = 1 To BSELECT.Count
                        If SelBSel = "" Then
                            SelBSel = BSELECT(iCtrList)
                        Else
                            SelBSel = SelBSel & ", " & BSELECT(iCtrList)
                        End If
                    Next
                ElseIf SelCBPrint = "CB" Then
                    For iCtrList = 1 To CSELECT.Count
                        If SelCSel = "" Then
                            SelCSel = CSELECT(iCtrList)
                        Else
                            SelCSel = SelCSel & ", " & CSELECT(iCtrList)
                        End If
                    Next
                    For iCtrList = 1 To BSELECT.Count
                        If SelBSel = "" Then
                            SelBSel = BSELECT(iCtrList)
                        Else
                            SelBSel = SelBSel & ", " & BSELECT(iCtrList)
                        End If
                    Next
                End If
                cEXCEL.InsertHeader("" & vbLf & vbLf & "Enhanced Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName & _
                                    vbLf & "Class         : " & SelCSel & vbLf & _
                                    "Band          : " & SelBSel, _
                                    "Left")
                ' Raises the top margin from 70 to 100, which leaves room for the two extra header
                ' lines (Class and Band) that this branch adds.
                cEXCEL.SetTopMargin(100)
                oEXCEL.Sheets("IA-Report Order By %").Select()
                cEXCEL.InsertHeader("" & vbLf & vbLf & "Enhanced Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName & _
                                    vbLf & "Class         : " & SelCSel & vbLf & _
                                    "Band          : " & SelBSel, _
                                    "Left")
                cEXCEL.SetTopMargin(100)
                oEXCEL.Sheets("IA-Report").Select()
            Else
                cEXCEL.InsertHeader(vbLf & vbLf & _
                                    _udtPARAMS.SchoolLevelPrefix & " " & _
                                    _udtPARAMS.StudentLevel & "-" & _
                                    _udtPARAMS.StudentClass & " (" & _
                                    _udtPARAMS.Year & ")", "Left")
                cEXCEL.InsertHeader(vbLf & vbLf & _
                                    Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim & "-" & _
                                    Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim, "Right")

                oEXCEL.Sheets("IA-Report Order By %").Select()
                cEXCEL.InsertHeader(vbLf & vbLf & _
                                    _udtPARAMS.SchoolLevelPrefix & " " & _
                                    _udtPARAMS.StudentLevel & "-" & _
                                    _udtPARAMS.StudentClass & " (" & _
                                    _udtPARAMS.Year & ")", "Left")
                cEXCEL.InsertHeader(vbLf & vbLf & _
                                    Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim & "-" & _
                                    Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim, "Right")
                oEXCEL.Sheets("IA-Report").Select()
            End If
            '----------------------END OF WRITING HEADER INFO----------------------
            MulChar = False

            For i = 0 To _udtPARAMS.oListView.Items.Count - 1
                ' Looks only at sub-item 7, which holds question 1 in every row. Any entry there
                ' that is not "*", not blank and not numeric makes the whole report use letter
                ' labels A-E instead of 1-5.
                If _udtPARAMS.oListView.Items(i).SubItems(7).Text.Trim <> "*" And _udtPARAMS.oListView.Items(i).SubItems(7).Text.Trim <> "" Then
                    If Not IsNumeric(_udtPARAMS.oListView.Items(i).SubItems(7).Text.Trim) Then
                        MulChar = True
                        Exit For
                    End If
                End If
            Next

            If MulChar Then
                oEXCEL.Sheets("IA-Report").Select()
                ' Letter mode overwrites the option headings in row 1 of "IA-Report" with A-E,
                ' "Omit()" and "Multiple(*)".
                cEXCEL.WriteCell("B1", "A")
                cEXCEL.WriteCell("D1", "B")
                cEXCEL.WriteCell("F1", "C")
                cEXCEL.WriteCell("H1", "D")
                cEXCEL.WriteCell("J1", "E")
                cEXCEL.WriteCell("L1", "Omit()")
                cEXCEL.WriteCell("N1", "Multiple(*)")
            End If

            vMsg = ""
            ' Question rows start at sheet row 3 on both report sheets. Each question takes the
            ' next row whether or not it was counted.
            xCntRecNo = 3
            With _udtPARAMS.oListView.Items
                ' iCSum starts as every row in the list. In "S" mode it drops by one for each row
                ' that OKToPrintCB excludes, but only during the first question that is counted,
                ' so each excluded student is subtracted once.
                iCSum = .Count
                For _CQNo As Short = 1 To _udtPARAMS.MaxNoOfQns
                    vMsg = ""
                    sQuestionSortBy = ""
                    sItemAnsValue = _udtPARAMS.Answer(_CQNo).Trim
                    ' A question is counted when it has a non-blank entry in Answer. For a virtual
                    ' class with TotSurvey above 0, every question is counted. Any other question
                    ' gets a row of "-" placeholders.
                    If _udtPARAMS.Answer(_CQNo).Trim <> "" Or (_udtPARAMS.StudentClassType = "V" And _udtPARAMS.TotSurvey > 0) Then
                        frmStatus1.lblPRGMSG.Text = "Generating IA Percentage Report, Please Wait .... " & "Q" & _CQNo
                        frmStatus1.Refresh()

                        ' The counters are cleared per question. Only slots 1 to 7 are used, so
                        ' slot 0 is left alone.
                        For iCRow = 1 To 7
                            iResult(iCRow) = 0
                        Next
                        For iCtrList = 0 To .Count - 1
                            If _udtPARAMS.StudentClassType = "S" Then
                                ' SelCSel and SelBSel are reused here for each row's class
                                ' (sub-item 1) and band (sub-item 2). The header built from them
                                ' has already been written.
                                SelCSel = _udtPARAMS.oListView.Items(iCtrList).SubItems(1).Text
                                SelBSel = _udtPARAMS.oListView.Items(iCtrList).SubItems(2).Text

                                If OKToPrintCB(SelCSel, SelBSel, SelCBPrint) Then
                                    ' Question n is read from sub-item n + 6, so question 1 is
                                    ' sub-item 7. Letter and digit forms count as the same option.
                                    ' Any value not listed below is counted nowhere.
                                    Select Case _udtPARAMS.oListView.Items(iCtrList).SubItems(_CQNo + 6).Text.Trim

                                        Case "A", "1"
                                            iResult(1) += 1

                                        Case "B", "2"
                                            iResult(2) += 1

                                        Case "C", "3"
                                            iResult(3) += 1

                                        Case "D", "4"
                                            iResult(4) += 1

                                        Case "E", "5"
                                            iResult(5) += 1

                                        Case ""
                                            iResult(6) += 1

                                        Case "*"
                                            iResult(7) += 1
                                    End Select
                                Else
                                    ' Without the bCSumDone guard, an excluded row would be
                                    ' subtracted once per question and the divisor would shrink
                                    ' far below the student count.
                                    If Not bCSumDone Then iCSum = iCSum - 1
                                End If
                            Else
                                ' Outside "S" mode every row is counted, and iCSum stays equal to
                                ' the full row count.
                                sItemAnsValue2 = .Item(iCtrList).SubItems(_CQNo + 6).Text.Trim
                                Select Case sItemAnsValue2

                                    Case "A", "1"
                                        iResult(1) += 1

                                    Case "B", "2"
                                        iResult(2) += 1

                                    Case "C", "3"
                                        iResult(3) += 1

                                    Case "D", "4"
                                        iResult(4) += 1

                                    Case "E", "5"
                                        iResult(5) += 1

                                    Case ""
                                        iResult(6) += 1

                                    Case "*"
                                        iResult(7) += 1
                                End Select
                            End If
                        Next
                        ' Set after the first counted question, so later questions no longer
                        ' change iCSum. Every percentage then uses the same divisor.
                        bCSumDone = True
                        For qaCtr = 1 To 5
                            ' Both operands are Integer, but VB's "/" gives a Double, so the
                            ' percentage keeps its fraction. For example, 12 of 40 rows gives 30.
                            ' vMsg holds, tab-separated, count then percentage for A-E, then blank
                            ' and "*".
                            vMsg = vMsg & iResult(qaCtr) & vbTab & iResult(qaCtr) / iCSum * 100 & vbTab
                            dPercentage(qaCtr) = iResult(qaCtr) / iCSum * 100
                        Next
                        vMsg = vMsg & iResult(6) & vbTab & iResult(6) / iCSum * 100 & vbTab & iResult(7) & vbTab & iResult(7) / iCSum * 100

                        dPercentage(6) = iResult(6) / iCSum * 100
                        dPercentage(7) = iResult(7) / iCSum * 100

                        ' Each of rows 0 to 4 pairs an option count (column 0) with its option
                        ' number 1-5 (column 1), so the pair can be sorted while keeping track of
                        ' which option each count belongs to.
                        Dim arrData(,) As Integer = New Integer(4, 1) {}
                        Dim iSwap1 As Integer
                        Dim iSwap2 As Integer
                        Dim lNext As Integer
                        arrData(0, 0) = iResult(1)
                        arrData(0, 1) = 1
                        arrData(1, 0) = iResult(2)
                        arrData(1, 1) = 2
                        arrData(2, 0) = iResult(3)
                        arrData(2, 1) = 3
                        arrData(3, 0) = iResult(4)
                        arrData(3, 1) = 4
                        arrData(4, 0) = iResult(5)
                        arrData(4, 1) = 5
                        ' A pairwise exchange sort that swaps when the later count is larger. It
                        ' also swaps when the later count is not larger but its option number is
                        ' smaller. For example, counts A=1, B=1, C=5 end up ordered C, A, B.
                        For iCtr = 0 To UBound(arrData, 1) - 1
                            lNext = iCtr + 1
                            For lNext = lNext To UBound(arrData, 1)

                                If arrData(lNext, 0) > arrData(iCtr, 0) Then
                                    iSwap1 = arrData(iCtr, 0)
                                    arrData(iCtr, 0) = arrData(lNext, 0)
                                    arrData(lNext, 0) = iSwap1
                                    iSwap2 = arrData(iCtr, 1)
                                    arrData(iCtr, 1) = arrData(lNext, 1)
                                    arrData(lNext, 1) = iSwap2
                                Else
                                    If arrData(lNext, 1) < arrData(iCtr, 1) Then
                                        iSwap1 = arrData(iCtr, 0)
                                        arrData(iCtr, 0) = arrData(lNext, 0)
                                        arrData(lNext, 0) = iSwap1
                                        iSwap2 = arrData(iCtr, 1)
                                        arrData(iCtr, 1) = arrData(lNext, 1)
                                        arrData(lNext, 1) = iSwap2
                                    End If
                                End If
                            Next lNext
                        Next
                        ' Walks the sorted order and appends label, count and percentage for each
                        ' option. The label is wrapped in parentheses when the question's Answer
                        ' text contains that option's letter (in letter mode) or digit (in digit
                        ' mode).
                        For i = 0 To UBound(arrData, 1)
                            If arrData(i, 1) = 1 Then
                                If MulChar Then
                                    If sItemAnsValue.Contains("A") Then
                                        sQuestionSortBy &= "(A)" & vbTab & iResult(1) & vbTab & dPercentage(1) & vbTab
                                    Else
                                        sQuestionSortBy &= "A" & vbTab & iResult(1) & vbTab & dPercentage(1) & vbTab
                                    End If
                                Else
                                    If sItemAnsValue.Contains("1") Then
                                        sQuestionSortBy &= "(1)" & vbTab & iResult(1) & vbTab & dPercentage(1) & vbTab
                                    Else
                                        sQuestionSortBy &= "1" & vbTab & iResult(1) & vbTab & dPercentage(1) & vbTab
                                    End If
                                End If
                            ElseIf arrData(i, 1) = 2 Then
                                If MulChar Then
                                    If sItemAnsValue.Contains("B") Then
                                        sQuestionSortBy &= "(B)" & vbTab & iResult(2) & vbTab & dPercentage(2) & vbTab
                                    Else
                                        sQuestionSortBy &= "B" & vbTab & iResult(2) & vbTab & dPercentage(2) & vbTab
                                    End If
                                Else
                                    If sItemAnsValue.Contains("2") Then
                                        sQuestionSortBy &= "(2)" & vbTab & iResult(2) & vbTab & dPercentage(2) & vbTab
                                    Else
                                        sQuestionSortBy &= "2" & vbTab & iResult(2) & vbTab & dPercentage(2) & vbTab
                                    End If
                                End If
                            ElseIf arrData(i, 1) = 3 Then
                                If MulChar Then
                                    If sItemAnsValue.Contains("C") Then
                                        sQuestionSortBy &= "(C)" & vbTab & iResult(3) & vbTab & dPercentage(3) & vbTab
                                    Else
                                        sQuestionSortBy &= "C" & vbTab & iResult(3) & vbTab & dPercentage(3) & vbTab
                                    End If
                                Else
                                    If sItemAnsValue.Contains("3") Then
                                        sQuestionSortBy &= "(3)" & vbTab & iResult(3) & vbTab & dPercentage(3) & vbTab
                                    Else
                                        sQuestionSortBy &= "3" & vbTab & iResult(3) & vbTab & dPercentage(3) & vbTab
                                    End If
                                End If
                            ElseIf arrData(i, 1) = 4 Then
                                If MulChar Then
                                    If sItemAnsValue.Contains("D") Then
                                        sQuestionSortBy &= "(D)" & vbTab & iResult(4) & vbTab & dPercentage(4) & vbTab
                                    Else
                                        sQuestionSortBy &= "D" & vbTab & iResult(4) & vbTab & dPercentage(4) & vbTab
                                    End If
                                Else
                                    If sItemAnsValue.Contains("4") Then
                                        sQuestionSortBy &= "(4)" & vbTab & iResult(4) & vbTab & dPercentage(4) & vbTab
                                    Else
                                        sQuestionSortBy &= "4" & vbTab & iResult(4) & vbTab & dPercentage(4) & vbTab
                                    End If
                                End If
                            ElseIf arrData(i, 1) = 5 Then
                                If MulChar Then
                                    If sItemAnsValue.Contains("E") Then
                                        sQuestionSortBy &= "(E)" & vbTab & iResult(5) & vbTab & dPercentage(5) & vbTab
                                    Else
                                        sQuestionSortBy &= "E" & vbTab & iResult(5) & vbTab & dPercentage(5) & vbTab
                                    End If
                                Else
                                    If sItemAnsValue.Contains("5") Then
                                        sQuestionSortBy &= "(5)" & vbTab & iResult(5) & vbTab & dPercentage(5) & vbTab
                                    Else
                                        sQuestionSortBy &= "5" & vbTab & iResult(5) & vbTab & dPercentage(5) & vbTab
                                    End If
                                End If
                            End If
                        Next
                        ' Blank and "*" counts always come last, after the five sorted options,
                        ' whatever their size.
                        sQuestionSortBy &= "BLANK" & vbTab & iResult(6) & vbTab & dPercentage(6) & vbTab
                        sQuestionSortBy &= "MULT" & vbTab & iResult(7) & vbTab & dPercentage(7) & vbTab
                    Else
                        ' An uncounted question gets seven "-" pairs for the plain sheet and seven
                        ' "-" triples for the sorted sheet, matching the width of a counted row.
                        For iCtr As Short = 1 To 7
                            vMsg &= "-" & vbTab & "-" & vbTab
                            sQuestionSortBy &= "-" & vbTab & "-" & vbTab & "-" & vbTab
                        Next
                    End If


                    ' Each row is first written as tab-separated text into row 1 of a scratch
                    ' sheet, with the question number in A1. That row is then copied to the
                    ' current report row. WorkArea feeds "IA-Report" (A1:U1) and WorkArea2 feeds
                    ' "IA-Report Order By %" (A1:V1).
                    oEXCEL.Sheets("WorkArea").Select()
                    cEXCEL.WriteCell("A1", _CQNo)
                    cEXCEL.PasteCell("B1", vMsg)
                    cEXCEL.CopyPasteCellRange("WorkArea", "A1:U1", "IA-Report", "A" & xCntRecNo)

                    oEXCEL.Sheets("WorkArea2").Select()
                    cEXCEL.WriteCell("A1", _CQNo)
                    cEXCEL.PasteCell("B1", sQuestionSortBy)
                    cEXCEL.CopyPasteCellRange("WorkArea2", "A1:V1", "IA-Report Order By %", "A" & xCntRecNo)
                    xCntRecNo += 1
                Next
            End With

            '----------------------BEGIN OF WRITING FOOTER INFO----------------------
            'Put footing
            If _udtPARAMS.StudentClassType = "S" Then
                oEXCEL.Sheets("IA-Report").Select()
                cEXCEL.InsertFooter(" Number of Participant(s) : " & iCSum, "Left")
                cEXCEL.InsertFooter("#" & " " & Format(Now, "dd/MM/yyyy HH:mm:ss"), "Right")
                oEXCEL.Sheets("IA-Report Order By %").Select()
                cEXCEL.InsertFooter(" Number of Participant(s) : " & iCSum, "Left")
                cEXCEL.InsertFooter("#" & " " & Format(Now, "dd/MM/yyyy HH:mm:ss"), "Right")
            Else
                oEXCEL.Sheets("IA-Report").Select()
                cEXCEL.InsertFooter(" Number of Participant(s) : " & _udtPARAMS.TotalRecordCount, "Left")
                cEXCEL.InsertFooter("#" & " " & Format(Now, "dd/MM/yyyy HH:mm:ss"), "Right")
                oEXCEL.Sheets("IA-Report Order By %").Select()
                cEXCEL.InsertFooter(" Number of Participant(s) : " & _udtPARAMS.TotalRecordCount, "Left")
                cEXCEL.InsertFooter("#" & " " & Format(Now, "dd/MM/yyyy HH:mm:ss"), "Right")
            End If

            ' Up to 60 questions shows the "Chart" sheet. More than 60 shows "Chart-120" and hides
            ' "Chart".
            If _udtPARAMS.MaxNoOfQns <= 60 Then
                cEXCEL.SetSheetVisible("Chart-120", False)
                oEXCEL.Sheets("Chart").Select()
                oEXCEL.Range("A3").Select()
            Else
                cEXCEL.SetSheetVisible("Chart", False)
                oEXCEL.Sheets("Chart-120").Select()
                oEXCEL.Range("A3").Select()
            End If

            ' The scratch sheets are hidden before saving, so the saved workbook shows only the
            ' report and chart sheets.
            cEXCEL.SetSheetVisible("WorkArea", False)

            cEXCEL.SetSheetVisible("WorkArea2", False)

            ' Selecting A5 on both report sheets, with "IA-Report" last, sets where the saved
            ' workbook opens.
            oEXCEL.Sheets("IA-Report Order By %").Select()
            oEXCEL.Range("A5").Select()

            oEXCEL.Sheets("IA-Report").Select()
            oEXCEL.Range("A5").Select()

            ' The workbook is saved under vSheetName and closed before Excel is quit and its COM
            ' object released. Only after that is the saved file opened for preview.
            cEXCEL.ExcelSaveWorkBook(vSheetName)
            cEXCEL.ExcelCloseWorkBook()

            oEXCEL.Quit()
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oEXCEL)
            bExcelStarted = False
            frmStatus1.Close()
            If pRptPreview Then
                cEXCEL.PreviewReport(vSheetName, "IA-Report")
            End If
            strGenerate = True


            oEXCEL = Nothing


            cEXCEL = Nothing

            PlusLog("+TORRERO8:D:TORRERO8RptLIb: PrintIAWPRpt:x")
        Catch excep As Exception
            ' On any failure, Excel is quit if it was started and the status form is closed if it
            ' still exists. The error is then logged and shown, and strGenerate is left unset.
            If bExcelStarted Then QuitExcel()
            If frmStatus1 IsNot Nothing AndAlso Not frmStatus1.IsDisposed Then frmStatus1.Close()
            A_log("TORRERO8:D:TORRERO8RptLIb: PrintIAWPRpt: EXerror", excep, True)
            MsgBox(excep.Message, MsgBoxStyle.Information, msgtitle)
        End Try
        frmStatus1 = Nothing

    End Sub
#End Region

End Class
