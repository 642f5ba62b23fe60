' Builds an Excel workbook of individual score cards, each with the student's scanned image, for
' the students the user picks. Virtual classes whose StudentNoType is "-" are turned away first.
' For class type "S", a class/band dialog fills CSELECT, BSELECT and SelCBPrint, and a student
' dialog follows; other types go straight to a student checklist. Both dialogs leave their result
' in the shared oSELECT and SelPrint. Fast mode ("F") hands off to PrintIndividualImgReport1.
' Otherwise Excel is driven through cEXCEL: each student is filled into the template sheets
' SC-Report-1 and SC-Report-2, and each filled 70-row block is copied into SC-Report, followed by
' its picture and a page break. The outcome is reported through strGenerate or strGenerateCancel.
Imports System.IO
Partial Public Class TORRERO8RptLIB
    Implements IDisposable

#Region "Individual Score Card Report with Image"

    ''' <summary>
    ''' Produces the image report for the current list view. pRptPreview only decides whether the
    ''' saved workbook is opened in a preview after it is built. The caller learns the outcome from
    ''' the class-level flags strGenerate and strGenerateCancel, not from a return value.
    ''' </summary>
    Private Sub PrintIndividualImgReport(ByVal pRptPreview As Boolean)

        Dim excelfile0 As String
        ' Path of the template workbook under AppPath. It is opened as the working copy and then
        ' saved under excelfile0, so the template file on disk is not overwritten.
        Dim excelfile2 As String = _udtPARAMS.AppPath & "RptSCORE.xls"
        Dim excelfile1 As String = ""
        Dim m_Status As frmStatus

        Dim intX As Integer
        Dim bgenerate As Boolean = True
        ' Running row offset into SC-Report. Each printed page adds 70, so page n starts at row
        ' 70*(n-1)+1.
        Dim noOfRows As Integer = 0
        Dim selSTUDENTNO As Boolean = False
        Dim objSelectStudClass As New frmSELECT
        Dim StudCount As String = "1"
        Dim frmCB As New frmClassBandList
        Dim ofrmCBStudList As New frmCBStudList
        Dim CBPrint = False
        ' Set just after Excel is created and cleared after it is released. The Catch block relies
        ' on it to know whether an Excel process must be shut down.
        Dim bExcelOpen As Boolean = False
        Dim SelStudClass As String = ""
        Dim SelStudBand As String = ""

        PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualImgReport~")

        ' TempSelPrint and TempReport are class-level values. They are set before the
        ' virtual-class check, so they hold this report's values even when the method exits early.
        TempSelPrint = ReadFromINI("REPORT", "IndvImg").Trim

        TempReport = "IM"     'Individual Image

        ' A StudentNoType of "-" marks a virtual class that this report does not handle. The user
        ' is told and the event logged before any dialog or Excel work starts.
        If _udtPARAMS.StudentNoType = "-" Then

            MsgBox("Virtual Class : " & _udtPARAMS.Year & "-" & _
                   _udtPARAMS.SessionName & vbCrLf & vbCrLf & _
                   "Individual Report With Images Not Supported For This Virtual Class !!!", _
                   MsgBoxStyle.Information, msgtitle)

            A_log("MB:- WRL:D:++   Virtual Class : " & _udtPARAMS.Year & "-" & _
            _udtPARAMS.SessionName & _
            "Individual Report With Images Not Supported For This Virtual Class !!!")

            Exit Sub
        End If

        Try
            Dim row_no As Integer

            ' These three values are used only as SubItems indexes. columnNoStudId supplies the
            ' bracketed id in A1, columnNoCard the page-one image name and columnNoReport the
            ' page-two image name. Each goes through setColIdxOffSet rather than being used as a
            ' fixed index.
            Dim columnNoStudId As Integer = setColIdxOffSet(132)

            Dim columnNoCard As Integer = setColIdxOffSet(127)
            Dim columnNoReport As Integer = setColIdxOffSet(128)

            ' Only class type "S" gets the extra class/band dialog. It must run first, because its
            ' SelCBPrint, CSELECT and BSELECT drive every later OKToPrintCB filter.
            If _udtPARAMS.StudentClassType = "S" Then
                ' Fresh collections each run. After the dialog closes, only their Count is checked
                ' here to decide whether anything was chosen.
                CSELECT = New Collection
                BSELECT = New Collection

                With frmCB
                    Dim rs_scan As New ADODB.Recordset

                    ' Lists the distinct classes scanned for this year, session and level with
                    ' ClassType "S". Single quotes in the level are doubled to keep the SQL
                    ' literal intact. Val turns a non-numeric year into 0.
                    Dim strSQL_scan As String = "SELECT DISTINCT StudClass" _
                        & " FROM SCANFORM WHERE Yr = " & Val(_udtPARAMS.Year) _
                        & " AND ClassType = '" & "S" _
                        & "' AND SSID = " & _udtPARAMS.SessionNo _
                        & " AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' "
                    If dBRunSQLQuery(rs_scan, strSQL_scan) Then
                        Do While Not rs_scan.EOF
                            ' Each class is shown with a "CLASS " prefix in the checklist.
                            .chkCSELECT.Items.Add("CLASS " & rs_scan.Fields(0).Value)

                            rs_scan.MoveNext()
                        Loop
                    End If
                    rs_scan.Close()
                    rs_scan = Nothing
                    Dim rs_scanCB As New ADODB.Recordset

                    Dim strSQL_scanCB As String = "SELECT DISTINCT StudBand" _
                        & " FROM SCANFORM WHERE Yr = " & Val(_udtPARAMS.Year) _
                        & " AND ClassType = '" & "S" _
                        & "' AND SSID = " & _udtPARAMS.SessionNo _
                        & " AND StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' "

                    If dBRunSQLQuery(rs_scanCB, strSQL_scanCB) Then

                        Do While Not rs_scanCB.EOF


                            ' An empty band value is shown as the "Blank Band" item, so students
                            ' with no band can still be chosen.
                            If rs_scanCB.Fields(0).Value <> "" Then


                                .chkBSELECT.Items.Add(rs_scanCB.Fields(0).Value)

                            Else
                                .chkBSELECT.Items.Add("Blank Band")


                            End If

                            rs_scanCB.MoveNext()

                        Loop

                    End If

                    rs_scanCB.Close()
                    rs_scanCB = Nothing

                    ' Places the dialog just to the right of the main form so both stay visible.
                    .Top = _udtPARAMS.oForm.Top
                    .Left = _udtPARAMS.oForm.Left + _udtPARAMS.oForm.Width

                    .Text = "Print Selection For Individual Image Report"
                    .Height = 444
                    .ShowDialog()
                    If .OK Then

                        ' Mode "C" needs a class, "B" a band, and "CB" both. CBPrint becomes True
                        ' only when the chosen mode has a non-empty selection. An OK with nothing
                        ' matching counts the same as Cancel.
                        If SelCBPrint = "C" Then

                            If CSELECT.Count > 0 Then ' check if class is selected


                                CBPrint = True


                            End If


                        ElseIf SelCBPrint = "B" Then

                            If BSELECT.Count > 0 Then ' check if band is selected

                                CBPrint = True

                            End If

                        ElseIf SelCBPrint = "CB" Then

                            If CSELECT.Count > 0 And BSELECT.Count > 0 Then ' check if class and band are selected

                                CBPrint = True
                            End If

                        End If

                    End If

                    .Close()
                End With
                frmCB = Nothing
                ' Cancel path for the class/band step. Nothing in Excel has been opened yet, so
                ' clearing the collections and raising strGenerateCancel is enough before leaving.
                If CBPrint = False Then
                    CSELECT = Nothing
                    BSELECT = Nothing

                    strGenerateCancel = True

                    Exit Sub
                End If

            End If
            ' Recreated before the student dialog. A non-empty oSELECT after that dialog is the
            ' only thing that marks students as selected.
            oSELECT = New Collection

            If _udtPARAMS.StudentClassType = "S" Then


                With ofrmCBStudList

                    ' Only list rows whose class and band pass OKToPrintCB for the chosen mode are
                    ' offered. Cells 0, 1 and 3 get the class, the band and the trimmed row text.
                    For intX = 0 To _udtPARAMS.oListView.Items.Count - 1

                        SelStudClass = _udtPARAMS.oListView.Items(intX).SubItems(1).Text
                        SelStudBand = _udtPARAMS.oListView.Items(intX).SubItems(2).Text

                        If OKToPrintCB(SelStudClass, SelStudBand, SelCBPrint) = True Then

                            row_no = .dgvClass.Rows.Add
                            .dgvClass.Rows(row_no).Cells(0).Value = SelStudClass
                            .dgvClass.Rows(row_no).Cells(1).Value = SelStudBand
                            .dgvClass.Rows(row_no).Cells(3).Value = _udtPARAMS.oListView.Items(intX).Text.Trim


                        End If

                    Next

                    .Top = _udtPARAMS.oForm.Top
                    .Left = _udtPARAMS.oForm.Left + _udtPARAMS.oForm.Width
                    .Height = 450
                    .Text = "Print Selection For Individual Image Report"
                    .ShowDialog()

                    If .OK Then

                        ' Students count as selected only when oSELECT is non-empty after OK.
                        ' SelPrint becomes "N" or "F" from the radio buttons; if neither is
                        ' checked, SelPrint keeps whatever value it already had.
                        If oSELECT.Count > 0 Then

                            selSTUDENTNO = True

                            If .rbtNormal.Checked = True Then
                                SelPrint = "N"
                            End If
                            If .rbtFast.Checked = True Then
                                SelPrint = "F"
                            End If

                        End If

                    End If

                    .Close()

                End With
                ofrmCBStudList = Nothing

            Else
                ' Non-"S" class types pick students from a simple checklist filled with each list
                ' row's trimmed text.
                With objSelectStudClass
                    For intX = 0 To _udtPARAMS.oListView.Items.Count - 1
                        If _udtPARAMS.StudentClassType = "S" Then
                            SelStudClass = _udtPARAMS.oListView.Items(intX).SubItems(1).Text
                            SelStudBand = _udtPARAMS.oListView.Items(intX).SubItems(2).Text
                            If OKToPrintCB(SelStudClass, SelStudBand, SelCBPrint) = True Then
                                .chkLBSELECT.Items.Add(_udtPARAMS.oListView.Items(intX).Text.Trim)
                            End If
                        Else
                            .chkLBSELECT.Items.Add(_udtPARAMS.oListView.Items(intX).Text.Trim)
                        End If
                    Next

                    .Top = _udtPARAMS.oForm.Top
                    .Left = _udtPARAMS.oForm.Left + _udtPARAMS.oForm.Width
                    .Text = "Print Selection For Individual Image Report"
                    .ShowDialog()
                    If .OK Then
                        If oSELECT.Count > 0 Then
                            selSTUDENTNO = True
                            If .rbtNormal.Checked = True Then
                                SelPrint = "N"
                            End If
                            If .rbtFast.Checked = True Then
                                SelPrint = "F"
                            End If
                        End If
                    End If
                    .Close()
                End With
                objSelectStudClass = Nothing
            End If

            ' Lets the closed dialogs repaint away before the long Excel work begins.
            Application.DoEvents()

            If selSTUDENTNO = True Then    ' if there is student selected to print
                ' Fast mode is handled entirely by PrintIndividualImgReport1, and this method
                ' returns straight away. Because of that, oSELECT still holds the selection during
                ' that call.
                If SelPrint = "F" Then
                    Call PrintIndividualImgReport1()
                    Exit Sub
                End If

                ' Output name: types "V" and "S" use year and session. Other types add level,
                ' class and the session name from its 7th character on. For example, a SessionName
                ' of "Sess: Mid" contributes "Mid".
                If _udtPARAMS.StudentClassType = "V" Or _udtPARAMS.StudentClassType = "S" Then
                    excelfile0 = _udtPARAMS.ReportPath + "Individual Report (I) - " + _udtPARAMS.Year + "-" + _udtPARAMS.SessionName + cEXCEL.ExcelFileExt
                Else
                    excelfile0 = _udtPARAMS.ReportPath + "Individual Report (I) - " + _udtPARAMS.Year + "-" + _udtPARAMS.StudentLevel + "-" + _udtPARAMS.StudentClass + "-" + Mid(_udtPARAMS.SessionName, 7).Trim + cEXCEL.ExcelFileExt
                End If

                ' Removes an earlier report of the same name before the new one is saved.
                If File.Exists(excelfile0) Then
                    File.Delete(excelfile0)
                End If

                m_Status = New frmStatus

                With m_Status
                    .lblPRGMSG.Text = "   Generating Individual Report With Image, Please Wait .... "
                    .Show()
                    .Refresh()
                End With


                ' Late-bound Excel instance shared with cEXCEL through oEXCEL. bExcelOpen is
                ' raised right away so any later failure quits it.
                oEXCEL = CreateObject("Excel.Application")
                bExcelOpen = True

                ' The template holds the fill-in sheets SC-Report-1 and SC-Report-2 and the output
                ' sheet SC-Report.
                cEXCEL.ExcelOpenWorkBook(excelfile2)
                ' Walks every list row. OKToPrint decides from the row text plus class and band
                ' whether the row was selected; class and band are blank for non-"S" types.
                For intX = 0 To _udtPARAMS.oListView.Items.Count - 1

                    If _udtPARAMS.StudentClassType = "S" Then
                        SelStudClass = _udtPARAMS.oListView.Items(intX).SubItems(1).Text
                        SelStudBand = _udtPARAMS.oListView.Items(intX).SubItems(2).Text
                    Else
                        SelStudClass = ""
                        SelStudBand = ""
                    End If



                    If OKToPrint(_udtPARAMS.oListView.Items(intX).Text, SelStudClass, SelStudBand) Then
                        m_Status.lblPRGMSG.Text = "Generating Individual Report With Image, Please Wait ... " + _udtPARAMS.oListView.Items(intX).SubItems(3).Text.Trim
                        m_Status.lblPRGMSG.Refresh()

                        oEXCEL.Sheets("SC-Report-1").Select()

                        With cEXCEL

                            If _udtPARAMS.oListView.Items(intX).SubItems(columnNoStudId).Text.Trim <> "" Then

                                ' A1 reads "Student No. : " plus SubItems(3), plus the id in
                                ' brackets when present, then a line break and the row text after
                                ' its first "-". For "12 - Tan" that tail is "Tan". With no "-",
                                ' InStr gives 0 and the whole text is kept.
                                .WriteCell("A1", "Student No. : " + _udtPARAMS.oListView.Items(intX).SubItems(3).Text + "    ( " + _udtPARAMS.oListView.Items(intX).SubItems(columnNoStudId).Text.Trim + " )" + vbCrLf + Mid(_udtPARAMS.oListView.Items(intX).Text, InStr(_udtPARAMS.oListView.Items(intX).Text, "-", CompareMethod.Text) + 1).Trim)

                            Else

                                .WriteCell("A1", "Student No. : " + _udtPARAMS.oListView.Items(intX).SubItems(3).Text + vbCrLf + Mid(_udtPARAMS.oListView.Items(intX).Text, InStr(_udtPARAMS.oListView.Items(intX).Text, "-", CompareMethod.Text) + 1).Trim)

                            End If

                            ' A2 describes the group. Virtual classes merge A2:D2 for the longer
                            ' label, and "S" shows level, session, class and band.
                            If _udtPARAMS.StudentClassType = "V" Then
                                .MergeCell("A2:D2")
                                .WriteCell("A2", "Virtual Class : " + _udtPARAMS.Year + "-" + _udtPARAMS.SessionName.Trim)

                            ElseIf _udtPARAMS.StudentClassType = "S" Then

                                .WriteCell("A2", _udtPARAMS.StudentLevel & "(" & _udtPARAMS.SessionName & ")" & "-" & SelStudClass & " " & SelStudBand)
                            Else
                                .WriteCell("A2", _udtPARAMS.SchoolLevelPrefix + " " + _udtPARAMS.StudentLevel + "-" + _udtPARAMS.StudentClass + " (" + _udtPARAMS.Year + ")")
                            End If

                            ' Subject and test are written without the code before their first
                            ' "-". Virtual classes show "NA".
                            If _udtPARAMS.StudentClassType = "C" Or _udtPARAMS.StudentClassType = "S" Then
                                .WriteCell("G2", Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim)
                                .WriteCell("J2", Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim)
                            ElseIf _udtPARAMS.StudentClassType = "V" Then
                                .WriteCell("G2", "NA")
                                .WriteCell("J2", "NA")
                            End If
                            ' L2 shows score over MaxMarks, taken from SubItems(5), and N2 shows
                            ' SubItems(6).
                            .WriteCell("L2", _udtPARAMS.oListView.Items(intX).SubItems(5).Text + " / " & _udtPARAMS.MaxMarks)
                            .WriteCell("N2", _udtPARAMS.oListView.Items(intX).SubItems(6).Text)
                        End With
                        ' Page one covers questions 1 to 60, written in four rows of 15 at A4, A6,
                        ' A8 and A10.
                        OutputLine(intX, 1, 15, "A4")
                        OutputLine(intX, 16, 30, "A6")
                        OutputLine(intX, 31, 45, "A8")
                        OutputLine(intX, 46, 60, "A10")


                        If _udtPARAMS.StudentClassType = "S" Then
                            ' The header cells above are written for every OKToPrint row. For "S",
                            ' the page is only appended when the row's class and band also pass
                            ' OKToPrintCB.
                            If OKToPrintCB(SelStudClass, SelStudBand, SelCBPrint) = True Then

                                ' Copies the filled 70-row template into SC-Report at the current
                                ' offset. Worked example: with noOfRows = 0, the block fills
                                ' A1:O70, the picture goes at A15, rows 1 and 2 are sized,
                                ' noOfRows becomes 70 and the break goes at A71. The next block
                                ' then fills A71:O140 with its picture at A85.
                                cEXCEL.CopyPasteCellRange("SC-Report-1", "A1:O70", "SC-Report", "A" & (noOfRows + 1).ToString & ":O" & (noOfRows + 70).ToString)
                                If _udtPARAMS.oListView.Items(intX).SubItems(columnNoCard).Text.Trim <> "" Then
                                    ' A dot after the first character is taken as an existing
                                    ' extension. Otherwise ".jpg" is added to the stored name.
                                    If _udtPARAMS.oListView.Items(intX).SubItems(columnNoCard).Text.IndexOf(".") > 0 Then
                                        cEXCEL.InsertPicture("A" & CStr(noOfRows + 15), _udtPARAMS.ImageStorePath & _udtPARAMS.oListView.Items(intX).SubItems(columnNoCard).Text.Trim, "", 540, 640)
                                    Else
                                        cEXCEL.InsertPicture("A" & CStr(noOfRows + 15), _udtPARAMS.ImageStorePath & _udtPARAMS.oListView.Items(intX).SubItems(columnNoCard).Text.Trim + ".jpg", "", 540, 640)
                                    End If
                                End If
                                cEXCEL.SetRowHeight("A" & (noOfRows + 1).ToString & ":O" & (noOfRows + 1).ToString, 34)
                                cEXCEL.SetRowHeight("A" & (noOfRows + 2).ToString & ":O" & (noOfRows + 2).ToString, 17)
                                noOfRows = noOfRows + 70

                                cEXCEL.InsertPageBreak("A" & CStr(noOfRows + 1))


                            End If

                        Else


                            ' Same page append as the "S" branch, without the class/band check.
                            cEXCEL.CopyPasteCellRange("SC-Report-1", "A1:O70", "SC-Report", "A" & (noOfRows + 1).ToString & ":O" & (noOfRows + 70).ToString)
                            If _udtPARAMS.oListView.Items(intX).SubItems(columnNoCard).Text.Trim <> "" Then
                                If _udtPARAMS.oListView.Items(intX).SubItems(columnNoCard).Text.IndexOf(".") > 0 Then
                                    cEXCEL.InsertPicture("A" & CStr(noOfRows + 15), _udtPARAMS.ImageStorePath & _udtPARAMS.oListView.Items(intX).SubItems(columnNoCard).Text.Trim, "", 540, 640)
                                Else
                                    cEXCEL.InsertPicture("A" & CStr(noOfRows + 15), _udtPARAMS.ImageStorePath & _udtPARAMS.oListView.Items(intX).SubItems(columnNoCard).Text.Trim + ".jpg", "", 540, 640)
                                End If
                            End If
                            cEXCEL.SetRowHeight("A" & (noOfRows + 1).ToString & ":O" & (noOfRows + 1).ToString, 34)
                            cEXCEL.SetRowHeight("A" & (noOfRows + 2).ToString & ":O" & (noOfRows + 2).ToString, 17)
                            noOfRows = noOfRows + 70

                            cEXCEL.InsertPageBreak("A" & CStr(noOfRows + 1))

                        End If

                        ' A second page is built only when the test has more than 60 questions. It
                        ' covers questions 61 to 120 from SC-Report-2.
                        If _udtPARAMS.MaxNoOfQns > 60 Then
                            oEXCEL.Sheets("SC-Report-2").Select()
                            With cEXCEL
                                If _udtPARAMS.StudentClassType = "S" Then
                                    If OKToPrintCB(SelStudClass, SelStudBand, SelCBPrint) = True Then
                                        If _udtPARAMS.oListView.Items(intX).SubItems(columnNoStudId).Text.Trim <> "" Then
                                            .WriteCell("A1", "Student No. : " + _udtPARAMS.oListView.Items(intX).SubItems(3).Text + "    ( " + _udtPARAMS.oListView.Items(intX).SubItems(columnNoStudId).Text.Trim + " )" + vbCrLf + Mid(_udtPARAMS.oListView.Items(intX).Text, InStr(_udtPARAMS.oListView.Items(intX).Text, "-", CompareMethod.Text) + 1).Trim)
                                        Else
                                            .WriteCell("A1", "Student No. : " + _udtPARAMS.oListView.Items(intX).SubItems(3).Text + vbCrLf + Mid(_udtPARAMS.oListView.Items(intX).Text, InStr(_udtPARAMS.oListView.Items(intX).Text, "-", CompareMethod.Text) + 1).Trim)

                                        End If

                                    End If
                                Else
                                    If _udtPARAMS.oListView.Items(intX).SubItems(columnNoStudId).Text.Trim <> "" Then
                                        .WriteCell("A1", "Student No. : " + _udtPARAMS.oListView.Items(intX).SubItems(3).Text + "    ( " + _udtPARAMS.oListView.Items(intX).SubItems(columnNoStudId).Text.Trim + " )" + vbCrLf + Mid(_udtPARAMS.oListView.Items(intX).Text, InStr(_udtPARAMS.oListView.Items(intX).Text, "-", CompareMethod.Text) + 1).Trim)
                                    Else
                                        .WriteCell("A1", "Student No. : " + _udtPARAMS.oListView.Items(intX).SubItems(3).Text + vbCrLf + Mid(_udtPARAMS.oListView.Items(intX).Text, InStr(_udtPARAMS.oListView.Items(intX).Text, "-", CompareMethod.Text) + 1).Trim)
                                    End If
                                End If

                                If _udtPARAMS.StudentClassType = "V" Then
                                    .MergeCell("A2:D2")
                                    .WriteCell("A2", "Virtual Class : " + _udtPARAMS.Year + "-" + _udtPARAMS.SessionName.Trim)
                                ElseIf _udtPARAMS.StudentClassType = "S" Then
                                    ' The page-two group label for "S" uses prefix, level, class
                                    ' and band with the year, which differs from the page-one
                                    ' wording.
                                    .WriteCell("A2", _udtPARAMS.SchoolLevelPrefix & " " & _udtPARAMS.StudentLevel & "-" & SelStudClass & "-" & SelStudBand & " (" & _udtPARAMS.Year & ")")

                                Else
                                    .WriteCell("A2", _udtPARAMS.SchoolLevelPrefix + " " + _udtPARAMS.StudentLevel + "-" + _udtPARAMS.StudentClass + " (" + _udtPARAMS.Year + ")")
                                End If


                                If _udtPARAMS.StudentClassType = "C" Or _udtPARAMS.StudentClassType = "S" Then
                                    .WriteCell("G2", Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim)
                                    .WriteCell("J2", Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim)
                                ElseIf _udtPARAMS.StudentClassType = "V" Then
                                    .WriteCell("G2", "NA")
                                    .WriteCell("J2", "NA")
                                End If

                                .WriteCell("L2", _udtPARAMS.oListView.Items(intX).SubItems(5).Text + " / " & _udtPARAMS.MaxMarks)
                                .WriteCell("N2", _udtPARAMS.oListView.Items(intX).SubItems(6).Text)
                            End With
                            ' Writes questions 61 to 120 in four rows of 15, at the same cells as
                            ' page one.
                            OutputLine(intX, 61, 75, "A4")
                            OutputLine(intX, 76, 90, "A6")
                            OutputLine(intX, 91, 105, "A8")
                            OutputLine(intX, 106, 120, "A10")


                            If _udtPARAMS.StudentClassType = "S" Then
                                If OKToPrintCB(SelStudClass, SelStudBand, SelCBPrint) = True Then


                                    cEXCEL.CopyPasteCellRange("SC-Report-2", "A1:O70", "SC-Report", "A" & (noOfRows + 1).ToString & ":O" & (noOfRows + 70).ToString)
                                    ' The page-two image name always gets ".jpg" appended. There
                                    ' is no extension check here, unlike page one.
                                    If _udtPARAMS.oListView.Items(intX).SubItems(columnNoReport).Text.Trim <> "" Then
                                        cEXCEL.InsertPicture("A" & CStr(noOfRows + 15), _udtPARAMS.ImageStorePath & _udtPARAMS.oListView.Items(intX).SubItems(columnNoReport).Text.Trim + ".jpg", "", 540, 640)
                                    End If
                                    cEXCEL.SetRowHeight("A" & (noOfRows + 1).ToString & ":O" & (noOfRows + 1).ToString, 34)
                                    cEXCEL.SetRowHeight("A" & (noOfRows + 2).ToString & ":O" & (noOfRows + 2).ToString, 17)
                                    ' Both pages advance the same offset, so a student with more
                                    ' than 60 questions takes 140 rows.
                                    noOfRows = noOfRows + 70

                                    cEXCEL.InsertPageBreak("A" & CStr(noOfRows + 1))



                                End If

                            Else

                                cEXCEL.CopyPasteCellRange("SC-Report-2", "A1:O70", "SC-Report", "A" & (noOfRows + 1).ToString & ":O" & (noOfRows + 70).ToString)
                                If _udtPARAMS.oListView.Items(intX).SubItems(columnNoReport).Text.Trim <> "" Then
                                    cEXCEL.InsertPicture("A" & CStr(noOfRows + 15), _udtPARAMS.ImageStorePath & _udtPARAMS.oListView.Items(intX).SubItems(columnNoReport).Text.Trim + ".jpg", "", 540, 640)
                                End If
                                cEXCEL.SetRowHeight("A" & (noOfRows + 1).ToString & ":O" & (noOfRows + 1).ToString, 34)
                                cEXCEL.SetRowHeight("A" & (noOfRows + 2).ToString & ":O" & (noOfRows + 2).ToString, 17)
                                noOfRows = noOfRows + 70

                                cEXCEL.InsertPageBreak("A" & CStr(noOfRows + 1))


                            End If
                        End If

                    End If

                Next intX

                ' Hides the fill-in templates so that only the assembled SC-Report sheet shows in
                ' the saved file.
                cEXCEL.SetSheetVisible("SC-Report-1", False)
                cEXCEL.SetSheetVisible("SC-Report-2", False)

                With oEXCEL
                    .Sheets("SC-Report").Select()

                    cEXCEL.InsertHeader("Individual Image Report " + _udtPARAMS.SchoolLevelPrefix + " (" + _udtPARAMS.Year + ")", "Center")

                    ' Leaves A1 selected so the saved workbook opens at the top.
                    .Range("A1").Select()

                    'destination File
                    cEXCEL.ExcelSaveWorkBook(excelfile0)
                    cEXCEL.ExcelCloseWorkBook()

                    ' Excel is quit and its COM reference released before preview. bExcelOpen is
                    ' cleared so the Catch block does not quit it again.
                    .Quit()
                End With
                System.Runtime.InteropServices.Marshal.ReleaseComObject(oEXCEL)
                bExcelOpen = False

                ' The status window is closed before the preview opens the saved file.
                m_Status.Close()
                If pRptPreview Then
                    cEXCEL.PreviewReport(excelfile0, "SC-Report")
                End If

                ' strGenerate signals a finished report. When no students were selected,
                ' strGenerateCancel is raised instead.
                strGenerate = True

            Else
                strGenerateCancel = True

            End If

            PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualImgReport:x")

        Catch ex As Exception
            ' Failure path: logs the exception, shuts down Excel if it was started, closes the
            ' status window if it is still open, then shows the message.
            A_log("WRL:D: TORRERO8RptLIb: PrintIndividualImgReport :  ")

            A_log(" ", ex, True)
            If bExcelOpen Then
                QuitExcel()
                bExcelOpen = False
            End If
            If m_Status IsNot Nothing AndAlso Not m_Status.IsDisposed Then
                m_Status.Close()
            End If
            m_Status = Nothing
            MsgBox("WRL:D: TORRERO8RptLIb: PrintIndividualImgReport :  " + ex.Message, MsgBoxStyle.Information, msgtitle)
        End Try

        ' Reached after both success and error. oSELECT is cleared so a later run starts without
        ' this run's selection.
        m_Status = Nothing
        oSELECT = Nothing

    End Sub


#End Region


End Class
