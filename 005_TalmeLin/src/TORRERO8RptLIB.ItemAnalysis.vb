Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class TORRERO8RptLIB

#Region "Item Analysis Report / With DI & DM"

    'Item Analysis: per question the counts of options A-E (keyed ones in brackets), blank, multiple (*), wrong and correct
    Private Sub PrintIAReport(ByVal pRptPreview As Boolean)
        ' Calls PrintIA with pDIDM False, which gives the RptIA.xls template and nine columns
        ' after the question number: options A to E, blank, multiple, wrong and correct.
        PrintIA(pRptPreview, False)
    End Sub

    'Item Analysis With DMI: the same with the difficulty (share correct) and the discrimination index of each question
    Private Sub PrintIADIDMReport(ByVal pRptPreview As Boolean)
        ' Calls PrintIA with pDIDM True, which uses the RptIADIDM.xls template, empties DITEMP
        ' first and adds difficulty and discrimination columns, giving eleven columns after the
        ' question number.
        PrintIA(pRptPreview, True)
    End Sub

    ''' <summary>
    ''' Question n goes to row n + 2 of the template's "IA-Report" sheet (RptIA.xls, RptIADIDM.xls).
    ''' A response counts as correct as in CalcDiscriminationIndex: a key of several options accepts
    ''' any of them.
    ''' </summary>
    Private Sub PrintIA(ByVal pRptPreview As Boolean, ByVal pDIDM As Boolean)
        Dim oSTATUS As frmStatus
        ' The report name is used in three places: the file name prefix, the status text and the
        ' log lines.
        Dim sRptName As String = IIf(pDIDM, "Item Analysis With DMI", "Item Analysis")
        Dim sTemplate As String = _udtPARAMS.AppPath & IIf(pDIDM, "RptIADIDM.xls", "RptIA.xls")
        Dim sRptPath As String
        ' The array has indexes 0 to 7. Index 0 is never used, so slot n matches option n, and
        ' slots 6 and 7 hold blank and "*".
        Dim iCount(7) As Integer    '1-5 options A-E (or 1-5), 6 blank, 7 multiple
        Dim iCorrect As Integer
        Dim sKey As String, sResp As String, sRow As String
        Dim lvw As ListView = _udtPARAMS.oListView

        PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIA~ " & sRptName)
        Try
            With _udtPARAMS
                ' Same naming rule as PrintIndividualReport: V and S files are named by year and
                ' session, other types add level and class, and Mid(...,7) drops the first six
                ' characters of the session name.
                If .StudentClassType = "V" Or .StudentClassType = "S" Then
                    sRptPath = .ReportPath & sRptName & " - " & .Year & "-" & .SessionName & cEXCEL.ExcelFileExt
                Else
                    sRptPath = .ReportPath & sRptName & " - " & .Year & "-" & .StudentLevel & "-" & .StudentClass & "-" & Mid(.SessionName, 7).Trim & cEXCEL.ExcelFileExt
                End If
            End With
            ' A report with the same name is deleted so the save below writes a new file.
            If File.Exists(sRptPath) Then File.Delete(sRptPath)

            oSTATUS = New frmStatus
            With oSTATUS
                .lblPRGMSG.Text = "Generating " & sRptName & " Report, Please Wait .... "
                .Show()
                .Refresh()
            End With

            'the discrimination index ranks the students of each question in DITEMP
            If pDIDM Then _adoCONN.Execute("DELETE * FROM DITEMP")

            ' Excel is created before the template is opened. It is quit and released only after
            ' the save.
            oEXCEL = CreateObject("Excel.Application")
            cEXCEL.ExcelOpenWorkBook(sTemplate)
            ' All header text and question rows go to "IA-Report", the same sheet opened by the
            ' preview.
            oEXCEL.Sheets("IA-Report").Select()

            If _udtPARAMS.StudentClassType = "V" Then
                cEXCEL.InsertHeader(vbLf & vbLf & "Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName, "Left")
            ElseIf _udtPARAMS.StudentClassType = "S" Then
                cEXCEL.InsertHeader(vbLf & vbLf & "Enhanced Virtual Class : " & _udtPARAMS.Year & " - " & _udtPARAMS.SessionName & " (" & _udtPARAMS.SchoolLevelPrefix & " " & _udtPARAMS.StudentLevel & ")" & vbLf & "Class : " & GetClassName(), "Left")
            Else
                cEXCEL.InsertHeader(vbLf & vbLf & _udtPARAMS.SchoolLevelPrefix & " " & _udtPARAMS.StudentLevel & "-" & _udtPARAMS.StudentClass & " (" & _udtPARAMS.Year & ")", "Left")
                ' Only class-type reports get subject and test in the right header. Each keeps
                ' only the text after its first "-".
                cEXCEL.InsertHeader(vbLf & vbLf & Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim & "-" & Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim, "Right")
            End If

            ' Every question from 1 to MaxNoOfQns gets a row, whether or not it has a key.
            For iQ As Integer = 1 To _udtPARAMS.MaxNoOfQns
                oSTATUS.lblPRGMSG.Text = "Generating " & sRptName & " Report, Please Wait .... Q" & iQ
                oSTATUS.lblPRGMSG.Refresh()
                ' The key may list several options, e.g. "AC", and any one of them is accepted.
                sKey = _udtPARAMS.Answer(iQ).Trim
                If sKey <> "" Then
                    ' The counts are shared across questions, so they are cleared before each
                    ' question's student loop.
                    Array.Clear(iCount, 0, iCount.Length)
                    iCorrect = 0
                    For iStud As Integer = 0 To lvw.Items.Count - 1
                        ' Question n is read from SubItems(n + 6); a letter or a digit counts for the same option.
                        sResp = lvw.Items(iStud).SubItems(iQ + 6).Text.Trim
                        ' A response other than these seven values adds to no option column. It
                        ' still counts as wrong unless the key contains it.
                        Select Case sResp
                            Case "A", "1" : iCount(1) += 1
                            Case "B", "2" : iCount(2) += 1
                            Case "C", "3" : iCount(3) += 1
                            Case "D", "4" : iCount(4) += 1
                            Case "E", "5" : iCount(5) += 1
                            Case "" : iCount(6) += 1
                            Case "*" : iCount(7) += 1
                        End Select
                        ' A response is correct when the key contains it. With key "AC", "C" is
                        ' correct and "*" is wrong. A blank response is never correct.
                        If sResp <> "" And sKey.Contains(sResp) Then iCorrect += 1
                    Next
                    ' The row text starts with the question number and grows with one
                    ' tab-separated field per column.
                    sRow = iQ
                    For iOpt As Integer = 1 To 5
                        ' An option is keyed if the key holds its letter or its digit; its count
                        ' is then shown in brackets. Key "B" with counts 3, 10 gives "3", "(10)".
                        If sKey.Contains(Mid("ABCDE", iOpt, 1)) Or sKey.Contains(CStr(iOpt)) Then
                            sRow &= vbTab & "(" & iCount(iOpt) & ")"
                        Else
                            sRow &= vbTab & iCount(iOpt)
                        End If
                    Next
                    ' Wrong is the number of students minus correct, so blanks and multiples count
                    ' as wrong. With 40 students and 28 correct, wrong is 12.
                    sRow &= vbTab & iCount(6) & vbTab & iCount(7) & vbTab & lvw.Items.Count - iCorrect & vbTab & iCorrect
                    If pDIDM Then
                        ' Difficulty is the share of correct answers, e.g. 28 / 40 gives "0.70".
                        ' It is followed by the value CalcDiscriminationIndex returns for this
                        ' question.
                        sRow &= vbTab & Format(iCorrect / lvw.Items.Count, "0.00") & vbTab & Format(CalcDiscriminationIndex(lvw, iQ), "0.00")
                    End If
                Else
                    ' A question without a key gets dashes in every column but its number.
                    sRow = iQ & Replace(Space(IIf(pDIDM, 11, 9)), " ", vbTab & "-")
                End If
                ' Question n goes to row n + 2, so question 1 lands in A3.
                cEXCEL.PasteCell("A" & iQ + 2, sRow)
            Next

            ' The participant count covers every listed student, because this report has no
            ' selection step.
            cEXCEL.InsertFooter(" Number of Participant(s) : " & lvw.Items.Count, "Left")
            cEXCEL.InsertFooter("# " & Format(Now, "dd/MM/yyyy HH:mm:ss"), "Right")

            With oEXCEL
                .Range("A1").Select()
                ' The workbook is saved, then closed, then Excel quits. oEXCEL is set to Nothing
                ' so a later error check does not try to quit it again.
                cEXCEL.ExcelSaveWorkBook(sRptPath)
                cEXCEL.ExcelCloseWorkBook()
                .Quit()
            End With
            If Marshal.IsComObject(oEXCEL) Then Marshal.ReleaseComObject(oEXCEL)
            oEXCEL = Nothing
            oSTATUS.Close()

            ' The status form is closed before the preview opens.
            If pRptPreview Then cEXCEL.PreviewReport(sRptPath, "IA-Report")

            strGenerate = True
            PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIA:x")
        Catch ex As Exception
            A_log("TORRERO8:D: TORRERO8RptLIb: PrintIA: EXerror " & sRptName, ex, True)
            ' On error the status form is closed, Excel is quit if it was created, and strGenerate
            ' stays False.
            If Not oSTATUS Is Nothing Then oSTATUS.Close()
            If Not oEXCEL Is Nothing Then QuitExcel()
            MsgBox("TORRERO8:D: TORRERO8RptLIb: PrintIA: EXerror " & ex.Message, MsgBoxStyle.Information, msgtitle)
        End Try
        oSTATUS = Nothing
    End Sub

#End Region

#Region "Individual Report (Print Format)"

    'Print format of PrintIndividualReport: frmIndividual (frmIndividualQ120 above 60 questions)
    Private Sub PrintIndividualReport1()
        PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualReport1~")
        ' The form is shown and strGenerate set only when FillRptSch returns True. False leaves
        ' out the image columns.
        If FillRptSch(False) Then
            Dim oFORM As Form = New frmIndividual
            ' Above 60 questions, the 120-question form replaces the one created above.
            If _udtPARAMS.MaxNoOfQns > 60 Then oFORM = New frmIndividualQ120
            oFORM.ShowDialog()
            strGenerate = True
        End If
        PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualReport1:x")
    End Sub

    'Print format of PrintIndividualImgReport: frmIndividualImage (frmIndividualImageQ120 above 60 questions)
    Private Sub PrintIndividualImgReport1()
        PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualImgReport1~")
        ' Same as PrintIndividualReport1, but image paths are also filled and the image forms are
        ' used.
        If FillRptSch(True) Then
            Dim oFORM As Form = New frmIndividualImage
            If _udtPARAMS.MaxNoOfQns > 60 Then oFORM = New frmIndividualImageQ120
            oFORM.ShowDialog()
            strGenerate = True
        End If
        PlusLog("+TORRERO8:D: TORRERO8RptLIb: PrintIndividualImgReport1:x")
    End Sub

    ''' <summary>
    ''' Writes the title and one row for each selected student (oSELECT) into rptSch.MDB, which the
    ''' frmIndividual* reports read. The fields follow the Excel report: A1 student and name, A2
    ''' class line, G2/J2 subject and test, L2/N2 marks, the answers as OutputLine writes them.
    ''' </summary>
    Private Function FillRptSch(ByVal pImage As Boolean) As Boolean
        Dim oDS As New rptSchDataSet
        Dim oROW As DataRow
        Dim sClass As String = "", sBand As String = "", sResp As String, sFile As String
        ' These are the same column offsets used elsewhere: 132 is the bracketed number, and 127
        ' and 128 are the card and report image names.
        Dim ColIdxOffSet_BRID As Integer = setColIdxOffSet(132)
        Dim columnNoCard As Integer = setColIdxOffSet(127)
        Dim columnNoReport As Integer = setColIdxOffSet(128)

        Try
            ' Both tables are emptied first, so the forms read only this run's title and students.
            _adoCONNP.Execute("DELETE FROM PTitle")
            _adoCONNP.Execute("DELETE FROM PIndividual")

            ' Only one title row is written; each student row gets its own class line in "Title".
            oROW = oDS.PTitle.NewRow
            oROW("Title") = IIf(pImage, "Individual Image Report ", "Individual Report ") & _udtPARAMS.SchoolLevelPrefix & " (" & _udtPARAMS.Year & ")"
            If _udtPARAMS.StudentClassType = "V" Then
                oROW("Subject") = "NA"
                oROW("Test") = "NA"
            Else
                oROW("Subject") = Mid(_udtPARAMS.StudentSubject, InStr(_udtPARAMS.StudentSubject, "-", CompareMethod.Text) + 1).Trim
                oROW("Test") = Mid(_udtPARAMS.StudentTest, InStr(_udtPARAMS.StudentTest, "-", CompareMethod.Text) + 1).Trim
            End If
            oROW("Footer") = "Maximum Number of Question(s) : " & _udtPARAMS.MaxActiveQns
            dBInsertRptSch(oROW)

            For i As Integer = 0 To _udtPARAMS.oListView.Items.Count - 1
                With _udtPARAMS.oListView.Items(i)
                    ' sClass and sBand stay "" for non-S types, matching what
                    ' PrintIndividualReport passes to OKToPrint.
                    If _udtPARAMS.StudentClassType = "S" Then
                        sClass = .SubItems(1).Text
                        sBand = .SubItems(2).Text
                    End If
                    ' The same selection filter as the Excel report is applied, so only students
                    ' chosen in the dialog are written.
                    If OKToPrint(.Text, sClass, sBand) Then
                        oROW = oDS.PIndividual.NewRow
                        oROW("IdentityNo") = .SubItems(3).Text
                        oROW("IdentityFormatNo") = .SubItems(ColIdxOffSet_BRID).Text.Trim
                        oROW("IdentityName") = .Text.Trim
                        ' The name is the item text after its first "-"; with no "-", the whole
                        ' text is kept.
                        oROW("StudentName") = Mid(.Text, InStr(.Text, "-", CompareMethod.Text) + 1).Trim
                        oROW("Marks") = .SubItems(5).Text & " / " & _udtPARAMS.MaxMarks
                        oROW("Percentage") = .SubItems(6).Text
                        If _udtPARAMS.StudentClassType = "V" Then
                            oROW("Title") = "Virtual Class : " & _udtPARAMS.Year & "-" & _udtPARAMS.SessionName.Trim
                        ElseIf _udtPARAMS.StudentClassType = "S" Then
                            oROW("Title") = _udtPARAMS.StudentLevel & "(" & _udtPARAMS.SessionName & ")-" & sClass & " " & sBand
                        Else
                            oROW("Title") = _udtPARAMS.SchoolLevelPrefix & " " & _udtPARAMS.StudentLevel & "-" & _udtPARAMS.StudentClass & " (" & _udtPARAMS.Year & ")"
                        End If
                        If pImage Then
                            ' Image names as in PrintIndividualImgReport: ".jpg" is added to a card name without a dot and to every report name.
                            sFile = .SubItems(columnNoCard).Text.Trim
                            ' ".jpg" is added only when the name has no dot after its first
                            ' character, so "C001" becomes "C001.jpg" and "C001.png" stays as it
                            ' is.
                            If sFile <> "" Then oROW("CardImage") = _udtPARAMS.ImageStorePath & sFile & IIf(sFile.IndexOf(".") > 0, "", ".jpg")
                            sFile = .SubItems(columnNoReport).Text.Trim
                            If sFile <> "" Then oROW("ReportImage") = _udtPARAMS.ImageStorePath & sFile & ".jpg"
                        End If
                        ' Answers are capped at 120 columns, named by question number formatted as
                        ' "01", "02" and so on.
                        For t As Integer = 1 To Math.Min(_udtPARAMS.MaxNoOfQns, 120)
                            sResp = .SubItems(t + 6).Text.Trim
                            ' An unkeyed question shows "-". A correct answer shows the response.
                            ' A wrong one shows the response, or "[]" when blank, then the key in
                            ' brackets and "X": "B(A)X" or "[](A)X".
                            If _udtPARAMS.Answer(t).Trim = "" Then
                                oROW(Format(t, "00")) = "-"
                            ElseIf sResp <> "" And _udtPARAMS.Answer(t).Contains(sResp) Then
                                oROW(Format(t, "00")) = sResp
                            Else
                                oROW(Format(t, "00")) = IIf(sResp = "", "[]", sResp) & "(" & _udtPARAMS.Answer(t) & ")X"
                            End If
                        Next
                        dBInsertRptSch(oROW)
                    End If
                End With
            Next
            ' The function returns True only when every row was written; after a caught error it
            ' stays False.
            FillRptSch = True
        Catch ex As Exception
            A_log("WRL:D: TORRERO8RptLIb: FillRptSch: ExError  ", ex, True)
            MsgBox("WRL:D: TORRERO8RptLIb: FillRptSch: ExError  " & ex.Message, MsgBoxStyle.Information, msgtitle)
        End Try
    End Function

    'Inserts a row of rptSchDataSet into the same table of rptSch.MDB, the values as parameters
    Private Sub dBInsertRptSch(ByVal pROW As DataRow)
        Dim cmd As New ADODB.Command
        Dim sCols As String = "", sMarks As String = ""
        cmd.ActiveConnection = _adoCONNP
        For Each C As DataColumn In pROW.Table.Columns
            ' Column names are bracketed and every value becomes a "?" placeholder, both in the
            ' table's column order so each parameter lines up.
            sCols &= IIf(sCols = "", "[", ",[") & C.ColumnName & "]"
            sMarks &= IIf(sMarks = "", "?", ",?")
            ' Each value is sent as text with a size equal to its length, at least 1. For example,
            ' "42 / 60" gets 7, and a null value concatenated with "" becomes an empty string.
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(pROW(C) & "")), pROW(C) & ""))
        Next
        ' The target table has the DataTable's own name, so PTitle and PIndividual rows go to
        ' tables of the same name.
        cmd.CommandText = "INSERT INTO " & pROW.Table.TableName & " (" & sCols & ") VALUES (" & sMarks & ")"
        cmd.Execute()
    End Sub

#End Region

End Class
