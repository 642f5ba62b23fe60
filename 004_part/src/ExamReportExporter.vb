' Produces four Excel reports from the rows of a ListView: a class summary, an item analysis per
' question, a per-student answer grid, and a per-student sheet with answer images. In each row,
' student fields sit in the low SubItems and question n's answer sits in SubItem n + 6. Each
' public method runs the same sequence: build the output path, delete any old file, show a
' StatusForm, create Excel into the shared ExcelApp, open a template through ExcelHelper, write
' cells, then save, close, quit, release the COM object and collect. The reports also read the
' shared ClassInfo, Questions, Settings, PassPercent and PrintEngineInstance. Option Strict Off
' lets CreateObject's Object result and the Object values returned by IIf be used without casts.
Option Strict Off
Option Explicit On

''' <summary>
''' Builds the four exam reports from the Excel templates under Settings.ReportTemplatePath.
''' Each report drives its own Excel instance through the shared ExcelApp and is saved to
''' Settings.ReportFolder.
''' </summary>
Public Class ExamReportExporter

    ''' <summary>
    ''' One helper serves all four reports. Besides the cell writes, it supplies the FileExtension
    ''' used in every output file name.
    ''' </summary>
    Private utilFunction As ExcelHelper

    Public Sub New()
        utilFunction = New ExcelHelper()
    End Sub

    ''' <summary>
    ''' Counts passes and fails from SubItem 6, fills the header cells D2 to D9, then writes one row
    ''' per student starting at row 12. For example, with PassPercent "70" and scores "70" and
    ''' "69.5", D8 gets 1 and D9 gets 1.
    ''' </summary>
    Public Sub PrintClassRpt(ByVal pLVW As ListView)
        Dim lFRM As StatusForm
        Dim lEXCELFILE As String
        Dim lSQL As String = ""
        Dim lPASS As Integer = 0
        Dim lFAIL As Integer = 0
        Dim lTEMPLATE As String = Settings.ReportTemplatePath + "RptCLASS.xls"
        Dim lPRNT_DATE As String = ""

        Try
            ' Schedule is read as two-character day, month number and year fields. If MonthName
            ' rejects the middle two characters, the catch falls back to plain slash-separated
            ' fields.
            lPRNT_DATE = Left(ClassInfo.Schedule, 2) & " " & MonthName(Mid(ClassInfo.Schedule, 3, 2)) & " " & Right(ClassInfo.Schedule, 2)
        Catch ex As Exception
            ' With Schedule "151324", MonthName(13) throws, so D4 gets "15/13/24" instead of a
            ' month name.
            lPRNT_DATE = Left(ClassInfo.Schedule, 2) + "/" + Mid(ClassInfo.Schedule, 3, 2) + "/" + Right(ClassInfo.Schedule, 2)
        End Try

        Try

            ' The name combines course type, Schedule and extension, so running the same class
            ' again targets the same file. That file is removed first so the save starts from a
            ' fresh path.
            lEXCELFILE = Settings.ReportFolder + "ExamClassReport_" + PrintEngineInstance.CourseType(ClassInfo.Reference) + "_" + ClassInfo.Schedule + utilFunction.FileExtension
            If System.IO.File.Exists(lEXCELFILE) = True Then
                System.IO.File.Delete(lEXCELFILE)
            End If

            lFRM = New StatusForm

            With lFRM
                .MessageLabel.Text = "Generating Class Report, Please Wait .... "
                ' Refresh forces the label to paint now, because the Excel work that follows runs
                ' on this same thread and blocks painting until it finishes.
                .Show()
                .Refresh()

                ' Each report starts its own Excel instance in the shared ExcelApp and quits it
                ' before returning, so ExcelApp must be assigned before the helper opens the
                ' template.
                ExcelApp = CreateObject("Excel.Application")

                ' If the template cannot be opened, the form closes and the sub returns without
                ' writing any output file.
                If Not utilFunction.ExcelOpenWorkBook(lTEMPLATE) Then
                    lFRM.Close()
                    Exit Sub
                End If

                For lINCNT As Integer = 0 To pLVW.Items.Count - 1

                    ' Val reads the leading number and gives 0 for blank or non-numeric text. A
                    ' blank score therefore counts as a fail unless PassPercent itself evaluates
                    ' to 0 or less.
                    If Val(pLVW.Items(lINCNT).SubItems(6).Text) >= Val(PassPercent) Then
                        lPASS = lPASS + 1
                    Else
                        lFAIL = lFAIL + 1
                    End If

                Next

                With utilFunction
                    .WriteCell("D2", ClassInfo.Location)
                    .WriteCell("D3", PrintEngineInstance.CourseType(ClassInfo.Reference))
                    .WriteCell("D4", lPRNT_DATE)
                    .WriteCell("D5", ClassInfo.COURSE_LOCN)
                    ' Val gives 0 for a non-numeric Code. CShort throws above 32767.
                    .WriteCell("D6", PrintEngineInstance.PaperNoText(CShort(Val(ClassInfo.Code))))
                    .WriteCell("D7", ClassInfo.COURSE_TMETABLE)
                    .WriteCell("D8", lPASS)
                    .WriteCell("D9", lFAIL)

                End With

                ' Student rows start at row 12: item 0 goes to A12 and item 3 to A15. The printed
                ' serial is the item index plus one.
                For lSNO As Integer = 0 To pLVW.Items.Count - 1

                    lSQL = ""

                    ' The row text is tab-separated in the order serial, SubItem 3, 1, 2, 5, 6,
                    ' with a trailing tab.
                    lSQL = lSQL & CStr(lSNO + 1) & vbTab & pLVW.Items(lSNO).SubItems(3).Text & vbTab & pLVW.Items(lSNO).SubItems(1).Text & vbTab & pLVW.Items(lSNO).SubItems(2).Text & vbTab & pLVW.Items(lSNO).SubItems(5).Text & vbTab & pLVW.Items(lSNO).SubItems(6).Text & vbTab

                    utilFunction.PasteCell("A" + CStr(lSNO + 12), lSQL)

                Next

                ' Selecting A1 before the save leaves A1 as the active cell in the saved workbook.
                ExcelApp.Range("A1").Select()

                utilFunction.ExcelSaveWorkBook(lEXCELFILE)
                utilFunction.ExcelCloseWorkBook(lEXCELFILE)

                ' Quit comes before ReleaseComObject, and GC.Collect then clears any remaining
                ' runtime wrappers, so that the Excel process can end.
                ExcelApp.Quit()

                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)

                System.GC.Collect()

                lFRM.Close()

            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            If lFRM IsNot Nothing Then
                lFRM.Close()
                utilFunction.ExcelCloseWorkBookNoSave(lEXCELFILE)
                ExcelApp.Quit()
            End If
        End Try
        lFRM = Nothing

    End Sub

    ''' <summary>
    ''' Releases one COM reference. Any exception from ReleaseComObject, such as one thrown for an
    ''' object that is not a COM object, is swallowed.
    ''' </summary>
    Private Sub releaseobject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Writes one row per question, from 1 to Questions.Pages, starting at row 3. Each row holds
    ''' the question number, the counts for A, B and C, the "*" count, and the blank count. If Pages
    ''' is 0, nothing but the empty template is saved.
    ''' </summary>
    Public Sub PrintIAReport(ByVal pLVW As ListView)
        Dim lFRM As StatusForm
        Dim lEXCELFILE As String
        Dim lTEMPLATE As String = Settings.ReportTemplatePath + "RptIA.xls"

        Try

            lEXCELFILE = Settings.ReportFolder + "ExamItemAnalysis_" + PrintEngineInstance.CourseType(ClassInfo.Reference) + "_" + ClassInfo.Schedule + utilFunction.FileExtension
            If System.IO.File.Exists(lEXCELFILE) = True Then
                System.IO.File.Delete(lEXCELFILE)
            End If

            lFRM = New StatusForm

            With lFRM

                .MessageLabel.Text = "   Generating Item Analysis Report, Please Wait .... "
                .Show()
                .Refresh()

                ExcelApp = CreateObject("Excel.Application")

                If Not utilFunction.ExcelOpenWorkBook(lTEMPLATE) Then
                    lFRM.Close()
                    Exit Sub
                End If

                For lQNO As Short = 1 To Questions.Pages
                    ' LabelList supplies the keyed answer for the question and decides which
                    ' counts are shown in parentheses.
                    Dim lANSW_ACT As String = Questions.LabelList(lQNO)
                    Dim lA_CNT As Long = 0
                    Dim lB_CNT As Long = 0
                    Dim lC_CNT As Long = 0
                    Dim lD_CNT As Long = 0
                    Dim lB_BLNK As Long = 0
                    Dim lA_CORR As Long = 0
                    Dim lB_CORR As Long = 0
                    Dim lC_CORR As Long = 0


                    ' Only the label is refreshed on each question, which keeps the progress text
                    ' current during the student loop.
                    .MessageLabel.Text = "   Generating Item Analysis Report, Please Wait .... Q" & CStr(lQNO)
                    .MessageLabel.Refresh()

                    For lSNO As Integer = 0 To pLVW.Items.Count - 1

                        ' Question n is read from SubItem n + 6, so Q1 is SubItem 7. Trimming
                        ' makes " A" count as A. Any value other than A, B, C, "*" or blank is not
                        ' counted in any tally.
                        Dim lSelection As String = pLVW.Items(lSNO).SubItems(lQNO + 6).Text.Trim()
                        Select Case lSelection
                            Case "A"
                                lA_CNT = lA_CNT + 1
                            Case "B"
                                lB_CNT = lB_CNT + 1
                            Case "C"
                                lC_CNT = lC_CNT + 1
                            Case "*"
                                lD_CNT = lD_CNT + 1
                            Case ""
                                lB_BLNK = lB_BLNK + 1
                        End Select

                    Next

                    ' Totals the students who did not pick the keyed option. For key A the total
                    ' goes to lB_CORR, and for keys B and C it goes to lA_CORR. For any other key,
                    ' both stay 0.
                    Select Case lANSW_ACT
                        Case "A"
                            lB_CORR = lB_CNT + lC_CNT + lD_CNT + lB_BLNK
                        Case "B"
                            lA_CORR = lA_CNT + lC_CNT + lD_CNT + lB_BLNK
                        Case "C"
                            lA_CORR = lA_CNT + lB_CNT + lD_CNT + lB_BLNK
                    End Select

                    Dim lLINE As String = ""
                    ' Counts are never negative, so the >= 0 test always holds, and every option
                    ' other than the key is wrapped in parentheses. For key "B" with A=3, B=10,
                    ' C=2, *=1 and blank=4, Q1 becomes "1, (3), 10, (2), 1, 4" joined by tabs. For
                    ' a key outside A to C, all three counts are parenthesised.
                    lLINE = CStr(lQNO) & vbTab & IIf(lANSW_ACT <> "A" And lA_CNT >= 0, "(" & lA_CNT & ")", lA_CNT) & vbTab & IIf(lANSW_ACT <> "B" And lB_CNT >= 0, "(" & lB_CNT & ")", lB_CNT) & vbTab & IIf(lANSW_ACT <> "C" And lC_CNT >= 0, "(" & lC_CNT & ")", lC_CNT) & vbTab & lD_CNT & vbTab & lB_BLNK

                    ' Question n is pasted at row n + 2, so Q1 goes to A3.
                    utilFunction.PasteCell("A" + CStr(lQNO + 2), lLINE)

                Next

                ExcelApp.Range("A1").Select()

                utilFunction.ExcelSaveWorkBook(lEXCELFILE)
                utilFunction.ExcelCloseWorkBook(lEXCELFILE)

                ExcelApp.Quit()

                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)

                System.GC.Collect()

                lFRM.Close()

            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            If lFRM IsNot Nothing Then
                lFRM.Close()
                utilFunction.ExcelCloseWorkBookNoSave(lEXCELFILE)
                ExcelApp.Quit()
            End If
        End Try

        lFRM = Nothing

    End Sub

    ''' <summary>
    ''' Uses the same pass and fail count as the class report but places the header in C4 to C9. The
    ''' date here is always in slash form. After a question header row, each student row lists the
    ''' six fields followed by every answer.
    ''' </summary>
    Public Sub PrintINDVRpt(ByVal pLVW As ListView)
        Dim lFRM As StatusForm
        Dim lEXCELFILE As String
        Dim lSQL As String = ""
        Dim lSQL1 As String = ""
        Dim lPASS As Integer = 0
        Dim lFAIL As Integer = 0
        Dim lTEMPLATE As String = Settings.ReportTemplatePath + "RptINDV1.xls"


        Try

            lEXCELFILE = Settings.ReportFolder + "ExamIndividualReport_" + PrintEngineInstance.CourseType(ClassInfo.Reference) + "_" + ClassInfo.Schedule + utilFunction.FileExtension
            If System.IO.File.Exists(lEXCELFILE) = True Then
                System.IO.File.Delete(lEXCELFILE)
            End If

            lFRM = New StatusForm

            With lFRM

                .MessageLabel.Text = "Generating Individual Report, Please Wait .... "
                .Show()
                .Refresh()

                ExcelApp = CreateObject("Excel.Application")

                If Not utilFunction.ExcelOpenWorkBook(lTEMPLATE) Then
                    lFRM.Close()
                    Exit Sub
                End If

                For lINCNT As Integer = 0 To pLVW.Items.Count - 1

                    If Val(pLVW.Items(lINCNT).SubItems(6).Text) >= Val(PassPercent) Then
                        lPASS = lPASS + 1
                    Else
                        lFAIL = lFAIL + 1
                    End If

                Next


                With utilFunction
                    .WriteCell("C4", ClassInfo.Location)
                    .WriteCell("C5", PrintEngineInstance.CourseType(ClassInfo.Reference))
                    .WriteCell("C6", Left(ClassInfo.Schedule, 2) & "/" & Mid(ClassInfo.Schedule, 3, 2) & "/" & Right(ClassInfo.Schedule, 2))
                    .WriteCell("C7", PrintEngineInstance.PaperNoText(CShort(Val(ClassInfo.Code))))
                    .WriteCell("C8", lPASS)
                    .WriteCell("C9", lFAIL)
                End With

                For lQNO As Short = 1 To Questions.Pages
                    ' With 3 questions this builds "Q1", "Q2" and "Q3", each followed by a tab.
                    ' The header starts at G11, six columns after A, which matches the six leading
                    ' fields of each student row.
                    lSQL = lSQL & "Q" + CStr(lQNO) & vbTab
                Next

                utilFunction.PasteCell("G11", lSQL)

                For lSNO As Integer = 0 To pLVW.Items.Count - 1

                    lSQL1 = ""

                    lSQL1 = lSQL1 & CStr(lSNO + 1) & vbTab & pLVW.Items(lSNO).SubItems(3).Text & vbTab & pLVW.Items(lSNO).SubItems(1).Text & vbTab & pLVW.Items(lSNO).SubItems(2).Text & vbTab & pLVW.Items(lSNO).SubItems(5).Text & vbTab & pLVW.Items(lSNO).SubItems(6).Text & vbTab

                    ' Appends each question's raw answer from SubItem n + 6, untrimmed, so blanks
                    ' stay as empty fields between tabs.
                    For lQNO As Short = 1 To Questions.Pages
                        lSQL1 = lSQL1 + pLVW.Items(lSNO).SubItems(lQNO + 6).Text & vbTab
                    Next

                    utilFunction.PasteCell("A" + CStr(lSNO + 12), lSQL1)

                Next

                ExcelApp.Range("A1").Select()

                utilFunction.ExcelSaveWorkBook(lEXCELFILE)
                utilFunction.ExcelCloseWorkBook(lEXCELFILE)

                ExcelApp.Quit()

                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)

                ' A failure in GC.Collect is logged here and does not reach the outer catch, so
                ' the status form still closes normally.
                Try
                    LogMessage("clsReportSTA:  bef_GC.Collect####$$$$------1")
                    System.GC.Collect()
                    LogMessage("clsReportSTA:  aft_GC.Collect####$$$$---------2")
                Catch ex As Exception
                    LogMessage("clsReportSTA:  exerr_GC.Collect####$$$$--------3")
                    LogMessage("", ex, True)
                End Try

                lFRM.Close()

            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            If lFRM IsNot Nothing Then
                lFRM.Close()
                utilFunction.ExcelCloseWorkBookNoSave(lEXCELFILE)
                ExcelApp.Quit()
            End If
        End Try

        lFRM = Nothing
    End Sub

    ''' <summary>
    ''' Stacks one block per selected student onto the Report sheet, using lCELL_CNT as the next
    ''' free row. Each block has a title, course lines, a copy of the filled Page1 grid and the
    ''' first answer image. When there are more than 50 questions, it also adds the Page2 grid and a
    ''' second image.
    ''' </summary>
    Public Sub PrintINDIVImgRpt(ByVal pLVW As ListView)
        Dim lEXCELFILE As String = ""
        Dim lTEMPLATE As String = Settings.ReportTemplatePath + "RptINDV2.xls"
        Dim lCELL_CNT As Integer = 0
        Dim lFRM As StatusForm

        Try

            ' Lets pending window messages run before the long Excel work begins.
            Application.DoEvents()

            lEXCELFILE = Settings.ReportFolder + "ExamIndividualImageReport_" + PrintEngineInstance.CourseType(ClassInfo.Reference) + "_" + ClassInfo.Schedule + utilFunction.FileExtension
            If System.IO.File.Exists(lEXCELFILE) = True Then
                System.IO.File.Delete(lEXCELFILE)
            End If

            lFRM = New StatusForm

            With lFRM
                .MessageLabel.Text = "   Generating Individual Image Report, Please Wait .... "
                .Show()
                .Refresh()

                ExcelApp = CreateObject("Excel.Application")

                If Not utilFunction.ExcelOpenWorkBook(lTEMPLATE) Then
                    lFRM.Close()
                    Exit Sub
                End If


                For lSNO As Integer = 0 To pLVW.Items.Count - 1

                    ' The student key is SubItem 1 when it is non-blank, otherwise SubItem 2.
                    ' Students not found by OKToPrint get no block and use no rows.
                    If OKToPrint(IIf(pLVW.Items(lSNO).SubItems(1).Text.Trim <> "", pLVW.Items(lSNO).SubItems(1).Text, pLVW.Items(lSNO).SubItems(2).Text)) Then

                        .MessageLabel.Text = "Generating Individual Report, Please Wait ... " + pLVW.Items(lSNO).SubItems(1).Text.Trim
                        .MessageLabel.Refresh()

                        With utilFunction

                            ' The same addresses are reused on Report, Page1 and Page2, so the
                            ' sheet selected before each write decides where it lands.
                            ExcelApp.Sheets("Report").Select()

                            ' For the first student, the title goes in row 1 and is merged over
                            ' A1:O2. The course title and date go in row 3, and the type, paper
                            ' and page go in row 5. The grid is copied starting at row 7.
                            lCELL_CNT = lCELL_CNT + 1
                            .WriteCell("A" + CStr(lCELL_CNT), "Individual Report")
                            .SetCellFont("A" + CStr(lCELL_CNT), "Arial", 15, True, 0)
                            .MergeCell("A" + CStr(lCELL_CNT) + ":O" + CStr(lCELL_CNT + 1))
                            .SetCellAlignment("A" + CStr(lCELL_CNT), "Center")
                            .SetRowHeight("A" + CStr(lCELL_CNT), 18)
                            lCELL_CNT = lCELL_CNT + 2

                            .WriteCell("A" + CStr(lCELL_CNT), "Course Title : " + ClassInfo.Location)
                            .SetCellFont("A" + CStr(lCELL_CNT), "Arial", 10, True, 0)
                            .SetCellAlignment("A" + CStr(lCELL_CNT), "Left")
                            .WriteCell("O" + CStr(lCELL_CNT), "Date : " & Left(ClassInfo.Schedule, 2) & "/" & Mid(ClassInfo.Schedule, 3, 2) & "/" & Right(ClassInfo.Schedule, 2)) 'Course Date
                            .SetCellFont("O" + CStr(lCELL_CNT), "Arial", 10, True, 0)
                            .SetCellAlignment("O" + CStr(lCELL_CNT), "Right")

                            lCELL_CNT = lCELL_CNT + 2
                            .WriteCell("A" + CStr(lCELL_CNT), "Course Type : " + PrintEngineInstance.CourseType(ClassInfo.Reference))
                            .MergeCell("F" + CStr(lCELL_CNT) + ":J" + CStr(lCELL_CNT))
                            .WriteCell("G" + CStr(lCELL_CNT), "Paper : " + PrintEngineInstance.PaperNoText(ClassInfo.Code))
                            .WriteCell("O" + CStr(lCELL_CNT), "Page 1")
                            .SetCellFont("A" + CStr(lCELL_CNT) + ":O" + CStr(lCELL_CNT), "Arial", 10, True, 0)
                            .SetCellAlignment("A" + CStr(lCELL_CNT), "Left")
                            .SetCellAlignment("F" + CStr(lCELL_CNT), "Center")
                            .SetCellAlignment("O" + CStr(lCELL_CNT), "Right")
                            lCELL_CNT = lCELL_CNT + 2

                            ' Page2 only receives the student header when its grid will be used
                            ' later in this block.
                            If Questions.Pages > 50 Then
                                ExcelApp.Sheets("Page2").Select()
                                .WriteCell("A1", "Employee No. : " + pLVW.Items(lSNO).SubItems(1).Text)
                                .WriteCell("F1", "Foreign No. : " + pLVW.Items(lSNO).SubItems(2).Text)
                            End If

                            ExcelApp.Sheets("Page1").Select()
                            .WriteCell("A1", "Employee No. : " + pLVW.Items(lSNO).SubItems(1).Text)
                            .WriteCell("F1", "Foreign No. : " + pLVW.Items(lSNO).SubItems(2).Text)
                            .WriteCell("K1", "Score : " + pLVW.Items(lSNO).SubItems(5).Text)

                        End With

                        ' Fills the Page1 grid: questions 1 to 15 at A3, 16 to 30 at A5, 31 to 45
                        ' at A7 and 46 to 50 at A9. Page2 continues in steps of 15 from question
                        ' 51 up to question 200.
                        OutputLine(pLVW, lSNO, 1, 15, "A3")
                        OutputLine(pLVW, lSNO, 16, 30, "A5")
                        OutputLine(pLVW, lSNO, 31, 45, "A7")
                        OutputLine(pLVW, lSNO, 46, 50, "A9")

                        ' For the first student, this copy lands at A7:O16, and lCELL_CNT then
                        ' becomes 17 for the image.
                        utilFunction.CopyPasteCell("Page1", "A1:O9", "Report", "A" + CStr(lCELL_CNT) + ":O" + CStr(lCELL_CNT + 9))

                        lCELL_CNT = lCELL_CNT + 10

                        ' SubItem MaxQuestionsPerForm + 7 holds the image name for answer page one
                        ' without its ".jpg" extension, and the next one holds page two's. A blank name
                        ' skips the picture but still reserves its rows.
                        If pLVW.Items(lSNO).SubItems(Settings.MaxQuestionsPerForm + 7).Text.Trim <> "" Then
                            utilFunction.InsertPicture("A" + CStr(lCELL_CNT), Settings.ImageFolder + pLVW.Items(lSNO).SubItems(Settings.MaxQuestionsPerForm + 7).Text.Trim + ".jpg", "", 470, 520)
                        End If

                        ' Forty rows are reserved for the image even when none is inserted. With
                        ' 50 or fewer questions, the next student's title therefore starts at row
                        ' 58.
                        lCELL_CNT = lCELL_CNT + 40

                        ' With more than 50 questions, the first student's Page2 grid goes at row
                        ' 58 and the second image at row 80. The next title then starts at row
                        ' 115.
                        If Questions.Pages > 50 Then

                            lCELL_CNT = lCELL_CNT + 1

                            ExcelApp.Sheets("Page2").Select()

                            OutputLine(pLVW, lSNO, 51, 65, "A3")
                            OutputLine(pLVW, lSNO, 66, 80, "A5")
                            OutputLine(pLVW, lSNO, 81, 95, "A7")
                            OutputLine(pLVW, lSNO, 96, 110, "A9")
                            OutputLine(pLVW, lSNO, 111, 125, "A11")
                            OutputLine(pLVW, lSNO, 126, 140, "A13")
                            OutputLine(pLVW, lSNO, 141, 155, "A15")
                            OutputLine(pLVW, lSNO, 156, 170, "A17")
                            OutputLine(pLVW, lSNO, 171, 185, "A19")
                            OutputLine(pLVW, lSNO, 186, 200, "A21")

                            utilFunction.CopyPasteCell("Page2", "A1:O21", "Report", "A" + CStr(lCELL_CNT) + ":O" + CStr(lCELL_CNT + 20))
                            lCELL_CNT = lCELL_CNT + 22

                            If pLVW.Items(lSNO).SubItems(Settings.MaxQuestionsPerForm + 8).Text.Trim <> "" Then
                                utilFunction.InsertPicture("A" + CStr(lCELL_CNT), Settings.ImageFolder + pLVW.Items(lSNO).SubItems(Settings.MaxQuestionsPerForm + 8).Text.Trim + ".jpg", "", 470, 440)
                            End If

                            lCELL_CNT = lCELL_CNT + 34
                        End If

                    End If
                Next


                ' Page1 and Page2 serve only as templates for the grids, so both are hidden before
                ' the save and only Report stays visible.
                utilFunction.SetSheetVisible("Page1", False)
                utilFunction.SetSheetVisible("Page2", False)

                ExcelApp.Sheets("Report").Select()
                ExcelApp.Range("A1").Select()

                utilFunction.ExcelSaveWorkBook(lEXCELFILE)
                utilFunction.ExcelCloseWorkBook(lEXCELFILE)

                ExcelApp.Quit()

                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)

                System.GC.Collect()

                lFRM.Close()

            End With

            lFRM = Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            If lFRM IsNot Nothing Then
                lFRM.Close()
                utilFunction.ExcelCloseWorkBookNoSave(lEXCELFILE)
                ExcelApp.Quit()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Does a linear search of ActiveClasses from index 1 to Count, comparing trimmed values. An
    ''' empty list or no match gives False, and the first match ends the search.
    ''' </summary>
    Private Function OKToPrint(ByVal pSTUDNO As String) As Boolean

        OKToPrint = False

        For idx As Integer = 1 To ActiveClasses.Count
            If ActiveClasses(idx).trim = pSTUDNO.Trim Then
                OKToPrint = True
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' A non-blank answer is written as is. A blank answer for a question within Pages
    ''' becomes an empty cell, and one past it becomes "-". With 48 questions, a 46 to 50 line with
    ''' blanks gives three empty cells, then "-" and "-".
    ''' </summary>
    Private Sub OutputLine(ByVal pLVW As ListView, ByVal pITEM As Integer, ByVal pQNStart As Short, ByVal pQNEnd As Short, ByVal pCELL As String)
        Dim lSQL As String = ""

        For lQNO As Short = pQNStart To pQNEnd
            ' Question n is read from SubItem n + 6, so the range 46 to 50 reads SubItems 52 to
            ' 56.
            If pLVW.Items(pITEM).SubItems(lQNO + 6).Text.Trim <> "" Then
                lSQL = lSQL & pLVW.Items(pITEM).SubItems(lQNO + 6).Text & vbTab
            ElseIf lQNO <= Questions.Pages Then
                lSQL = lSQL & vbTab
            Else
                lSQL = lSQL & "-" & vbTab
            End If
        Next

        ' Every pass through the loop appends at least a tab, so lSQL stays empty only when
        ' pQNStart is greater than pQNEnd. In that case nothing is pasted.
        If lSQL <> "" Then
            utilFunction.PasteCell(pCELL, lSQL)
        End If

    End Sub

End Class
