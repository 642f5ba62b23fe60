' Turns the scanned-answer rows of a WinForms ListView into report files: Excel workbooks filled
' from templates under Settings.ReportTemplatePath, a tab-separated raw-answer file and a
' semicolon-separated score file. Once its checks pass, each Excel report deletes its earlier
' output, shows a StatusForm, creates the shared ExcelApp with CreateObject, fills a template
' opened through an ExcelHelper, saves under Settings.DataFolder, then quits Excel and releases
' the COM object. Student names and absentee lists come from STUDLIST and SCANFORM through
' RunQuery or MainDb. Answer keys, page counts and scores come from Questions and ClassInfo. The
' grouped Summary and Analysis reports copy one template sheet per scanned GroupNo and run one
' block of code for each sheet by jumping back to a NextSheet label, with ArchiveRoot naming the
' sheet in progress. PrintIAReport empties the DITEMP table so that CalcDiscriminationIndex can
' store and rank each question's results there.
Imports System.IO

''' <summary>
''' Builds the Excel and text reports from the scanned-results ListView. Each Excel report starts
''' its own instance in ExcelApp, fills a template from Settings.ReportTemplatePath, saves the result
''' under Settings.DataDir and releases the instance. ListView column positions differ between
''' reports and with Settings.SourceType and SubGroupCellColumn, so each method sets its own indexes.
''' </summary>
Public Class ReportWriter
    ' Printing Reports Libraries
    '
    '
    '************************************************************
    Private clsX As ExcelHelper
    ''' <summary>
    ''' m_sOrg, m_sEngName and m_sWeek hold the Organization, StudName and CourseDate of the student
    ''' last looked up by GetStudentProperties, and PrintDataRpt reads them right after each lookup.
    ''' They are blanked at the start of every lookup. A student with no STUDLIST row therefore gets
    ''' empty name, organisation and week cells rather than the previous student's values.
    ''' </summary>
    Private m_sOrg As String = ""
    Private m_sEngName As String = ""
    Private m_sWeek As String = ""

    ''' <summary>
    ''' Releases any Excel instance still held in ExcelApp and forces a collection so the COM
    ''' reference is dropped.
    ''' </summary>
    Public Sub Dispose()
        clsX = Nothing
        ' ExcelApp is shared with the report methods below. Some of them set it to Nothing when
        ' they finish and some leave it set, so it is released here only when it still holds a
        ' reference.
        If Not ExcelApp Is Nothing Then
            System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
            GC.Collect()
        End If
    End Sub

    ' Initialization functions
    '
    '
    '************************************************************
    Sub New()

        ' This field helper serves PrintIndvReport, PrintClassReport and PrintIAReport, which use
        ' clsX directly. The other Excel reports declare a local clsX that hides this field. The
        ' three methods that use the field replace it with a new helper in their Finally blocks.
        clsX = New ExcelHelper()

    End Sub

    ''' <summary>
    ''' Runs the data report and then the summary report on the same list, each with its own Excel
    ''' instance. Both rethrow errors from their main work, which skips the success message. If
    ''' PrintDataRpt returns early because its old file could not be deleted, the summary report
    ''' still runs and the message still appears.
    ''' </summary>
    Public Sub PrintNEASEI(ByVal pLVW As ListView)
        ' Exam Data Report
        '
        '************************************************************
        Call PrintDataRpt(pLVW)

        ' Summary Report
        '
        '************************************************************
        Call PrintSummaryRpt(pLVW)
        ' The message names Settings.DataFolder, the folder that both output file names are built
        ' from.
        MsgBox("Report Generated" & vbCrLf & vbCrLf & "File Located In " & Settings.DataFolder, MsgBoxStyle.Information)

        Call LogMessage("MB:-Report Generated. File Located In " & Settings.DataFolder)

    End Sub

    ''' <summary>
    ''' Fills RptDATA.xls. The Result sheet gets one scored row per student from row 6, and the
    ''' Rawdata sheet gets one row of raw answers per student from row 2. It reads list column 1
    ''' (the id passed to STUDLIST as NRIC), columns 2 and 4 (copied through), column 5 (the
    ''' percentage tested against Questions.Maximum), and columns 6 onward, one answer per question.
    ''' The output name is "DATA - ", then ClassInfo.Total as three digits, a dash and
    ''' ClassInfo.Title, appended straight to Settings.DataFolder.
    ''' </summary>
    Private Sub PrintDataRpt(ByVal pLVW As ListView)
        ' Data Report
        '
        '*************************
        Dim clsX As New ExcelHelper
        Dim fExcel As New StatusForm

        Dim strRptTemplate As String = Settings.ReportTemplatePath & "\RptDATA.xls"            '- Report Template file
        Dim strRptFile As String                                                        '- Report destination file
        Dim iCnt As Integer
        Dim strResStatus As String = ""
        Dim strHeader As String = ""
        Dim strResult As String = ""
        Dim strLine As String = ""
        Dim strData As String = ""

        ' Construct the save file name 
        strRptFile = Settings.DataFolder & "DATA - " & Format(ClassInfo.Total, "000") & "-" & ClassInfo.Title & clsX.FileExtension

        ' Removing an earlier report first means the save below never meets an existing file. A
        ' failed delete, for example when the file is open in Excel, is shown and logged. The
        ' method then returns before Excel is started or the status form is shown.
        Try
            If File.Exists(strRptFile) Then
                File.Delete(strRptFile)
            End If
        Catch f As Exception
            ' The status form was created but never shown, so dropping the references is the only
            ' cleanup this path needs.
            fExcel = Nothing
            clsX = Nothing
            MsgBox(f.Message, MsgBoxStyle.Exclamation)

            Call LogMessage("MB:-1.PrintDataRpt: ", f, True)
            Exit Sub
        End Try

        Try
            With fExcel
                .MessageLabel.Text = "Generating Data Report, Please Wait .... "
                .Show()
                .Refresh()
            End With

            ' A new Excel instance is created for this report and stored in the shared ExcelApp
            ' before the template is opened. The helper's two-argument cell calls name no sheet,
            ' and each group of writes below is preceded by selecting the sheet it belongs to.
            ExcelApp = CreateObject("Excel.Application")

            clsX.ExcelOpenWorkBook(strRptTemplate)

            ' Builds one header cell per question. With Questions.Pages = 3 the text is "MCQ1",
            ' "MCQ2", "MCQ3", each followed by a tab, so PasteCell spreads them over three columns
            ' starting at G1 on Rawdata and L5 on Result.
            For iCnt = 1 To Questions.Pages
                strHeader = strHeader & "MCQ" & CStr(iCnt) & vbTab
            Next
            ExcelApp.Sheets("Rawdata").Select()
            clsX.PasteCell("G1", strHeader)

            ExcelApp.Sheets("Result").Select()

            clsX.WriteCell("A1", ClassInfo.Title)
            clsX.WriteCell("A2", "Run No. : " & ClassInfo.Description)
            clsX.WriteCell("A3", "Exam Date : " & ClassInfo.Author)
            clsX.PasteCell("L5", strHeader)

            ' List row i becomes Result row i+6 and Rawdata row i+2, so the first student sits
            ' right under the header at row 5 and row 1 respectively. The sequence number in
            ' column A is i+1.
            For iCnt = 0 To pLVW.Items.Count - 1
                fExcel.MessageLabel.Text = "Generating Data Report, Please Wait .... " & pLVW.Items(iCnt).SubItems(1).Text
                fExcel.Refresh()
                strResult = ""
                strLine = ""
                strData = ""
                ' Refreshes m_sOrg, m_sEngName and m_sWeek for this row's id before they go into
                ' both row strings.
                Call GetStudentProperties(pLVW.Items(iCnt).SubItems(1).Text)
                ' Val reads the leading number of the percentage text, so "75" gives 75 and blank
                ' text gives 0. A row passes when that value reaches Questions.Maximum.
                ' PrintSummaryRpt uses the same comparison, so both reports count the same passes.
                If Val(pLVW.Items(iCnt).SubItems(5).Text) < Questions.Maximum Then
                    strResStatus = "Failed"
                Else
                    strResStatus = "Passed"
                End If
                strResult = CStr(iCnt + 1) & vbTab & m_sEngName & vbTab & pLVW.Items(iCnt).SubItems(1).Text & vbTab & m_sOrg & vbTab & vbTab & vbTab & pLVW.Items(iCnt).SubItems(5).Text & "%" & vbTab & pLVW.Items(iCnt).SubItems(4).Text & vbTab & strResStatus & vbTab & m_sWeek & vbTab & pLVW.Items(iCnt).SubItems(2).Text & vbTab
                ' A Rawdata row is laid out as: A number, B name, C id, D organisation, E column
                ' 4, F column 2. The closing tab puts the first raw answer in G, under the header
                ' pasted at G1.
                strLine = CStr(iCnt + 1) & vbTab & m_sEngName & vbTab & pLVW.Items(iCnt).SubItems(1).Text & vbTab & m_sOrg & vbTab & pLVW.Items(iCnt).SubItems(4).Text & vbTab & pLVW.Items(iCnt).SubItems(2).Text & vbTab
                ExcelApp.Sheets("Result").Select()
                strData = ""
                ' Each answer becomes one of four per-question scores, tested in this order:
                ' ScoreD for a blank cell, ScoreC for "*", ScoreA when the text equals
                ' LabelList(j) exactly, and ScoreB for anything else. For example, with key "B",
                ' answer "B" writes ScoreA(j), answer "C" writes ScoreB(j), and a blank writes
                ' ScoreD(j) even when the key itself is blank.
                For j As Integer = 1 To Questions.Pages
                    If pLVW.Items(iCnt).SubItems(j + 5).Text.Trim = "" Then
                        strData = strData & Questions.ScoreD(j).ToString & vbTab
                    ElseIf pLVW.Items(iCnt).SubItems(j + 5).Text.Trim = "*" Then
                        strData = strData & Questions.ScoreC(j).ToString & vbTab
                    ElseIf pLVW.Items(iCnt).SubItems(j + 5).Text = Questions.LabelList(j) Then
                        strData = strData & Questions.ScoreA(j).ToString & vbTab
                    Else
                        strData = strData & Questions.ScoreB(j).ToString & vbTab
                    End If
                Next
                clsX.PasteCell("A" & CStr(iCnt + 6), strResult & strData)

                ExcelApp.Sheets("Rawdata").Select()
                strData = ""
                For j As Integer = 1 To Questions.Pages
                    strData = strData & pLVW.Items(iCnt).SubItems(j + 5).Text & vbTab
                Next
                clsX.PasteCell("A" & CStr(iCnt + 2), strLine & strData)
            Next

            ' Selecting A1 on Result and then on Rawdata before saving leaves Rawdata as the sheet
            ' selected last when the file is written.
            With ExcelApp
                ExcelApp.Sheets("Result").Select()
                .Range("A1").Select()
                ExcelApp.Sheets("Rawdata").Select()
                .Range("A1").Select()

                clsX.ExcelSaveWorkBook(strRptFile)
                clsX.ExcelCloseWorkBook(strRptTemplate)

                ExcelApp.Workbooks.Close()
                .Quit()
            End With
            ' Releasing the COM reference and forcing a collection leaves the runtime holding no
            ' reference to the Excel instance that was just quit. ExcelApp itself is not set to
            ' Nothing here.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
            GC.Collect()
            Call WriteDebugLog("+ clsReport:PrintDataRpt: aft_ GC.Collect")

            fExcel.Close()
            fExcel = Nothing

        Catch ex As Exception
            ' The caller receives a new exception whose message is "Error! " plus the original
            ' one. The original exception and its stack go only to the log.
            Call LogMessage("PrintDataRpt", ex, True)
            Throw New Exception("Error! " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Counts passes and failures with the same test as PrintDataRpt: a column 5 value that reaches
    ''' Questions.Maximum passes. It writes the class size to B5, and each count with its share of
    ''' the class to B6 and B7 of RptSUMM.xls. The output name follows PrintDataRpt's pattern with
    ''' "SUMM - " in front.
    ''' </summary>
    Public Sub PrintSummaryRpt(ByVal pLVW As ListView)
        Dim clsX As New ExcelHelper
        Dim fExcel As New StatusForm

        Dim strRptTemplate As String = Settings.ReportTemplatePath & "\RptSUMM.xls"            '- Report Template file
        Dim strRptFile As String                                                        '- Report destination file
        Dim iCnt As Integer
        Dim iPass As Integer = 0
        Dim iFail As Integer = 0

        ' Settings.DataFolder is joined with no separator, so the file lands inside that folder
        ' only when its value ends with a backslash. With Total 5 and Title "X", the name ends in
        ' "SUMM - 005-X" plus the helper's extension.
        strRptFile = Settings.DataFolder & "SUMM - " & Format(ClassInfo.Total, "000") & "-" & ClassInfo.Title & clsX.FileExtension

        Try
            If File.Exists(strRptFile) Then
                File.Delete(strRptFile)
            End If
        Catch f As Exception
            fExcel = Nothing
            clsX = Nothing
            MsgBox(f.Message, MsgBoxStyle.Exclamation)

            Call LogMessage("MB:- and ex:- PrintSummaryRpt:1 ", f, True)
            Exit Sub
        End Try

        Try
            With fExcel
                .MessageLabel.Text = "Generating Summary Report, Please Wait .... "
                .Show()
                .Refresh()
            End With

            ExcelApp = CreateObject("Excel.Application")
            clsX.ExcelOpenWorkBook(strRptTemplate)

            clsX.WriteCell("A1", ClassInfo.Title)
            clsX.WriteCell("A2", "Run No. : " & ClassInfo.Description)
            clsX.WriteCell("A3", "Exam Date : " & ClassInfo.Author)

            'count number of students in listview
            For iCnt = 0 To pLVW.Items.Count - 1
                fExcel.MessageLabel.Text = "Generating Summary Report, Please Wait .... " & pLVW.Items(iCnt).SubItems(1).Text
                fExcel.Refresh()
                'greater than pass mark then pass else fail
                If Val(pLVW.Items(iCnt).SubItems(5).Text) >= Questions.Maximum Then
                    iPass = iPass + 1
                Else
                    iFail = iFail + 1
                End If

            Next

            ' B5 gets the number of list rows, whatever their column 5 holds. This count is also
            ' the divisor of both shares below.
            clsX.WriteCell("B5", pLVW.Items.Count)

            ' Shares are percentages formatted with "###": 6 passes out of 8 rows give "6 (75%)"
            ' and 2 failures give "2 (25%)". That format prints nothing for zero, so no passes
            ' reads "0 (%)".
            clsX.WriteCell("B6", CStr(iPass) & " (" & Format(iPass / pLVW.Items.Count * 100, "###") & "%)")
            clsX.WriteCell("B7", CStr(iFail) & " (" & Format(iFail / pLVW.Items.Count * 100, "###") & "%)")

            With ExcelApp
                .Range("A1").Select()

                clsX.ExcelSaveWorkBook(strRptFile)
                clsX.ExcelCloseWorkBook(strRptTemplate)

                .Quit()
            End With
            Call WriteDebugLog("+ clsReport:PrintSummaryRpt: bef_ReleaseComObject")
            System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
            Call WriteDebugLog("+ clsReport:PrintSummaryRpt: bef_GC.Collect")

            GC.Collect()
            Call WriteDebugLog("+ clsReport:PrintSummaryRpt: aft_GC.Collect")

            fExcel.Close()
            fExcel = Nothing

        Catch ex As Exception
            Call LogMessage(" PrintDataRpt:", ex, True)
            Throw New Exception("Error! " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads one STUDLIST row for the current session and the given id, matched against the NRIC
    ''' field, and copies Organization, StudName and CourseDate into the m_s fields. Single quotes
    ''' in the id are doubled so it stays inside the SQL string literal. SSID goes through Val so
    ''' only a number is placed in the query. Failures are logged, not raised, so PrintDataRpt
    ''' carries on with whatever fields were filled before the failure.
    ''' </summary>
    Private Sub GetStudentProperties(ByVal pNRIC As String)

        Try
            Dim rsDest As ADODB.Recordset = New ADODB.Recordset
            m_sOrg = ""
            m_sEngName = ""
            m_sWeek = ""

            ' When RunQuery reports success, only the current row is read, and any further rows
            ' with the same id for the session are ignored. CStr raises on a null field, which
            ' lands in the Catch below.
            If RunQuery(rsDest, "SELECT * FROM STUDLIST WHERE SSID = " & Val(ClassInfo.SSID) & " AND NRIC = '" & Replace(pNRIC, "'", "''") & "'") Then
                m_sOrg = CStr(rsDest.Fields("Organization").Value)
                m_sEngName = CStr(rsDest.Fields("StudName").Value)
                m_sWeek = CStr(rsDest.Fields("CourseDate").Value)
            End If
            rsDest.Close()
            rsDest = Nothing

        Catch ex As Exception
            Call LogMessage("clsReport: GetStudentProperties: ExERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Sub

    'Summary Report Printing Function
    '
    '************************************************************
    Public Sub printSummRpt(ByVal pLVW As ListView, ByVal intSortCol As Integer, _
                            ByVal pRptID As Integer)
        ' printSummRpt writes the Summary sheet of Summary.xls: a title block, one row per student
        ' from row 8 after sorting the list on intSortCol, and an average row two rows below the
        ' last student. It reads list columns 0, 2, 4 and 5. pRptID 13 opens the saved file for
        ' preview, and any other value only confirms with a message. This clsX is local and hides
        ' the class field.
        Dim clsX As New ExcelHelper
        Dim fExcel As StatusForm = Nothing
        Dim strRptFile As String = ""                                           '- Report destination file
        Dim strRptTemplate As String = Settings.ReportTemplatePath & "\Summary.xls"    '- Report Template file
        Dim strLine As String = ""
        Dim sngAveSc As Single = 0
        Dim sngAveNt As Single = 0
        Dim lngIndx As Long = 0
        Dim strData As String = ""
        Dim strModCode As String = ""
        Dim strModuleName As String = ClassInfo.SubjectCode.Trim

        ' With Settings.YearKeyField set to "txtAcademicYr", A2 shows ClassInfo.Room instead of
        ' SubjectCode. The individual, class and item analysis reports switch their header labels
        ' on the same setting.
        If Settings.YearKeyField.Trim = "txtAcademicYr" Then
            strModuleName = ClassInfo.Room.Trim
        End If

        Try
            ' The module code is the session number padded to three digits, a dash and
            ' ClassSuffix, unless ClassSuffix already starts with that number. Example: SSID 7 and
            ' suffix "ABC" give "007-ABC", while suffix "007-ABC" is used as it is.
            If Left(ClassInfo.ClassSuffix, 3) <> Format(Val(ClassInfo.SSID), "000") Then
                strModCode = Format(Val(ClassInfo.SSID), "000") & "-" & ClassInfo.ClassSuffix
            Else
                strModCode = ClassInfo.ClassSuffix
            End If

            Dim strWSheetName As String

            ' The inner Try covers only the file checks. A failed delete is reported as an open
            ' Excel file, and a missing template gets its own message. Both leave the method
            ' before any status form is shown or Excel is started for this report.
            Try
                ' For example, module code "007-ABC" gives DataFolder followed by "Summary
                ' Report_007-ABC" and the helper's extension, again with no separator added.
                strRptFile = Settings.DataFolder & "Summary Report_" & strModCode & clsX.FileExtension

                If File.Exists(strRptFile) Then
                    File.Delete(strRptFile)
                End If

                If Not File.Exists(strRptTemplate) Then
                    MessageBox.Show("Some Template File missing, Ensure all template installation files are complete and try again.", "Error Summary Report", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    LogMessage("MB:- printSummRpt: Some Template File missing, Ensure all template installation files are complete and try again.")
                    Exit Sub
                End If
            Catch f As Exception
                MessageBox.Show("Excel File opened, Close all Excel files and try again.", "Error Summary Report", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                LogMessage("MB:- printSummRpt: Excel File opened, Close all Excel files and try again.")
                Exit Sub
            End Try

            fExcel = New StatusForm
            With fExcel
                .MessageLabel.Text = "Generating Summary Report, Please Wait.... "
                .Show()
                .Refresh()
            End With
            LogMessage("M:-Generating Summary Report, Please Wait.... ")

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            'Open Excel WorkBook
            ExcelApp = CreateObject("Excel.Application")
            clsX.ExcelOpenWorkBook(strRptTemplate)

            strWSheetName = "Summary"
            ExcelApp.Sheets(strWSheetName).Select()

            clsX.WriteCell("A1", "Report Title")
            clsX.WriteCell("A2", strModuleName & " (" & ClassInfo.StdSuffix & ")")
            clsX.WriteCell("A3", "Subject: " & ClassInfo.LevelCode & " " & ClassInfo.KeyOne)
            ' Date and time are taken at generation, in day/month/year and 24-hour form, each
            ' followed by a space.
            clsX.WriteCell("G3", "Date: " & Format(DateTime.Now, "dd/MM/yyyy") & " ")
            clsX.WriteCell("A4", "Type: " & ClassInfo.KeyTwo)
            clsX.WriteCell("G4", "Time: " & Format(DateTime.Now, "HH:mm:ss") & " ")

            'Sort Items in List
            Dim lvwColumnSorter As New ListViewColumnSorter
            ' Assigning ListViewItemSorter already sorts the list with the sorter as it stands.
            ' The explicit Sort, after SortColumn and Order are set, is the one that applies
            ' intSortCol. The sort changes pLVW itself, so the caller's list stays in this order
            ' after the report.
            pLVW.ListViewItemSorter = lvwColumnSorter
            lvwColumnSorter.SortColumn = intSortCol
            lvwColumnSorter.Order = SortOrder.Ascending
            pLVW.Sort()

            Dim mItems As ListView.ListViewItemCollection
            mItems = pLVW.Items

            ExcelApp.Sheets("Summary").Select()

            'count number of students in listview
            strWSheetName = "Summary"
            ' Student i goes to row i+8, and lngIndx follows the last row written. The tabs place
            ' column 2's id in A, the looked-up name in C, column 4 in G and column 5 in I, the
            ' same columns the averages are written to.
            For iCnt As Integer = 0 To mItems.Count - 1
                fExcel.MessageLabel.Text = "Generating Summary Report, Please Wait.... " & mItems(iCnt).SubItems(0).Text
                fExcel.MessageLabel.Refresh()

                ' The name is looked up by the trimmed id, with ClassInfo.Batch and a
                ' "SubjectCode|ClassType" key.
                strData = ScanControl.GetStudentName(mItems(iCnt).SubItems(2).Text.Trim, ClassInfo.Batch, _
                                ClassInfo.SubjectCode & "|" & ClassInfo.ClassType)

                strLine = mItems(iCnt).SubItems(2).Text & vbTab & vbTab & strData & vbTab & _
                vbTab & vbTab & vbTab & mItems(iCnt).SubItems(4).Text & vbTab & vbTab & mItems(iCnt).SubItems(5).Text
                clsX.PasteCell("A" & CStr(iCnt + 8), strLine)
                lngIndx = iCnt + 8
            Next
            mItems = Nothing

            'Calculate Average
            Dim ScorList As ListView = pLVW
            ' With no rows, lngIndx is still 0. Using 9 puts the average row on row 11 instead of
            ' row 2 inside the title block.
            If lngIndx = 0 Then
                lngIndx = 9
            End If
            ' Scores and percentages are summed through Val, so text that does not start with a
            ' number adds 0. Each sum is divided by the full row count. For example, column 4
            ' values 10, 20 and 30 give "20.00" in G.
            For intCnt2 As Integer = 0 To ScorList.Items.Count - 1
                sngAveSc = sngAveSc + Val(ScorList.Items(intCnt2).SubItems(4).Text)
                sngAveNt = sngAveNt + Val(ScorList.Items(intCnt2).SubItems(5).Text)
            Next
            'Write Average To Excel
            clsX.WriteCell("A" & CStr(lngIndx + 2), "Average: ")
            clsX.WriteCell("G" & CStr(lngIndx + 2), Format(sngAveSc / ScorList.Items.Count, "0.00"))
            clsX.WriteCell("I" & CStr(lngIndx + 2), Format(sngAveNt / ScorList.Items.Count, "0.00"))
            ScorList = Nothing

            With ExcelApp
                ExcelApp.Sheets(strWSheetName).Select()
                .Range("A1").Select()
            End With

            ' The report is saved under strRptFile, the template workbook is closed by its path,
            ' and any remaining workbook is closed before Quit.
            clsX.ExcelSaveWorkBook(strRptFile)
            clsX.ExcelCloseWorkBook(strRptTemplate)

            ExcelApp.Workbooks.Close()
            ExcelApp.Quit()

            WriteDebugLog("+ clsReport:PrintSummaryRpt2: nef ReleaseComObject")
            System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
            WriteDebugLog("+ clsReport:PrintSummaryRpt2: bef_GC.Collect")
            GC.Collect()
            WriteDebugLog("+ clsReport:PrintSummaryRpt2: aft_GC.Collect")
            ' Clearing ExcelApp keeps the Finally block from releasing the same instance a
            ' second time.
            ExcelApp = Nothing

            fExcel.Close()
            fExcel = Nothing

            ' pRptID 13 reopens the saved file on the Summary sheet through PreviewReport. By then
            ' this method's own Excel instance has already been quit and released.
            If pRptID = 13 Then
                clsX.PreviewReport(strRptFile, strWSheetName)
            Else
                MessageBox.Show("Summary Report Generated.", "Report", MessageBoxButtons.OK, MessageBoxIcon.Information)
                LogMessage("MB:-Summary Report Generated.")
            End If

            ' Refreshes the main form once the report has been generated; an error caught below
            ' skips this call.
            My.Forms.MainForm.RefreshDisplay()

        Catch ex As Exception
            ' On failure, both logs get the message, the user sees it, and the status form is
            ' closed. The report workbook is then closed without saving before Quit, and the
            ' Finally block releases ExcelApp if it is still set.
            WriteSupportLog("Error in printSummRpt(): " & ex.Message)
            LogMessage("MB:- and ex:-Error in printSummRpt(): ", ex, True)
            MessageBox.Show(ex.Message, "Summary Report", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If fExcel IsNot Nothing Then
                fExcel.Close()
            End If
            clsX.ExcelCloseWorkBookNoSave(strRptFile)
            ExcelApp.Quit()
        Finally
            If Not ExcelApp Is Nothing Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                GC.Collect()
                WriteDebugLog("+ clsReport:PrintSummaryRpt3: aft_ GC.Collect()")
                ExcelApp = Nothing
            End If
            ' Only this method's local helper is cleared; the class field is not affected.
            If clsX IsNot Nothing Then
                clsX = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Builds a Summary.xls workbook with an all-students sheet plus one copy of it per GroupNo
    ''' scanned for the session. One block of code fills each sheet: it runs for "Summary" first,
    ''' then jumps back to NextSheet once per group sheet, with ArchiveRoot naming the sheet in
    ''' progress. Group sheets list only rows whose group column matches the text after "Group-".
    ''' The sort dialog can cancel the report, and its answers replace the intSortCol and
    ''' incAbsentee arguments.
    ''' </summary>
    Public Sub printSummStudGrpRpt(ByVal pLVW As ListView, ByVal intSortCol As Integer, _
                               ByVal incAbsentee As Boolean, ByVal bPreview As Boolean)
        Dim fExcel As StatusForm = Nothing
        Dim strRptFile As String = Nothing
        Dim clsX As New ExcelHelper
        Dim strRptTemplate As String = Settings.ReportTemplatePath & _
                                        "\Summary.xls"
        Dim strData As String = ""
        Dim intTotalScore As Integer = 0
        Dim intTotalPct As Integer = 0
        Dim lngLastRow As Long = 0
        Dim strStudName As String = ""
        Dim clsDB As ExamDatabase4
        Dim intTotalCorrect As Integer = 0
        Dim iTotalStud(7) As Integer
        Dim intCorrect As Integer
        Dim strMarkKey As String
        Dim strGrpCode As String = ""
        Dim strQsnHeader As String = ""
        Dim strKeyHeader As String = ""
        Dim strResp As String = ""
        Dim intCorrectCnt As Integer = 0
        Dim lstSheet As New List(Of String)
        Dim intSeqNo As Integer = 0
        Dim intGrpCount As Integer = 0
        Dim iSubGrpInd As Integer = 0
        Dim strModCode As String = ""
        Dim pfrmPrint As ReportSortForm = Nothing
        Dim intStartGrp As Integer = 0
        Dim intSubIndx As Integer = 0
        Dim intGrpIndx As Integer = 0
        Dim intIndxStartVal As Integer = 0
        Dim intRespIndx As Integer = 0

        Try
            Dim rst As ADODB.Recordset
            Dim iSheetNo As Short
            Dim strNextSheet As String

            Try
                If Left(ClassInfo.ClassSuffix, 3) <> Format(Val(ClassInfo.SSID), "000") Then
                    strModCode = Format(Val(ClassInfo.SSID), "000") & "-" & ClassInfo.ClassSuffix
                Else
                    strModCode = ClassInfo.ClassSuffix
                End If
                ' A non-blank Settings.AccessType adds ClassInfo.Invigilator to both the file name
                ' and the A1 title, so reports for different Invigilator values go to different
                ' files.
                If Trim(Settings.AccessType) <> "" Then
                    strRptFile = Settings.DataFolder & ClassInfo.SubjectCode & "-" & _
                    strModCode & "-" & ClassInfo.Invigilator & "-Summary" & clsX.FileExtension
                Else
                    strRptFile = Settings.DataFolder & ClassInfo.SubjectCode & "-" & _
                    strModCode & "-Summary" & clsX.FileExtension
                End If

                If File.Exists(strRptFile) Then
                    File.Delete(strRptFile)
                End If

                If Not File.Exists(strRptTemplate) Then
                    MessageBox.Show("Some Template File missing, Ensure all template installation files are complete and try again.", "Error Summary Report", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    LogMessage("MB:-printSummStudGrpRpt:: Some Template File missing, Ensure all template installation files are complete and try again.")
                    Exit Sub
                End If
            Catch f As Exception
                MessageBox.Show("Excel File opened, Close all Excel files and try again.", "Error Summary Report", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                LogMessage("MB:- printSummStudGrpRpt:  Excel File opened, Close all Excel files and try again.")

                Exit Sub
            End Try

            ' Column layout depends on SubGroupCellColumn. When it is set: group code in 0, id in
            ' 2, score in 4, percentage in 5, and the answer to question q in q+5. When it is
            ' blank: id in 3, score in 5, percentage in 6, answer q in q+6, and no group code is
            ' read. intGrpIndx is 1 in both cases and only feeds the status text.
            If Settings.SubGroupCellColumn.Trim <> "" Then
                intStartGrp = 0
                intSubIndx = 2
                intGrpIndx = 1
                intIndxStartVal = 4
                intRespIndx = 5
            Else
                intStartGrp = 0
                intSubIndx = 3
                intGrpIndx = 1
                intIndxStartVal = 5
                intRespIndx = 6
            End If
            ' Show Report Sort Option
            pfrmPrint = New ReportSortForm
            pfrmPrint.ReportList.Text = "Print Summary Report"
            pfrmPrint.SortGroup.Visible = False
            ' The dialog is shown modally over the form that holds the list, so nothing below runs
            ' until it is closed.
            pfrmPrint.ShowDialog(pLVW.FindForm())

            ' Both sort choices set intSortCol to the id column, so every sheet lists students in
            ' id order.
            If Not pfrmPrint.Cancelled Then
                If pfrmPrint.SortIndex = 0 Then
                    intSortCol = intSubIndx
                Else
                    intSortCol = intSubIndx
                End If
            Else
                ' Cancelling raises an exception, so the common Catch logs it and shows its text.
                ' At that point this call has not started an Excel instance.
                Throw New Exception("Print summary report is cancelled by User.")
            End If
            incAbsentee = pfrmPrint.IncludeAbsentee.Checked
            pfrmPrint.Close()
            pfrmPrint = Nothing

            fExcel = New StatusForm
            With fExcel
                .MessageLabel.Text = "Generating Summary Report, Please Wait.... "
                .Show()
                .Refresh()
            End With

            'Open Excel WorkBook
            ExcelApp = CreateObject("Excel.Application")
            clsX.ExcelOpenWorkBook(strRptTemplate)

            ' ArchiveRoot is a shared variable. It names the sheet being filled, decides between
            ' all-students and group behaviour below, and is written to the logs in the Catch
            ' block to show which sheet was in progress.
            ArchiveRoot = "Summary"

            ExcelApp.Sheets(ArchiveRoot).Select()
            lstSheet.Add(ArchiveRoot)

            ' One copy of the Summary sheet is made for each distinct GroupNo of the session,
            ' before any data is written, so every group sheet starts as the empty template sheet.
            ' Each copy is placed after the previous one and renamed "Group-" plus the trimmed
            ' GroupNo; a null GroupNo gives "Group-" alone. With groups 1 and 2, lstSheet ends as
            ' Summary, Group-1, Group-2.
            rst = New ADODB.Recordset
            If RunQuery(rst, "SELECT GroupNo FROM SCANFORM" & _
                " WHERE SSID = " & Val(ClassInfo.SSID) & " GROUP BY GroupNo ") Then
                Dim objWorkBook As Excel.Workbook = CType(clsX.ExcelGetWorkBook(), Excel.Workbook)
                Dim objWorkSheet As Excel.Worksheet = CType(ExcelApp.Sheets(ArchiveRoot), Excel.Worksheet)
                Do While Not rst.EOF
                    objWorkBook.Sheets(ArchiveRoot).Copy(After:=objWorkSheet)
                    objWorkSheet = CType(objWorkBook.Worksheets(objWorkBook.Worksheets.Count), Excel.Worksheet)
                    If IsDBNull(rst.Fields("GroupNo").Value) Then
                        objWorkSheet.Name = "Group-"
                    Else
                        objWorkSheet.Name = "Group-" & rst.Fields("GroupNo").Value.ToString.Trim
                    End If
                    lstSheet.Add(objWorkSheet.Name)
                    rst.MoveNext()
                Loop
            End If

            rst.Close()
            rst = Nothing

            ' iSheetNo counts sheet passes. It is raised to 1 at the start of the Summary pass, so
            ' the advance loop at the end resumes lstSheet at index 1, the first group sheet.
            iSheetNo = 0

            ExcelApp.Sheets(ArchiveRoot).Select()

            Dim clsSort As New ListViewColumnSorter
            ' The list is sorted once before the first pass, so each sheet reads the rows in the
            ' same order.
            pLVW.ListViewItemSorter = clsSort
            clsSort.SortColumn = intSortCol
            clsSort.Order = SortOrder.Ascending
            pLVW.Sort()

' Every sheet pass starts here. The counters and text buffers are reset so one sheet's totals
' never carry into the next. intSeqNo is not reset; the group branch below numbers its rows by
' reading column A back.
NextSheet:
            strQsnHeader = ""
            strKeyHeader = ""
            strResp = ""
            strData = ""
            lngLastRow = 0
            intTotalCorrect = 0
            intTotalPct = 0
            intTotalScore = 0
            intGrpCount = 0
            intCorrectCnt = 0
            iSubGrpInd = 0
            iSheetNo = iSheetNo + 1S

            ' The title in A1 follows the file name, with "(Include Absentee)" added when
            ' absentees are listed.
            If Trim(Settings.AccessType) <> "" Then
                If incAbsentee Then
                    clsX.WriteCell("A1", ClassInfo.SubjectCode & "-" & strModCode & "-" & ClassInfo.Invigilator & _
                                   "-Summary (Include Absentee)")
                Else
                    clsX.WriteCell("A1", ClassInfo.SubjectCode & "-" & strModCode & "-" & ClassInfo.Invigilator & _
                                   "-Summary")
                End If
            Else
                If incAbsentee Then
                    clsX.WriteCell("A1", ClassInfo.SubjectCode & "-" & strModCode & _
                                   "-Summary (Include Absentee)")
                Else
                    clsX.WriteCell("A1", ClassInfo.SubjectCode & "-" & strModCode & "-Summary")
                End If
            End If

            clsX.WriteCell("A2", ClassInfo.SubjectCode & "-" & CStr(ClassInfo.SSID) & " (" & ClassInfo.StdSuffix & ")")
            clsX.WriteCell("A3", "Subject: " & ClassInfo.LevelCode & " " & ClassInfo.KeyOne)
            If ArchiveRoot = "Summary" Then
                clsX.WriteCell("A4", "Group: All Groups")
            Else
                ' Group sheets show the text after the first dash of their name, so "Group-2"
                ' gives "2".
                clsX.WriteCell("A4", "Group: " & ArchiveRoot.Split("-"c).GetValue(1).ToString)
            End If

            clsX.WriteCell("G4", "Date: " & Format(DateTime.Now, "dd/MM/yyyy") & " ")
            clsX.WriteCell("A5", "Type: " & ClassInfo.KeyTwo)
            clsX.WriteCell("G5", "Time: " & Format(DateTime.Now, "HH:mm:ss") & " ")

            ' Group Data
            Dim lvwcol As ListView.ListViewItemCollection
            lvwcol = pLVW.Items

            clsDB = New ExamDatabase4

            ' The question header (row 7) and the key row (row 8) start with a tab. That puts "Qn
            ' 1" and the first key in column I, where each student's answers begin, since the
            ' answer strings pasted at H also start with a tab.
            For intQsnCnt As Short = 1 To Questions.Pages
                strQsnHeader = strQsnHeader & vbTab & "Qn " & CStr(intQsnCnt)
                strKeyHeader = strKeyHeader & vbTab & Questions.LabelList(intQsnCnt)
            Next
            clsX.PasteCell(ArchiveRoot, "H7", strQsnHeader)
            clsX.PasteCell(ArchiveRoot, "H8", strKeyHeader)

            'count number of students in listview
            Dim iCnt As Integer = 0
            Dim iLCnt As Integer = 0

            ' Every list row is visited on every sheet; the group test below decides whether the
            ' row is written to this sheet.
            Do While iCnt < lvwcol.Count
                iLCnt = iLCnt + 1
                fExcel.MessageLabel.Text = "Generating Summary Report, Please Wait.... " & _
                lvwcol(iCnt).SubItems(intGrpIndx).Text & " " & lvwcol(iCnt).SubItems(intSubIndx).Text
                fExcel.MessageLabel.Refresh()

                If ArchiveRoot = "Summary" Then
                    ' During the Summary pass, FormPath holds the 1-based row counter so the Catch
                    ' block can log how far the pass got.
                    FormPath = CStr(iLCnt)
                Else
                    iSubGrpInd = iSubGrpInd + 1
                End If

                ' The group code is read only when a group column exists; without one, strGrpCode
                ' stays empty.
                If Settings.SubGroupCellColumn.Trim <> "" Then
                    strGrpCode = lvwcol(iCnt).SubItems(intStartGrp).Text
                Else
                    strGrpCode = ""
                End If

                ' A new ExamDatabase4 is created on each sheet pass. The name is looked up by the
                ' trimmed id with "I" and the "SubjectCode|ClassType" key.
                strStudName = clsDB.GetStudentName(lvwcol(iCnt).SubItems(intSubIndx).Text.Trim, "I", ClassInfo.SubjectCode & "|" & ClassInfo.ClassType)

                intCorrectCnt = 0
                strResp = ""
                ' An answer counts as correct when it is non-blank and its trimmed text occurs
                ' inside the trimmed key. So key "AB" accepts "A", "B" or "AB" but not "BA". A
                ' blank key writes "- " for that question and never counts. For example, key "C"
                ' with answer "C" adds 1 to intCorrectCnt, and a blank answer adds 0.
                For intQ As Short = 1 To Questions.Pages
                    strMarkKey = Questions.LabelList(intQ)
                    fExcel.MessageLabel.Text = "Generating Summary Report, Please Wait.... " & _
                    lvwcol(iCnt).SubItems(intGrpIndx).Text & " " & lvwcol(iCnt).SubItems(intSubIndx).Text
                    fExcel.MessageLabel.Refresh()
                    intCorrect = 0
                    If strMarkKey.Trim <> "" Then
                        strResp = strResp & vbTab & lvwcol(iCnt).SubItems(intQ + intRespIndx).Text.Trim
                        If lvwcol(iCnt).SubItems(intQ + intRespIndx).Text.Trim <> "" And strMarkKey.Trim.Contains(lvwcol(iCnt).SubItems(intQ + intRespIndx).Text.Trim) Then
                            intCorrect = 1
                        End If
                        intCorrectCnt = intCorrectCnt + intCorrect
                    Else
                        strResp = strResp & vbTab & "- "
                    End If
                Next

                ' On the Summary sheet, list row i goes to row i+10 with number i+1. Columns A to
                ' G hold number, name, id, group, correct count, score and percentage, and the
                ' answers fill the same row from column I.
                If ArchiveRoot = "Summary" Then
                    clsX.PasteCell(ArchiveRoot, "H" & CStr(iCnt + 10), strResp)
                    intSeqNo = iCnt + 1
                    strData = CStr(intSeqNo) & vbTab & strStudName & vbTab & lvwcol(iCnt).SubItems(intSubIndx).Text & vbTab & _
                              strGrpCode & vbTab & CStr(intCorrectCnt) & vbTab & _
                              Format(Val(lvwcol(iCnt).SubItems(intIndxStartVal).Text), "0.00") & vbTab & _
                              lvwcol(iCnt).SubItems(intRespIndx).Text & "%"
                    ' ImageRoot keeps the last row text so the Catch block can log what was being
                    ' written.
                    ImageRoot = strData
                    clsX.PasteCell("A" & CStr(iCnt + 10), strData)
                    lngLastRow = iCnt + 10
                    intTotalCorrect = intTotalCorrect + intCorrectCnt
                ElseIf ArchiveRoot.Split("-"c).GetValue(1).ToString = strGrpCode.Trim Then
                    ' The next number is the value in column A of row intSeqNo+9, read back
                    ' through ReadCell, plus 1. After number 3 on row 12, the next match gets 4
                    ' and goes to row 13, so matches fill the sheet from row 10 without gaps. At
                    ' the start of a group pass, intSeqNo still holds the previous pass's value.
                    ' When the cell read there is empty, Val gives 0 and numbering restarts at 1
                    ' on row 10.
                    intSeqNo = CInt(Val(clsX.ReadCell("A" & CStr(intSeqNo + 9))) + 1)
                    clsX.PasteCell(ArchiveRoot, "H" & CStr(intSeqNo + 9), strResp)
                    strData = intSeqNo.ToString & vbTab & strStudName & vbTab & lvwcol(iCnt).SubItems(intSubIndx).Text & vbTab & _
                              strGrpCode & vbTab & CStr(intCorrectCnt) & vbTab & _
                              Format(Val(lvwcol(iCnt).SubItems(intIndxStartVal).Text), "0.00") & vbTab & _
                              lvwcol(iCnt).SubItems(intRespIndx).Text & "%"
                    ImageRoot = strData
                    clsX.PasteCell("A" & CStr(intSeqNo + 9), strData)
                    lngLastRow = intSeqNo + 9
                    intTotalCorrect = intTotalCorrect + intCorrectCnt
                Else
                    ' Rows of other groups are skipped on this sheet and add nothing to its
                    ' totals.
                    iSubGrpInd = 0
                End If
                iCnt = iCnt + 1
            Loop
            clsDB = Nothing
            lvwcol = Nothing

            Dim lvwList As ListView = pLVW

            ' With no row written, lngLastRow becomes 10, so absentees start on row 11 and the
            ' mean row follows two rows after the last of them.
            If lngLastRow = 0 Then
                lngLastRow = 10
            End If

            ' Absentees are session STUDLIST rows whose StudIndexNo has no SCANFORM entry. On a
            ' group sheet both sides are limited to that group: by SubGroupCode in STUDLIST and by
            ' GroupNo in SCANFORM. Each absentee goes on the next row after lngLastRow, numbered
            ' on from intSeqNo, with an empty correct-count column and "ABS" as score and
            ' percentage.
            If incAbsentee Then
                Dim rsAbs As ADODB.Recordset = New ADODB.Recordset
                If ArchiveRoot = "Summary" Then
                    If RunQuery(rsAbs, "SELECT StudIndexNo,StudName,SubGroupCode FROM STUDLIST WHERE SSID = " & _
                        Val(ClassInfo.SSID) & _
                        " AND StudIndexNo NOT IN (SELECT StudentNo FROM SCANFORM WHERE SSID = " & _
                        Val(ClassInfo.SSID) & ") ORDER BY StudIndexNo ") Then
                        ' intAbsRow is raised before each paste, so the first absentee goes
                        ' directly under the last written row.
                        Dim intAbsRow As Integer = CInt(lngLastRow)
                        Dim strAbsGrp As String = ""
                        Dim strAbsName As String = ""
                        Do While Not rsAbs.EOF
                            intSeqNo = intSeqNo + 1
                            intAbsRow = intAbsRow + 1
                            If IsDBNull(rsAbs.Fields("StudName").Value) Then
                                strAbsName = ""
                            Else
                                strAbsName = CStr(rsAbs.Fields("StudName").Value.Trim)
                            End If
                            If IsDBNull(rsAbs.Fields("SubGroupCode").Value) Then
                                strAbsGrp = ""
                            Else
                                strAbsGrp = CStr(rsAbs.Fields("SubGroupCode").Value.Trim)
                            End If
                            strData = CStr(intSeqNo) & vbTab & strAbsName & vbTab & rsAbs.Fields("StudIndexNo").Value.Trim & _
                                      vbTab & strAbsGrp & vbTab & "" & vbTab & "ABS" & vbTab & "ABS"
                            clsX.PasteCell("A" & CStr(intAbsRow), strData)
                            rsAbs.MoveNext()
                        Loop
                        ' lngLastRow is moved down by the recordset's RecordCount so the mean row
                        ' lands below the absentee rows.
                        lngLastRow = lngLastRow + rsAbs.RecordCount
                    End If
                Else
                    ' Quotes in the group code are doubled before it is placed in both string
                    ' literals of the query.
                    strGrpCode = ArchiveRoot.Split("-"c).GetValue(1).ToString.Trim
                    If RunQuery(rsAbs, "SELECT StudIndexNo,StudName,SubGroupCode FROM STUDLIST WHERE SSID = " & _
                        Val(ClassInfo.SSID) & _
                        " AND SubGroupCode = '" & Replace(strGrpCode, "'", "''") & "' AND StudIndexNo NOT IN " & _
                        "(SELECT StudentNo FROM SCANFORM WHERE SSID = " & Val(ClassInfo.SSID) & _
                        " AND GroupNo = '" & Replace(strGrpCode, "'", "''") & "') ORDER BY StudIndexNo ") Then
                        Dim intAbsRow As Integer = CInt(lngLastRow)
                        Dim strAbsGrp As String = ""
                        Dim strAbsName As String = ""
                        Do While Not rsAbs.EOF
                            intSeqNo = intSeqNo + 1
                            intAbsRow = intAbsRow + 1
                            If IsDBNull(rsAbs.Fields("StudName").Value) Then
                                strAbsName = ""
                            Else
                                strAbsName = rsAbs.Fields("StudName").Value.ToString.Trim
                            End If
                            If IsDBNull(rsAbs.Fields("SubGroupCode").Value) Then
                                strAbsGrp = ""
                            Else
                                strAbsGrp = rsAbs.Fields("SubGroupCode").Value.ToString.Trim
                            End If
                            strData = CStr(intSeqNo) & vbTab & strAbsName & vbTab & rsAbs.Fields("StudIndexNo").Value.Trim & _
                                      vbTab & strAbsGrp & vbTab & "" & vbTab & "ABS" & vbTab & "ABS"
                            clsX.PasteCell("A" & CStr(intAbsRow), strData)
                            rsAbs.MoveNext()
                        Loop
                        lngLastRow = lngLastRow + rsAbs.RecordCount
                    End If
                End If
                rsAbs.Close()
                rsAbs = Nothing
            End If

            'Calculate Average
            For iCnt2 As Integer = 0 To lvwList.Items.Count - 1
                ' Means use the whole list on the Summary sheet and only the matching rows on a
                ' group sheet; absentees never enter the sums. Each addition passes through CInt,
                ' which rounds halves to even, so two scores of 12.5 sum to 24.
                If Settings.SubGroupCellColumn.Trim <> "" Then
                    strGrpCode = lvwList.Items(iCnt2).SubItems(intStartGrp).Text
                Else
                    strGrpCode = ""
                End If
                If ArchiveRoot = "Summary" Then
                    intTotalScore = CInt(intTotalScore + Val(lvwList.Items(iCnt2).SubItems(intIndxStartVal).Text))
                    intTotalPct = CInt(intTotalPct + Val(lvwList.Items(iCnt2).SubItems(intRespIndx).Text))
                ElseIf ArchiveRoot.Split("-"c).GetValue(1).ToString = strGrpCode Then
                    intTotalScore = CInt(intTotalScore + Val(lvwList.Items(iCnt2).SubItems(intIndxStartVal).Text))
                    intTotalPct = CInt(intTotalPct + Val(lvwList.Items(iCnt2).SubItems(intRespIndx).Text))
                    intGrpCount = intGrpCount + 1
                End If
            Next

            ' The mean row goes two rows below the last written row. On Summary, E, F and G are
            ' divided by the list count. On a group sheet they are divided by intGrpCount, and
            ' left empty when no row matched. For example, four matching rows with 3, 2, 4 and 3
            ' correct give "3.00" in E.
            clsX.WriteCell("A" & CStr(lngLastRow + 2), "Mean: ")
            If ArchiveRoot = "Summary" Then
                clsX.WriteCell("E" & CStr(lngLastRow + 2), Format(intTotalCorrect / lvwList.Items.Count, "0.00"))
                clsX.WriteCell("F" & CStr(lngLastRow + 2), Format(intTotalScore / lvwList.Items.Count, "0.00"))
                clsX.WriteCell("G" & CStr(lngLastRow + 2), Format(intTotalPct / lvwList.Items.Count, "0.00") & "%")
            ElseIf intGrpCount > 0 Then
                clsX.WriteCell("E" & CStr(lngLastRow + 2), Format(intTotalCorrect / intGrpCount, "0.00"))
                clsX.WriteCell("F" & CStr(lngLastRow + 2), Format(intTotalScore / intGrpCount, "0.00"))
                clsX.WriteCell("G" & CStr(lngLastRow + 2), Format(intTotalPct / intGrpCount, "0.00") & "%")
            End If
            lvwList = Nothing

            ' Move on to the next group sheet
            strNextSheet = ""
            ' The For body runs at most once per pass. It selects the sheet at index iSheetNo,
            ' stores its name in ArchiveRoot and jumps back to NextSheet, which raises iSheetNo.
            ' With Summary, Group-1 and Group-2, the passes run with iSheetNo 1, 2 and 3. On the
            ' third pass the range 3 To 2 is empty, and execution falls through to saving.
            For iNext As Short = iSheetNo To lstSheet.Count - 1
                strNextSheet = lstSheet(iNext)
                ExcelApp.Sheets(strNextSheet).Select()
                ArchiveRoot = strNextSheet
                GoTo NextSheet
            Next

            ' The all-students sheet is selected again before saving, and its name is the sheet
            ' the preview opens on.
            ArchiveRoot = lstSheet.Item(0).ToString

            With ExcelApp
                ExcelApp.Sheets(ArchiveRoot).Select()
                .Range("A1").Select()
                clsX.ExcelSaveWorkBook(strRptFile)
                clsX.ExcelCloseWorkBook(strRptFile)

                ExcelApp.Quit()
            End With

            ' The status form is closed here; the Excel instance, already quit, is released in
            ' Finally.
            fExcel.Close()

            ' bPreview opens the saved file through PreviewReport; otherwise only a message
            ' confirms the report.
            If bPreview = True Then
                clsX.PreviewReport(strRptFile, ArchiveRoot)
            Else
                MessageBox.Show("Summary Report Generated.", "Report", MessageBoxButtons.OK, MessageBoxIcon.Information)
                LogMessage("MB:-Summary Report Generated.")
            End If

            My.Forms.MainForm.RefreshDisplay()

        Catch ex As Exception
            ' The logs record ArchiveRoot, FormPath, ImageRoot and BackupRoot as they stand at the
            ' failure, to locate the sheet and row in progress. This method does not set
            ' BackupRoot.
            WriteSupportLog("Error in printSummRpt(): " & ex.Message)
            LogMessage("Error in printSummRpt(): ", ex, True)

            WriteSupportLog("Error on Worksheet: " & ArchiveRoot & " Record : " & FormPath)
            LogMessage("Error on Worksheet: " & ArchiveRoot & " Record : " & FormPath)
            WriteSupportLog("Error Command: " & ImageRoot)
            LogMessage("Error Command: " & ImageRoot)
            WriteSupportLog("Error Function: " & BackupRoot)
            LogMessage("Error Function: " & BackupRoot)

            MessageBox.Show(ex.Message, "Summary Report", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If fExcel IsNot Nothing Then
                fExcel.Close()
            End If
            ' pfrmPrint is set to Nothing right after the dialog closes. It is still open here
            ' only when the failure came between creating it and that point.
            If pfrmPrint IsNot Nothing Then
                pfrmPrint.Close()
            End If

            clsX.ExcelCloseWorkBookNoSave(strRptFile)
            If ExcelApp IsNot Nothing Then
                ExcelApp.Quit()
            End If
        Finally
            ' Runs after success, after failure and after every early Exit Sub. ExcelApp is
            ' released and cleared only when it is still set.
            If Not ExcelApp Is Nothing Then
                Call WriteDebugLog("+ clsReport:PrintSummStudGRpRpt: bef_ReleaseComObject")
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                Call WriteDebugLog("+ clsReport:PrintSummStudGRpRpt: bef_GC.Collect")
                GC.Collect()
                Call WriteDebugLog("+ clsReport:PrintSummStudGRpRpt: aft_GC.Collect")
                ExcelApp = Nothing
            End If
            If clsX IsNot Nothing Then
                clsX = Nothing
            End If

        End Try
    End Sub

    'Raw Data Export Function
    '
    '************************************************************
    Public Sub PrintRawDataReport(ByVal pLVW As ListView)
        'Exports the raw responses of all students
        Dim intCount As Integer = 0
        Dim FileLine As String
        Dim strStudName As String = ""
        Dim intFileNumber As Integer
        Dim strDirName As String
        Dim strData As String
        Dim fExcel As StatusForm
        Try

            ' An empty list returns before any file is opened or form created.
            If pLVW.Items.Count <= 0 Then Exit Sub

            fExcel = New StatusForm
            fExcel.Top = pLVW.Top + 45
            fExcel.Left = pLVW.Left + 15

            With fExcel
                .MessageLabel.Text = "Exporting Raw Data To File, Please Wait ...."
                .Show()
            End With

            ' The file is tab-separated despite its .dif extension: sequence number, id, name,
            ' then one answer per question from ListView column 6. Joining DataDir with an extra
            ' backslash and then collapsing "\\" gives one separator whether or not DataDir
            ' already ends with one.
            strDirName = Settings.DataFolder & "\" & CStr(ClassInfo.SSID) & "-" & _
                        ClassInfo.LevelCode & "-Rawdata.dif"

            strDirName = strDirName.Replace("\\", "\")
            ' FreeFile hands out an unused file number for the classic FileOpen, Print and
            ' FileClose calls. OpenMode.Output replaces any earlier file of that name.
            intFileNumber = FreeFile()
            FileOpen(intFileNumber, strDirName, OpenMode.Output)
            Const HDel As String = vbTab

            With pLVW.Items
                For intCount = 0 To .Count - 1
                    With .Item(intCount)
                        fExcel.MessageLabel.Text = "Exporting Raw Data To File, Please Wait ...." & .Text
                        fExcel.Refresh()
                        FileLine = ""
                        ' The name is looked up by column 2's id, untrimmed here, with
                        ' ClassInfo.Batch and the "SubjectCode|ClassType" key.
                        strStudName = ScanControl.GetStudentName(.SubItems(2).Text, ClassInfo.Batch, ClassInfo.SubjectCode & "|" & ClassInfo.ClassType)

                        FileLine = CStr((intCount + 1)) & HDel & .SubItems(2).Text _
                                & HDel & strStudName & HDel
                        strData = ""
                        ' Questions 1 to Questions.Pages are read from columns 6 onward, each
                        ' followed by a tab, so every line ends with a tab before the carriage
                        ' return.
                        For i As Integer = 1 To Questions.Pages
                            strData = strData & .SubItems(i + 5).Text & vbTab
                        Next
                        ' Print writes the text without adding a line ending, so each record ends
                        ' only with the carriage return appended here.
                        Print(intFileNumber, FileLine & strData & vbCr)
                    End With
                Next
            End With

            FileClose(intFileNumber)

            fExcel.Close()
            fExcel = Nothing

            MessageBox.Show("Raw Data File Generated.", "Report Generation", MessageBoxButtons.OK, MessageBoxIcon.Information)

            LogMessage("MB:- PrintRawDataReport: Raw Data File Generated.")
        Catch ex As Exception
            ' Failures are logged without a message to the user.
            LogMessage("clsReport: PrintRawDataReport: ExERROR: ")
            LogMessage("", ex, True)
        End Try

    End Sub

    'Individual Reports Printing Function
    '
    '************************************************************
    Public Sub PrintIndvReport(ByVal pLVW As ListView, ByVal pRptID As Integer)
        'Prints Individual Reports For All, Selected Students
        Dim fExcel As StatusForm = Nothing
        ' PrintIndvReport writes one block per student on the IndvRpt template: a header of
        ' ClassInfo fields, the name and id, the questions laid out 50 per column pair, then a
        ' marks line. pRptID 10 prints only the first selected row and previews the file. pRptID
        ' 14 prints every row, separated by page breaks, and shows a message. It uses the clsX
        ' field.
        Dim strRptFile As String                                                        '- Report destination file
        Dim strStudName As String
        Dim iColCnt As Integer                                                          '- counter col
        Dim iCnt As Integer                                                             '- counter row
        Dim i As Integer
        Dim j As Integer
        Dim strColIndx As String
        Dim strColData As String
        Dim strDupData As String = ""
        Dim iRowCnt As Integer
        Dim iStud1 As Integer
        Dim jCnt As Integer
        Dim lModule As String = "Module Code"
        Dim lTitle As String = "Module Title"
        Dim lAssmt As String = "Assessment Name"

        ' With Settings.YearKeyField set to "txtAcademicYr", the header labels switch to course
        ' wording; the values written after them stay the same.
        If Settings.YearKeyField.Trim = "txtAcademicYr" Then
            lModule = "Course Code"
            lTitle = "Course Name"
            lAssmt = "Type"
        End If
        Try
            ' When LVDataTally is on, any non-empty text from DataTally is shown through ShowError
            ' and no report is generated. An empty text lets the report go ahead.
            If Settings.LVDataTally Then
                strDupData = ScanControl.DataTally(pLVW)
            End If

            If strDupData = "" Then
                With ClassInfo
                    If pRptID = 10 Then
                        ' Report 10 adds ClassInfo.Year to the name. For example, SSID 7,
                        ' LevelCode "L1" and Year "Y" give "7-L1-Y-Individual Report" plus the
                        ' helper's extension.
                        strRptFile = Settings.DataFolder & "\" & CStr(.SSID) & "-" & .LevelCode & "-" & .Year.Trim & "-Individual Report" & clsX.FileExtension
                    Else
                        strRptFile = Settings.DataFolder & "\" & CStr(.SSID) & "-" & .LevelCode & "-Individual Report" & clsX.FileExtension
                    End If
                End With

                ' The extra backslash after DataFolder is collapsed, giving one separator whether
                ' or not DataFolder ends with one.
                strRptFile = strRptFile.Replace("\\", "\")
                If FileIO.FileSystem.FileExists(strRptFile) Then
                    FileIO.FileSystem.DeleteFile(strRptFile)
                End If

                ' Excel is started before the selection check. When no row is selected, the
                ' exception below is thrown with ExcelApp set, and the Finally block closes and
                ' releases that instance.
                ExcelApp = CreateObject("Excel.Application")

                fExcel = New StatusForm
                fExcel.Top = pLVW.Top + 45
                fExcel.Left = pLVW.Left + 15

                With fExcel
                    .MessageLabel.Text = "Generating Individual Reports ...... " & ClassInfo.Year
                    .Show()
                End With

                ' iRowCnt is the top row of the current student's block, starting at row 2 for the
                ' first student.
                iRowCnt = 2

                If pRptID = 10 Then
                    ' Only SelectedIndices(0) is printed, so selecting several rows still makes
                    ' one report.
                    If pLVW.SelectedIndices.Count > 0 Then
                        i = pLVW.SelectedIndices(0)
                        j = pLVW.SelectedIndices(0)
                    Else
                        MessageBox.Show("Please select an record to generate report.", "Report Generation", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        LogMessage("Please select an record to generate report.Record not selected to generate report")

                        Throw New Exception("Record not selected to generate report")
                    End If
                ElseIf pRptID = 14 Then
                    i = 0
                    j = pLVW.Items.Count - 1
                End If

                ' Any pRptID other than 10 or 14 leaves i and j at their default 0, so only the
                ' first row is printed.
                clsX.ExcelOpenWorkBook(Settings.ReportTemplatePath & "\IndvRpt.xls")

                For iCnt = i To j
                    fExcel.MessageLabel.Text = "Generating Individual Reports ...... " & pLVW.Items(iCnt).SubItems(2).Text

                    fExcel.MessageLabel.Refresh()
                    strStudName = ScanControl.GetStudentName(pLVW.Items(iCnt).SubItems(2).Text.Trim, ClassInfo.Batch, ClassInfo.SubjectCode & "|" & ClassInfo.ClassType)
                    With clsX
                        ' The header fills rows iRowCnt to iRowCnt+8, leaving iRowCnt+6 empty. The
                        ' question list starts 10 rows below the block's top.
                        .WriteCell("A" & CStr(iRowCnt), lTitle & " : " & ClassInfo.KeyOne)
                        .WriteCell("J" & CStr(iRowCnt), "Date : " & Now.ToString("dd/MM/yyyy"))
                        .WriteCell("J" & CStr(iRowCnt + 1), "Time : " & Now.ToString("hh:mm:ss tt"))
                        .WriteCell("A" & CStr(iRowCnt + 1), lModule & " : " & ClassInfo.LevelCode)
                        .WriteCell("A" & CStr(iRowCnt + 2), "Academic Year : " & ClassInfo.Room)
                        .WriteCell("A" & CStr(iRowCnt + 3), "Semester : " & ClassInfo.StdSuffix)
                        .WriteCell("A" & CStr(iRowCnt + 4), lAssmt & " : " & ClassInfo.KeyTwo)
                        .WriteCell("A" & CStr(iRowCnt + 5), "Year of Study : " & ClassInfo.SubjectCode)
                        .WriteCell("A" & CStr(iRowCnt + 7), "Name : " & strStudName)
                        .WriteCell("A" & CStr(iRowCnt + 8), "Matriculation No. : " & pLVW.Items(iCnt).SubItems(2).Text)
                    End With

                    ' iStud1 keeps the row of question 1 so that each column pair can restart
                    ' there.
                    iRowCnt = iRowCnt + 10
                    iStud1 = iRowCnt
                    jCnt = 0

                    ' Questions go 50 to a column pair: 1–50 in A/B, 51–100 in C/D, 101–150 in
                    ' E/F, 151–200 in G/H and 201–250 in I/J. jCnt returns to iStud1 at the first
                    ' question of each pair, so the pairs sit side by side. For example, question
                    ' 53 lands in C and D on row iStud1+2.
                    For iColCnt = 1 To Questions.Pages

                        If iColCnt <= 50 Then
                            strColIndx = "A"
                            strColData = "B"
                        ElseIf iColCnt >= 51 And iColCnt <= 100 Then
                            strColIndx = "C"
                            strColData = "D"
                        ElseIf iColCnt >= 101 And iColCnt <= 150 Then
                            strColIndx = "E"
                            strColData = "F"
                        ElseIf iColCnt >= 151 And iColCnt <= 200 Then
                            strColIndx = "G"
                            strColData = "H"
                        ElseIf iColCnt >= 201 And iColCnt <= 250 Then
                            strColIndx = "I"
                            strColData = "J"
                        End If

                        If iColCnt = 1 Or iColCnt = 51 Or iColCnt = 101 Or iColCnt = 151 Or iColCnt = 201 Then
                            jCnt = iStud1
                        End If

                        clsX.WriteCell(strColIndx & CStr(jCnt), "Q" & CStr(iColCnt))
                        With pLVW.Items(iCnt)
                            ' A non-blank answer contained in the key is written alone; anything
                            ' else gets the key in brackets and an X. With key "B", answer "B"
                            ' prints "B", answer "D" prints "D (B) X", and a blank prints " (B)
                            ' X".
                            If .SubItems(iColCnt + 5).Text.Trim <> "" And Questions.LabelList(iColCnt).Contains(.SubItems(iColCnt + 5).Text.Trim) Then
                                clsX.WriteCell(strColData & CStr(jCnt), .SubItems(iColCnt + 5).Text)
                            Else
                                clsX.WriteCell(strColData & CStr(jCnt), .SubItems(iColCnt + 5).Text & " (" & Questions.LabelList(iColCnt) & ") X")
                            End If
                        End With
                        jCnt = jCnt + 1
                    Next

                    ' The marks line goes one empty row below the last question row. It is row
                    ' iStud1+51 when there are more than 50 questions, otherwise iStud1 + iColCnt,
                    ' where iColCnt is Pages+1 once the loop has finished. With 20 questions,
                    ' question 20 is on iStud1+19 and the marks are on iStud1+21.
                    If Questions.Pages > 50 Then
                        iRowCnt = iStud1 + 51
                    Else
                        iRowCnt = iStud1 + iColCnt
                    End If
                    clsX.SetCellFont("A" & CStr(iRowCnt), "Arial", 9, True, 0)
                    ' The marks line shows column 4 over Questions.Average, then " X " and
                    ' ClassInfo.PageCount, then column 5 with "%" in brackets.
                    clsX.WriteCell("A" & CStr(iRowCnt), "Marks: " & pLVW.Items(iCnt).SubItems(4).Text & "/" & CStr(Questions.Average) & " X " & CStr(ClassInfo.PageCount) & "      (" & pLVW.Items(iCnt).SubItems(5).Text & "%)")

                    ' For report 14 the next block starts two rows below the marks. Before every
                    ' student except the last, a page break goes there and the header range A2:J10
                    ' is copied to it, so the next pass writes its values into a formatted header.
                    If pRptID = 14 Then
                        iRowCnt = iRowCnt + 2
                        If iCnt < j Then
                            clsX.InsertPageBreak("A" & CStr(iRowCnt))
                            clsX.CopyPasteCell("A2:J10", "A" & CStr(iRowCnt))
                        End If
                    End If
                Next

                clsX.ExcelSaveWorkBook(strRptFile)
                clsX.ExcelCloseWorkBookNoSave(Settings.ReportTemplatePath & "\IndvRpt.xls")

                ExcelApp.Workbooks.Close()
                ExcelApp.Quit()

                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                WriteDebugLog("+ clsReport:PrintIndvReport: bef_GC.Collect")
                GC.Collect()
                WriteDebugLog("+ clsReport:PrintIndvReport: aft_GC.Collect")
                fExcel.Close()
                fExcel = Nothing

                System.Windows.Forms.Cursor.Current = Cursors.Default

                ' Report 10 opens the saved file on the IndvRpt sheet through PreviewReport;
                ' report 14 only confirms with a message.
                If pRptID = 10 Then
                    clsX.PreviewReport(strRptFile, "IndvRpt")
                Else
                    MessageBox.Show("Individual Report Generated.", "Report", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    LogMessage("Individual Report Generated.")
                End If

            Else

                'Show the Data Tally Error Message
                ShowError(strDupData)

            End If
        Catch ex As Exception
            ' The caller gets "Error! " plus the original message; the full exception goes to the
            ' log.
            LogMessage("PrintIndvReport:2:", ex, True)
            Throw New Exception("Error! " & ex.Message)
        Finally
            ' Runs on every exit. An Excel instance still held in ExcelApp has its workbooks
            ' closed and is then quit, released and cleared, and the status form is closed and
            ' disposed.
            If ExcelApp IsNot Nothing Then
                ExcelApp.Workbooks.Close()
                ExcelApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                WriteDebugLog("+ clsReport:PrintClassReport: bef_collect")
                GC.Collect()
                WriteDebugLog("+ clsReport:PrintClassReport: aft_collect")
                ExcelApp = Nothing
            End If
            If clsX IsNot Nothing Then
                ' A fresh helper, as New makes, so the next report of this writer has one.
                clsX = New ExcelHelper()
            End If
            If fExcel IsNot Nothing Then
                fExcel.Close()
                fExcel.Dispose()
            End If

        End Try

    End Sub

    'Class Report
    '
    '************************************************************
    Public Sub PrintClassReport(ByVal pLVW As ListView, ByVal pRptID As Integer, ByVal frmCall As Form)

        ' PrintClassReport lists every student of the session's STUDLIST in SeqNo order on the
        ' ClassRpt template. Scores come from the matching list row, and the score cells stay
        ' empty for students without one. It then writes summary statistics and a ten-band
        ' percentage histogram for the Chart sheet. pRptID 11 asks through ReportSelectionForm
        ' which sheet to preview; any other value only reports success.
        Dim rsSelect As ADODB.Recordset
        Dim strSQL As String
        Dim fExcel As StatusForm = Nothing
        Dim strClsRptFile As String
        ' iMarkFreq has indexes 0 to 10. The ten percentage bands use 1 to 10, and the chart loop
        ' writes exactly those, so index 0 is never counted.
        Dim iMarkFreq(10) As Integer
        Dim iCnt As Integer
        Dim iReportControlCount As Integer = 0
        Dim iRowCnt As Integer
        Dim sngScore As Single
        Dim sngPctScore As Single
        Dim sngMax As Single
        Dim sngMin As Single
        Dim sngPctMax As Single
        Dim sngPctMin As Single
        Dim sngTotal As Single
        Dim sngPctTotal As Single
        Dim strDupData As String = ""
        Dim iIndxNo As String
        Dim iListIndx As Integer
        Dim iSeqNo As Integer
        Dim bFlgInd As Boolean
        Dim lModule As String = "Module Code"
        Dim lTitle As String = "Module Title"
        Dim lAssmt As String = "Assessment Name"

        If Settings.YearKeyField.Trim = "txtAcademicYr" Then
            lModule = "Course Code"
            lTitle = "Course Name"
            lAssmt = "Type"
        End If

        Try
            If Settings.LVDataTally Then
                strDupData = ScanControl.DataTally(pLVW)
            End If

            If strDupData = "" Then
                rsSelect = New ADODB.Recordset

                'List sorted by SeqNo
                strSQL = "SELECT StudIndexNo,SeqNo FROM STUDLIST WHERE SSID = " & CStr(ClassInfo.SSID) & _
                            " AND ClassType = '" & Replace(ClassInfo.ClassType, "'", "''") & "' ORDER BY SeqNo "
                ' The student list is read with a keyset cursor on MainDb, in SeqNo order. An
                ' empty result skips the whole report with a warning.
                rsSelect.Open(strSQL, MainDb, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rsSelect.EOF Then
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    fExcel = New StatusForm
                    fExcel.Top = pLVW.Top + 45
                    fExcel.Left = pLVW.Left + 15
                    With fExcel
                        .MessageLabel.Text = "Generating Class Report ...... "
                        .Show()
                    End With

                    'Delete Report File If Exists
                    Dim strNRICIDStr As String
                    With ClassInfo
                        strClsRptFile = Settings.DataFolder & "\" & CStr(.SSID) & "-" & .LevelCode & _
                                         "-Class Report" & clsX.FileExtension
                    End With
                    ' As in PrintIndvReport, the doubled backslash is collapsed to one.
                    strClsRptFile = strClsRptFile.Replace("\\", "\")
                    If FileIO.FileSystem.FileExists(strClsRptFile) = True Then
                        FileIO.FileSystem.DeleteFile(strClsRptFile)
                    End If

                    ExcelApp = CreateObject("Excel.Application")

                    With clsX
                        .ExcelOpenWorkBook(Settings.ReportTemplatePath & "\ClassRpt.xls")
                        ExcelApp.Sheets("Report").Select()
                        .WriteCell("A2", lTitle & " : " & ClassInfo.KeyOne)
                        .WriteCell("D2", "Date : " & Now.ToString("dd/MM/yyyy"))
                        .WriteCell("D3", "Time : " & Now.ToString("hh:mm:ss tt"))
                        .WriteCell("A3", lModule & " : " & ClassInfo.LevelCode)
                        .WriteCell("A4", "Academic Year : " & ClassInfo.Room)
                        .WriteCell("A5", "Semester : " & ClassInfo.StdSuffix)
                        .WriteCell("A6", lAssmt & " : " & ClassInfo.KeyTwo)
                        .WriteCell("A7", "Year of Study : " & ClassInfo.SubjectCode)
                        ' The E column header shows ClassInfo.PageCount, the factor each
                        ' percentage in column E is scaled by.
                        .WriteCell("E9", "PCT (" & CStr(ClassInfo.PageCount) & "%)")
                    End With

                    For iCnt = 1 To 10
                        iMarkFreq(iCnt - 1) = 0
                    Next
                    ' Student rows start at row 10; iReportControlCount counts rows on the current
                    ' printed page.
                    iRowCnt = 10
                    bFlgInd = False
                    strNRICIDStr = ""
                    Do While Not rsSelect.EOF 'Loop for all record in result
                        iIndxNo = CStr(rsSelect.Fields("StudIndexNo").Value)
                        iSeqNo = CInt(rsSelect.Fields("SeqNo").Value)
                        ' GetLVItemIndex returns -1 when no list row has this StudIndexNo. Such
                        ' students get only sequence number, id and name, and add nothing to the
                        ' statistics.
                        iListIndx = CInt(GetLVItemIndex(pLVW, iIndxNo))
                        fExcel.MessageLabel.Text = "Generating Class Report .... " & iIndxNo
                        fExcel.Refresh()
                        strNRICIDStr = ScanControl.GetStudentName(iIndxNo, ClassInfo.Batch, ClassInfo.SubjectCode & "|" & ClassInfo.ClassType)

                        If iListIndx = -1 Then 'not found
                            clsX.WriteCell("A" & CStr(iRowCnt), iSeqNo)
                            clsX.WriteCell("B" & CStr(iRowCnt), iIndxNo)
                            clsX.WriteCell("C" & CStr(iRowCnt), strNRICIDStr)
                        Else
                            With pLVW.Items
                                ' Highest and lowest raw scores are seeded from the first matched
                                ' student, so they always come from real scores. sngPctMax is
                                ' seeded from column 5. sngPctMin starts at ClassInfo.PageCount,
                                ' the value the percent formula gives for a score equal to
                                ' Questions.Average.
                                If bFlgInd = False Then
                                    sngMax = Val(.Item(iListIndx).SubItems(4).Text)
                                    sngMin = Val(.Item(iListIndx).SubItems(4).Text)
                                    sngPctMax = Val(.Item(iListIndx).SubItems(5).Text)
                                    sngPctMin = ClassInfo.PageCount
                                    bFlgInd = True
                                End If
                                With .Item(iListIndx)
                                    sngScore = Val(.SubItems(4).Text)
                                    sngPctScore = Val(.SubItems(5).Text)
                                    ' Bands come from column 5's percentage. Each band is ten
                                    ' units wide and closed at the lower end, with 100 in the top
                                    ' band: 59.9 counts in iMarkFreq(6) and 60 in iMarkFreq(7).
                                    ' Values below 0 or above 100 fall in no band.
                                    If sngPctScore >= 0 And sngPctScore < 10 Then
                                        iMarkFreq(1) = iMarkFreq(1) + 1
                                    ElseIf sngPctScore >= 10 And sngPctScore < 20 Then
                                        iMarkFreq(2) = iMarkFreq(2) + 1
                                    ElseIf sngPctScore >= 20 And sngPctScore < 30 Then
                                        iMarkFreq(3) = iMarkFreq(3) + 1
                                    ElseIf sngPctScore >= 30 And sngPctScore < 40 Then
                                        iMarkFreq(4) = iMarkFreq(4) + 1
                                    ElseIf sngPctScore >= 40 And sngPctScore < 50 Then
                                        iMarkFreq(5) = iMarkFreq(5) + 1
                                    ElseIf sngPctScore >= 50 And sngPctScore < 60 Then
                                        iMarkFreq(6) = iMarkFreq(6) + 1
                                    ElseIf sngPctScore >= 60 And sngPctScore < 70 Then
                                        iMarkFreq(7) = iMarkFreq(7) + 1
                                    ElseIf sngPctScore >= 70 And sngPctScore < 80 Then
                                        iMarkFreq(8) = iMarkFreq(8) + 1
                                    ElseIf sngPctScore >= 80 And sngPctScore < 90 Then
                                        iMarkFreq(9) = iMarkFreq(9) + 1
                                    ElseIf sngPctScore >= 90 And sngPctScore <= 100 Then
                                        iMarkFreq(10) = iMarkFreq(10) + 1
                                    End If
                                    If sngScore > sngMax Then sngMax = sngScore
                                    If sngScore < sngMin Then sngMin = sngScore
                                    sngTotal = sngTotal + sngScore
                                    ' Percent statistics are recomputed from the raw score as
                                    ' score / Questions.Average * PageCount instead of using
                                    ' column 5. For example, a score of 30 with Average 40 and
                                    ' PageCount 100 gives 75.
                                    If sngScore / Questions.Average * ClassInfo.PageCount > sngPctMax Then sngPctMax = sngScore / Questions.Average * ClassInfo.PageCount
                                    If sngScore / Questions.Average * ClassInfo.PageCount < sngPctMin Then sngPctMin = sngScore / Questions.Average * ClassInfo.PageCount
                                    sngPctTotal = sngPctTotal + sngScore / Questions.Average * ClassInfo.PageCount
                                    ' Row layout: A the STUDLIST sequence number, B the list's id,
                                    ' C the looked-up name, D score over Questions.Average, and E
                                    ' the percent to two decimals.
                                    clsX.WriteCell("A" & CStr(iRowCnt), iSeqNo)
                                    clsX.WriteCell("B" & CStr(iRowCnt), .SubItems(2).Text)
                                    clsX.WriteCell("C" & CStr(iRowCnt), strNRICIDStr)
                                    clsX.WriteCell("D" & CStr(iRowCnt), CStr(sngScore) & "/" & CStr(Questions.Average))
                                    clsX.WriteCell("E" & CStr(iRowCnt), Format(sngScore / Questions.Average * ClassInfo.PageCount, "0.00"))
                                End With
                            End With
                        End If
                        iRowCnt = iRowCnt + 1
                        iReportControlCount = iReportControlCount + 1
                        ' After 44 rows on a page, a page break is inserted at the next row and
                        ' the header block A1:J9 is copied there, so each printed page repeats the
                        ' header. Rows then continue 9 rows lower, and the page count restarts.
                        If iReportControlCount > 43 Then
                            clsX.InsertPageBreak("A" & CStr(iRowCnt))
                            clsX.CopyPasteCell("A1:J9", "A" & CStr(iRowCnt))
                            iRowCnt = iRowCnt + 9
                            iReportControlCount = 0
                        End If
                        rsSelect.MoveNext()
                    Loop

                    ' The 11 rows of statistics start one row below the last student row and are
                    ' aligned left before writing.
                    ExcelApp.Range("A" & CStr(iRowCnt + 1) & ":A" & CStr(iRowCnt + 11)).Select()
                    ExcelApp.Selection.HorizontalAlignment = -4131 'xlLeft
                    With clsX
                        .SetCellFont("A" & CStr(iRowCnt + 1), "Arial", 10, True, 0)
                        .WriteCell("A" & CStr(iRowCnt + 1), "Raw Score")
                        ' The standard deviation and both means use pLVW.Items.Count as the number
                        ' of students, while the totals sum only rows matched to a STUDLIST entry.
                        .WriteCell("A" & CStr(iRowCnt + 2), "Standard Deviation : " & Format(CalcStandardDeviation(pLVW, sngTotal), "##0.00"))
                        .WriteCell("A" & CStr(iRowCnt + 3), "Mean               : " & Format(sngTotal / pLVW.Items.Count, "##0.00"))
                        ' Highest and lowest use "###", which rounds to a whole number and prints
                        ' nothing for a score of 0.
                        .WriteCell("A" & CStr(iRowCnt + 4), "Highest Score      : " & Format(sngMax, "###"))
                        .WriteCell("A" & CStr(iRowCnt + 5), "Lowest Score       : " & Format(sngMin, "###"))
                        .SetCellFont("A" & CStr(iRowCnt + 7), "Arial", 10, True, 0)
                        .WriteCell("A" & CStr(iRowCnt + 7), "Percent Score")
                        .WriteCell("A" & CStr(iRowCnt + 8), "Highest Score      : " & Format(sngPctMax, "##0.00"))
                        .WriteCell("A" & CStr(iRowCnt + 9), "Mean               : " & Format(sngPctTotal / pLVW.Items.Count, "##0.00"))
                        ' CalculateMedian with 1 takes the median of the list's percentage column.
                        .WriteCell("A" & CStr(iRowCnt + 10), "Median Score       : " & Format(CalculateMedian(pLVW, 1), "##0.00"))
                        .WriteCell("A" & CStr(iRowCnt + 11), "Lowest Score       : " & Format(sngPctMin, "##0.00"))
                    End With
                    ExcelApp.Sheets("Chart").Select()
                    ' Room and LevelCode are padded with spaces to 15 and 10 characters so the
                    ' labels after them line up. Math.Max keeps the pad count at zero or more,
                    ' since New String cannot take a negative count. KeyOne is cut to 40
                    ' characters.
                    clsX.AddChartTitle("Chart 1", "Academic Year: " & ClassInfo.Room & New String(" "c, Math.Max(0, 15 - ClassInfo.Room.Length)) & Space(15) & "Module Code: " & ClassInfo.LevelCode & New String(" "c, Math.Max(0, 10 - ClassInfo.LevelCode.Length)) & vbLf & "Module Title: " & Left(ClassInfo.KeyOne.Trim, 40) & vbLf & "Assessment Name: " & ClassInfo.KeyTwo & vbLf & "Semester: " & ClassInfo.StdSuffix & vbLf & "Year of Study: " & ClassInfo.SubjectCode)

                    For iCnt = 1 To 10
                        ' Chr(64 + n) turns band n into a column letter, so bands 1 to 10 go to A2
                        ' through J2 on the Chart sheet; band 6 goes to F2.
                        clsX.WriteCell(Chr(64 + iCnt) & "2", iMarkFreq(iCnt))
                    Next

                    ExcelApp.Sheets("Report").Select()
                    ExcelApp.Range("A1").Select()

                    clsX.ExcelSaveWorkBook(strClsRptFile)
                    clsX.ExcelCloseWorkBook(Settings.ReportTemplatePath & "\ClassRpt.xls")

                    ExcelApp.Workbooks.Close()
                    ExcelApp.Quit()

                    System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                    WriteDebugLog("+ clsReport:PrintClassReport: bef_collect")
                    GC.Collect()
                    WriteDebugLog("+ clsReport:PrintClassReport: aft_collect")

                    fExcel.Close()
                    fExcel = Nothing

                    System.Windows.Forms.Cursor.Current = Cursors.Default

                    ' Report 11 asks through ReportSelectionForm which sheet to preview: option 0
                    ' opens Report, and any other option opens Chart.
                    If pRptID = 11 Then
                        Dim mfrm As New ReportSelectionForm
                        mfrm.ShowDialog(frmCall)
                        If mfrm.SelectedOption = 0 Then
                            clsX.PreviewReport(strClsRptFile, "Report")
                        Else
                            clsX.PreviewReport(strClsRptFile, "Chart")
                        End If
                        mfrm.Close()
                    Else
                        MessageBox.Show("Class Report Generated.", "Report Generation", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        LogMessage("MB:-Class Report Generated.")
                    End If
                Else
                    ' When the session and class type have no STUDLIST rows, nothing is written
                    ' and no Excel instance is started.
                    MessageBox.Show("Student List For Session (" & CStr(ClassInfo.SSID) & ") Not Found !!!" & vbCrLf & vbCrLf & "Class Report Cannot Be Generated.", "Report Generation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    LogMessage("MB:-Student List For Session (" & CStr(ClassInfo.SSID) & ") Not Found !!! Class Report Cannot Be Generated.")
                End If
                ' rsSelect is closed on both branches once the data tally has passed.
                rsSelect.Close()
                rsSelect = Nothing

            Else
                'Show the Data Tally Error Message
                ShowError(strDupData)
            End If
        Catch ex As Exception
            LogMessage("PrintClassReport:3:", ex, True)
            Throw New Exception("Error! " & ex.Message)
        Finally
            If ExcelApp IsNot Nothing Then
                ExcelApp.Workbooks.Close()
                ExcelApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                GC.Collect()
                ExcelApp = Nothing
            End If
            If clsX IsNot Nothing Then
                ' A fresh helper, as New makes, so the next report of this writer has one.
                clsX = New ExcelHelper()
            End If
            If fExcel IsNot Nothing Then
                fExcel.Close()
                fExcel.Dispose()
            End If
        End Try
    End Sub

    'Item Analysis Report
    '
    '************************************************************
    Public Sub PrintIAReport(ByVal lvw As ListView, ByVal pRptID As Integer)

        ' PrintIAReport writes one row per question on the IARpt template. Each row holds counts
        ' of answers A–E (or 1–5), blanks, "*" answers, the wrong count, the correct count, the
        ' correct share, and a discrimination index from CalcDiscriminationIndex. pRptID 12
        ' previews the file; other values only report success. It uses the clsX field.
        Dim fExcel As StatusForm = Nothing
        Dim sCount As Integer = 0
        Dim lngCorrectCnt As Long = 0
        Dim iCnt As Integer
        Dim intQCnt As Integer
        Dim lngColNo As Integer
        Dim strIASavePath As String
        Dim lngTotalGrp1 As Long
        Dim lngTotalGrp2 As Long
        Dim lngTotalGrp3 As Long
        Dim lngTotalGrp4 As Long
        Dim lngTotalGrp5 As Long
        Dim lngTotalGrp1opt As Long
        Dim lngTotalnoresp As Long
        Dim itotalstuddistrb As Long
        Dim lngTotalOptional As Long
        Dim strRptDetl As String
        Dim iStud As Integer
        Dim iRowCnt As Integer
        Dim sTotalcorrectopt As Single
        Dim strDupData As String = ""
        Dim iStartRow As Integer = 10
        Dim lModule As String = "Module Code"
        Dim lTitle As String = "Module Title"
        Dim lAssmt As String = "Assessment Name"

        LogMessage("+ clsReport: PrintIAReport: ~")

        If Settings.YearKeyField.Trim = "txtAcademicYr" Then
            lModule = "Course Code"
            lTitle = "Course Name"
            lAssmt = "Type"
        End If
        WriteDebugLog("+ clsReport: PrintIAReport: 1 ")
        Try

            If Settings.LVDataTally Then
                strDupData = ScanControl.DataTally(lvw)
            End If

            If strDupData = "" Then
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                strIASavePath = Settings.DataFolder & "\" & CStr(ClassInfo.SSID) & "-" & _
                                ClassInfo.LevelCode & "-Analysis Report" & clsX.FileExtension
                strIASavePath = strIASavePath.Replace("\\", "\")
                If FileIO.FileSystem.FileExists(strIASavePath) Then
                    FileIO.FileSystem.DeleteFile(strIASavePath)
                End If
                WriteDebugLog("+ clsReport: PrintIAReport:2 ")
                ExcelApp = CreateObject("Excel.Application")

                fExcel = New StatusForm
                fExcel.Top = lvw.Top + 45
                fExcel.Left = lvw.Left + 15
                With fExcel
                    .MessageLabel.Text = "Generating Item Analysis Report ......"
                    .Show()
                End With
                WriteDebugLog("+ clsReport: PrintIAReport:3 ")
                Dim strTemp As String
                With clsX
                    .ExcelOpenWorkBook(Settings.ReportTemplatePath & "\IARpt.xls")
                    .WriteCell("A2", lTitle & " : " & ClassInfo.KeyOne)
                    .WriteCell("K2", "Date : " & Now.ToString("dd/MM/yyyy"))
                    .WriteCell("K3", "Time : " & Now.ToString("hh:mm:ss tt"))
                    .WriteCell("A3", lModule & " : " & ClassInfo.LevelCode)
                    .WriteCell("A4", "Academic Year : " & ClassInfo.Room)
                    .WriteCell("A5", "Semester : " & ClassInfo.StdSuffix)
                    .WriteCell("A6", lAssmt & " : " & ClassInfo.KeyTwo)
                    .WriteCell("A7", "Year of Study : " & ClassInfo.SubjectCode)
                    ' C10 shows the list count, which is also the divisor of each correct share
                    ' below.
                    .WriteCell("C10", "Total Student(s) : " & lvw.Items.Count.ToString)
                End With

                iStud = lvw.Items.Count
                ' Question rows start at row 11, one below the header block that ends at
                ' iStartRow.
                iRowCnt = iStartRow + 1
                strTemp = "DELETE * FROM DITEMP"
                ' DITEMP is emptied once at the start. CalcDiscriminationIndex then adds each
                ' question's rows tagged with QNo, so questions do not mix while this report runs.
                MainDb.Execute(strTemp)

                WriteDebugLog("+ clsReport: PrintIAReport: 4")
                For intQCnt = 1 To Questions.Pages
                    fExcel.MessageLabel.Text = "Generating Item Analysis Report ...... Q" & CStr(intQCnt)
                    fExcel.Refresh()
                    WriteDebugLog("+ clsReport: PrintIAReport: 5")
                    ' Question 1's answer is in column 6 of a "Session" list, as in CalcDiscriminationIndex.
                    lngColNo = intQCnt + IIf(Settings.ModuleType.Trim = "Session", 5, 6)
                    lngTotalGrp1 = 0
                    lngTotalGrp2 = 0
                    lngTotalGrp3 = 0
                    lngTotalGrp4 = 0
                    lngTotalGrp5 = 0
                    lngTotalGrp1opt = 0
                    lngTotalnoresp = 0
                    itotalstuddistrb = 0
                    lngTotalOptional = 0

                    ' Answers are matched exactly: "A" or "1" counts as option 1, and so on
                    ' through "E" or "5" as option 5. "*" and blank are counted separately. Any
                    ' other text, such as a multi-letter answer, counts in none of the seven
                    ' totals.
                    For iCnt = 0 To iStud - 1
                        With lvw.Items(iCnt)

                            'Grouping -> Counting -> Adding
                            If (.SubItems(lngColNo).Text = "A" Or .SubItems(lngColNo).Text = "1") Then
                                lngTotalGrp1 = lngTotalGrp1 + 1
                            ElseIf (.SubItems(lngColNo).Text = "B" Or .SubItems(lngColNo).Text = "2") Then
                                lngTotalGrp2 = lngTotalGrp2 + 1
                            ElseIf (.SubItems(lngColNo).Text = "C" Or .SubItems(lngColNo).Text = "3") Then
                                lngTotalGrp3 = lngTotalGrp3 + 1
                            ElseIf (.SubItems(lngColNo).Text = "D" Or .SubItems(lngColNo).Text = "4") Then
                                lngTotalGrp4 = lngTotalGrp4 + 1
                            ElseIf (.SubItems(lngColNo).Text = "E" Or .SubItems(lngColNo).Text = "5") Then
                                lngTotalGrp5 = lngTotalGrp5 + 1
                            ElseIf (.SubItems(lngColNo).Text = "*") Then
                                lngTotalGrp1opt = lngTotalGrp1opt + 1
                            ElseIf (.SubItems(lngColNo).Text.Trim = "") Then
                                lngTotalnoresp = lngTotalnoresp + 1
                            End If

                        End With

                    Next

                    WriteDebugLog("+ clsReport: PrintIAReport: 6")
                    With Questions
                        ' A key longer than one character treats every option it contains as
                        ' correct, and everyone else in the list, blanks and "*" included, as
                        ' wrong. For example, key "AC" with 10 A, 5 C, 3 B and 2 blank out of 20
                        ' rows gives 15 correct and 5 wrong.
                        If .LabelList(intQCnt).Trim.Length > 1 Then
                            Dim iTotalCnt As Integer = lvw.Items.Count
                            If .LabelList(intQCnt).Contains("A") Or .LabelList(intQCnt).Contains("1") Then
                                itotalstuddistrb = itotalstuddistrb + lngTotalGrp1
                            End If
                            If .LabelList(intQCnt).Contains("B") Or .LabelList(intQCnt).Contains("2") Then
                                itotalstuddistrb = itotalstuddistrb + lngTotalGrp2
                            End If
                            If .LabelList(intQCnt).Contains("C") Or .LabelList(intQCnt).Contains("3") Then
                                itotalstuddistrb = itotalstuddistrb + lngTotalGrp3
                            End If
                            If .LabelList(intQCnt).Contains("D") Or .LabelList(intQCnt).Contains("4") Then
                                itotalstuddistrb = itotalstuddistrb + lngTotalGrp4
                            End If
                            If .LabelList(intQCnt).Contains("E") Or .LabelList(intQCnt).Contains("5") Then
                                itotalstuddistrb = itotalstuddistrb + lngTotalGrp5
                            End If
                            lngTotalOptional = iTotalCnt - itotalstuddistrb
                        ' A single-option key takes its own option as correct, and the other four
                        ' options, blanks and "*" together as wrong. A key that fits no branch,
                        ' such as a blank one, leaves both counts at 0.
                        ElseIf .LabelList(intQCnt) = "A" Or .LabelList(intQCnt) = "1" Then
                            itotalstuddistrb = lngTotalGrp1
                            lngTotalOptional = lngTotalGrp2 + lngTotalGrp3 + _
                                               lngTotalGrp4 + lngTotalGrp5 + _
                                               lngTotalGrp1opt + lngTotalnoresp
                        ElseIf .LabelList(intQCnt) = "B" Or .LabelList(intQCnt) = "2" Then
                            itotalstuddistrb = lngTotalGrp2
                            lngTotalOptional = lngTotalGrp1 + lngTotalGrp3 + _
                                               lngTotalGrp4 + lngTotalGrp5 + _
                                               lngTotalGrp1opt + lngTotalnoresp
                        ElseIf .LabelList(intQCnt) = "C" Or .LabelList(intQCnt) = "3" Then
                            itotalstuddistrb = lngTotalGrp3
                            lngTotalOptional = lngTotalGrp1 + lngTotalGrp2 + _
                                               lngTotalGrp4 + lngTotalGrp5 + _
                                               lngTotalGrp1opt + lngTotalnoresp
                        ElseIf .LabelList(intQCnt) = "D" Or .LabelList(intQCnt) = "4" Then
                            itotalstuddistrb = lngTotalGrp4
                            lngTotalOptional = lngTotalGrp1 + lngTotalGrp2 + _
                                               lngTotalGrp3 + lngTotalGrp5 + _
                                               lngTotalGrp1opt + lngTotalnoresp
                        ElseIf .LabelList(intQCnt) = "E" Or .LabelList(intQCnt) = "5" Then
                            itotalstuddistrb = lngTotalGrp5
                            lngTotalOptional = lngTotalGrp1 + lngTotalGrp2 + _
                                               lngTotalGrp3 + lngTotalGrp4 + _
                                               lngTotalGrp1opt + lngTotalnoresp
                        End If

                        strRptDetl = ""
                        ' The row holds the question number and the five option counts, with keyed
                        ' non-zero counts in brackets. Blanks, "*" answers, wrong and correct
                        ' counts follow. For example, key "B" with 10 B answers shows "(10)" in
                        ' the B column.
                        strRptDetl = CStr(intQCnt) & vbTab & IIf((.LabelList(intQCnt).Contains("A") Or .LabelList(intQCnt).Contains("1")) And lngTotalGrp1 > 0, "(" & CStr(lngTotalGrp1) & ")", lngTotalGrp1) & vbTab & _
                                        IIf((.LabelList(intQCnt).Contains("B") Or .LabelList(intQCnt).Contains("2")) And lngTotalGrp2 > 0, "(" & CStr(lngTotalGrp2) & ")", lngTotalGrp2) & vbTab & _
                                        IIf((.LabelList(intQCnt).Contains("C") Or .LabelList(intQCnt).Contains("3")) And lngTotalGrp3 > 0, "(" & CStr(lngTotalGrp3) & ")", lngTotalGrp3) & vbTab & _
                                        IIf((.LabelList(intQCnt).Contains("D") Or .LabelList(intQCnt).Contains("4")) And lngTotalGrp4 > 0, "(" & CStr(lngTotalGrp4) & ")", lngTotalGrp4) & vbTab & _
                                        IIf((.LabelList(intQCnt).Contains("E") Or .LabelList(intQCnt).Contains("5")) And lngTotalGrp5 > 0, "(" & CStr(lngTotalGrp5) & ")", lngTotalGrp5) & vbTab & _
                                        lngTotalnoresp & vbTab & lngTotalGrp1opt & vbTab & lngTotalOptional & vbTab & itotalstuddistrb & vbTab
                    End With

                    ' The correct count is itotalstuddistrb above: every keyed option, none for a blank key.
                    lngCorrectCnt = itotalstuddistrb
                    ' The correct share divides by the full list count, so 15 correct out of 20
                    ' prints "0.75".
                    strRptDetl = strRptDetl & Format(lngCorrectCnt / iStud, "0.00") & vbTab
                    ' The discrimination index is rounded to two places through Format and
                    ' converted back to Single before it ends the row.
                    sTotalcorrectopt = CSng(Format(CalcDiscriminationIndex(lvw, intQCnt), "0.00"))
                    strRptDetl = strRptDetl & CStr(sTotalcorrectopt)
                    clsX.PasteCell("A" & iRowCnt.ToString.Trim, strRptDetl)
                    sCount = sCount + 1
                    iRowCnt = iRowCnt + 1
                    ' After 26 question rows (36 minus iStartRow), a page break is inserted and
                    ' the header block A1:M10 is copied below it. Question rows continue after
                    ' those 10 rows, and the count restarts.
                    If sCount >= (36 - iStartRow) Then
                        clsX.InsertPageBreak("A" & CStr(iRowCnt))
                        clsX.CopyPasteCellRange("A1:M" & iStartRow.ToString, _
                        "A" & iRowCnt.ToString & ":M" & (iRowCnt + iStartRow).ToString)
                        iRowCnt = iRowCnt + iStartRow
                        sCount = 0
                    End If
                Next

                ' The participant count goes two rows under the last question row, aligned left.
                ExcelApp.Range("A" & CStr(iRowCnt + 2)).Select()
                ExcelApp.Selection.HorizontalAlignment = -4131 'xlLeft
                clsX.SetCellFont("A" & CStr(iRowCnt + 2), "Arial", 9, True, 0)
                clsX.WriteCell("A" & CStr(iRowCnt + 2), "No. of participant(s) : " & _
                               CStr(lvw.Items.Count))

                ExcelApp.Range("A1").Select()
                clsX.ExcelSaveWorkBook(strIASavePath)
                clsX.ExcelCloseWorkBook(Settings.ReportTemplatePath & "\IARpt.xls")

                ExcelApp.Workbooks.Close()
                ExcelApp.Quit()

                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                GC.Collect()
                ExcelApp = Nothing

                fExcel.Close()
                fExcel = Nothing
                System.Windows.Forms.Cursor.Current = Cursors.Default
                ' Report 12 previews the Report sheet. If that call throws, the error is logged
                ' and the preview is tried on the Analysis sheet.
                If pRptID = 12 Then
                    Try
                        clsX.PreviewReport(strIASavePath, "Report")
                    Catch ex As Exception
                        LogMessage("PrintIAReport: if(pRptID", ex, True)
                        clsX.PreviewReport(strIASavePath, "Analysis")
                    End Try

                Else
                    MessageBox.Show("Analysis Report Generated.", "Report Generation", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    LogMessage("MB:-Analysis Report Generated.")
                End If
            Else
                ShowError(strDupData)
            End If

        Catch ex As Exception
            LogMessage("PrintIAReport", ex, True)
            Throw New Exception("Error! " & ex.Message)
        Finally
            ' Runs on every exit. An Excel instance still held in ExcelApp has its workbooks
            ' closed and is then quit, released and cleared, and the status form is closed and
            ' disposed.
            If ExcelApp IsNot Nothing Then
                ExcelApp.Workbooks.Close()
                ExcelApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                GC.Collect()
                ExcelApp = Nothing
            End If
            If clsX IsNot Nothing Then
                ' A fresh helper, as New makes, so the next report of this writer has one.
                clsX = New ExcelHelper()
            End If
            If fExcel IsNot Nothing Then
                fExcel.Close()
                fExcel.Dispose()
            End If
        End Try
        ' Reached only when no exception leaves the method.
        LogMessage("+ clsReport: PrintIAReport: X")
    End Sub

    'Item Analysis Report -Student Group
    '
    '************************************************************
    Public Sub PrintIAStudGrpReport(ByVal pLVW As ListView, ByVal pPreview As Boolean, _
                                    ByVal incAbsentee As Boolean)
        'Prints Item Analysis Report For All Students
        '
        '************************************************************
        Dim fExcel As StatusForm = Nothing
        ' PrintIAStudGrpReport builds an Analysis.xls workbook with one sheet for all students and
        ' one copy per GroupNo, as printSummStudGrpRpt does. It writes one row per question from
        ' row 11 with option counts, blanks, "*" answers, wrong and correct counts, and the
        ' correct percentage. It reads pLVW without changing it: each sheet pass refills lvwTemp
        ' with clones of its rows and, when absentees are included, appends blank-answer "ABS"
        ' rows there. It shows no sort dialog and uses incAbsentee as given.
        Dim strRptFile As String = Nothing
        Dim clsX As New ExcelHelper
        Dim strRptTemplate As String = Settings.ReportTemplatePath & "\Analysis.xls"
        Dim strData As String = ""
        Dim sFmtTmp As String = ""
        Dim lngTotalNoResp As Long
        Dim lngTotalGrp1opt As Long
        Dim lngTotalStudDistrb As Long
        Dim lngTotalOptional As Long
        Dim strKey As String
        Dim iTotalStud(7) As Integer
        Dim lngTotalStud As Long
        Dim lstSheet As New List(Of String)
        Dim clsDB As New ExamDatabase4
        Dim percentage As Double
        Dim lvwTemp As New ListView
        Dim strGrpNo As String = ""
        Dim lALLCnt As Long = 0
        Dim strModCode As String = ""
        ' blnAbsentee is the only absentee flag used below.
        Dim blnAbsentee As Boolean = incAbsentee

        Try
            If Left(ClassInfo.ClassSuffix, 3) <> Format(Val(ClassInfo.SSID), "000") Then
                strModCode = Format(Val(ClassInfo.SSID), "000") & "-" & ClassInfo.ClassSuffix
            Else
                strModCode = ClassInfo.ClassSuffix
            End If

            Dim objWorkBook As Excel.Workbook
            Dim objWorkSheet As Excel.Worksheet
            Dim rst As ADODB.Recordset
            Dim iSheetNo As Short
            Dim strNextSheet As String

            Try
                If Trim(Settings.AccessType) <> "" Then
                    strRptFile = Settings.DataFolder & ClassInfo.SubjectCode & "-" & _
                    strModCode & "-" & ClassInfo.Invigilator & "-Analysis" & clsX.FileExtension
                Else
                    strRptFile = Settings.DataFolder & ClassInfo.SubjectCode & "-" & _
                    strModCode & "-Analysis" & clsX.FileExtension
                End If

                If File.Exists(strRptFile) Then
                    File.Delete(strRptFile)
                End If

                If Not File.Exists(strRptTemplate) Then
                    MessageBox.Show("Some Template File missing, Ensure all template files installation are complete and try again.", "Error Item Analysis Report", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    LogMessage("Some Template File missing, Ensure all template files installation are complete and try again.")
                    Exit Sub
                End If
            Catch f As Exception
                LogMessage("Excel File opened, Close all Excel files and try again.")
                LogMessage(" PrintIAStudGrpReport:", f, True)
                MessageBox.Show("Excel File opened, Close all Excel files and try again.", "Error Item Analysis Report", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Exit Sub
            End Try

            fExcel = New StatusForm
            With fExcel
                .MessageLabel.Text = "Generating Item Analysis Report, Please Wait.... "
                .Show()
                .Refresh()
            End With
            ExcelApp = CreateObject("Excel.Application")
            clsX.ExcelOpenWorkBook(strRptTemplate)

            ArchiveRoot = "Analysis"

            ExcelApp.Sheets(ArchiveRoot).Select()
            lstSheet.Add(ArchiveRoot)

            rst = New ADODB.Recordset
            ' Group sheets are made as in printSummStudGrpRpt: one copy of the Analysis sheet per
            ' distinct scanned GroupNo, named "Group-" plus the trimmed value, taken before any
            ' data is written.
            If RunQuery(rst, "SELECT GroupNo FROM SCANFORM" & _
                " WHERE SSID = " & Val(ClassInfo.SSID) & " GROUP BY GroupNo ") Then
                objWorkBook = CType(clsX.ExcelGetWorkBook(), Excel.Workbook)
                objWorkSheet = CType(ExcelApp.Sheets(ArchiveRoot), Excel.Worksheet)
                Do While Not rst.EOF
                    fExcel.MessageLabel.Text = "Generating Item Analysis Report, Please Wait.... "
                    fExcel.MessageLabel.Refresh()

                    objWorkBook.Sheets(ArchiveRoot).Copy(After:=objWorkSheet)
                    objWorkSheet = CType(objWorkBook.Worksheets(objWorkBook.Worksheets.Count), Excel.Worksheet)
                    If IsDBNull(rst.Fields("GroupNo").Value) Then
                        objWorkSheet.Name = "Group-"
                    Else
                        objWorkSheet.Name = "Group-" & rst.Fields("GroupNo").Value.ToString.Trim
                    End If
                    lstSheet.Add(objWorkSheet.Name)
                    rst.MoveNext()
                Loop
            End If

            rst.Close()
            rst = Nothing
            ' iSheetNo becomes 1 on the first pass, so the advance loop at the end continues with
            ' lstSheet index 1.
            iSheetNo = 0
            ExcelApp.Sheets(ArchiveRoot).Select()
            'Loop through each WorkSheet 
NextSheet:
            iSheetNo = iSheetNo + 1S

            ' lvwTemp is cleared and refilled with clones of pLVW's rows on every pass, so
            ' absentee rows added for one sheet never reach the next.
            lvwTemp.Clear()

            For Each itmAction As ListViewItem In pLVW.Items
                fExcel.MessageLabel.Text = "Generating Item Analysis Report, Please Wait.... "
                fExcel.MessageLabel.Refresh()

                lvwTemp.Items.Add(itmAction.Clone())
            Next

            If Trim(Settings.AccessType) <> "" Then
                If blnAbsentee = True Then
                    clsX.WriteCell("A1", ClassInfo.SubjectCode & "-" & strModCode & "-" & _
                                   ClassInfo.Invigilator & "-Analysis (Include Absentee)")
                Else
                    clsX.WriteCell("A1", ClassInfo.SubjectCode & "-" & strModCode & "-" & _
                                   ClassInfo.Invigilator & "-Analysis")
                End If
            Else
                If blnAbsentee = True Then
                    clsX.WriteCell("A1", ClassInfo.SubjectCode & "-" & strModCode & _
                                   "-Analysis (Include Absentee)")
                Else
                    clsX.WriteCell("A1", ClassInfo.SubjectCode & "-" & strModCode & "-Analysis")
                End If
            End If
            clsX.WriteCell("A2", ClassInfo.SubjectCode & "-" & CStr(ClassInfo.SSID) & " (" & _
                           ClassInfo.StdSuffix & ")")
            clsX.WriteCell("A3", "Subject: " & ClassInfo.LevelCode & " " & _
                           ClassInfo.KeyOne)
            clsX.WriteCell("G3", "Date: " & Format(DateTime.Now, "dd/MM/yyyy") & " ")

            If ArchiveRoot = "Analysis" Then
                clsX.WriteCell("A4", "Group: All Groups")
            Else
                clsX.WriteCell("A4", "Group: " & ArchiveRoot.Split("-"c).GetValue(1).ToString)
            End If

            clsX.WriteCell("G4", "Time: " & Format(DateTime.Now, "HH:mm:ss") & " ")

            clsX.WriteCell("A5", "Type: " & ClassInfo.KeyTwo)

            Dim pListview As ListView
            pListview = lvwTemp

            ' Absentees are session STUDLIST rows with no SCANFORM entry, limited on group sheets
            ' to that group. Each is added to lvwTemp with blank answers, so it is tallied below
            ' as no response.
            If blnAbsentee Then
                Dim rsTemp As ADODB.Recordset = New ADODB.Recordset

                If ArchiveRoot = "Analysis" Then
                    If RunQuery(rsTemp, "SELECT StudIndexNo,StudName,SubGroupCode FROM STUDLIST WHERE SSID = " & _
                        Val(ClassInfo.SSID) & _
                        " AND StudIndexNo NOT IN (SELECT StudentNo FROM SCANFORM WHERE SSID = " & _
                        Val(ClassInfo.SSID) & ") ORDER BY StudIndexNo ") Then
                        ' Each absentee row is a clone of the last row in lvwTemp, so it has that
                        ' row's number of subitems, and its Text becomes the next number after the
                        ' last row's Text. Later absentees clone the row added just before them.
                        Dim iCustCnt As Integer = lvwTemp.Items.Count - 1
                        ' For example, a last row with Text "12" makes the first absentee "13" and
                        ' the next "14".
                        Dim strCustNo As String = CStr(Val(lvwTemp.Items(lvwTemp.Items.Count - 1).Text) + 1)
                        Dim itmNew As ListViewItem = Nothing
                        Dim strGrpCode1 As String = ""
                        Dim itmCol As ListView.ListViewItemCollection = lvwTemp.Items
                        Do While Not rsTemp.EOF
                            fExcel.MessageLabel.Text = "Generating Item Analysis Report, Please Wait.... "
                            fExcel.MessageLabel.Refresh()
                            itmNew = DirectCast(lvwTemp.Items(iCustCnt).Clone, ListViewItem)
                            itmNew.Text = strCustNo
                            If IsDBNull(rsTemp.Fields("SubGroupCode").Value) Then
                                strGrpCode1 = ""
                            Else
                                strGrpCode1 = rsTemp.Fields("SubGroupCode").Value.ToString.Trim
                            End If
                            itmCol.Add(itmNew)
                            With itmCol(itmCol.Count - 1)
                                ' With a group column, the clone gets the group in 0, the name in
                                ' 1, the id in 2, a timestamp in 3, "ABS" in 4 and 5, and blanks
                                ' from 6 for every question. Without one, the id goes to 3, "ABS"
                                ' to 5 and 6, and blanks start at 7.
                                If Settings.SubGroupCellColumn.Trim <> "" Then
                                    .SubItems(0).Text = strGrpCode1
                                    .SubItems(1).Text = clsDB.GetStudentName(rsTemp.Fields("StudIndexNo").Value.ToString, _
                                                        "I", ClassInfo.SubjectCode & "|" & ClassInfo.ClassType) & ""
                                    .SubItems(2).Text = rsTemp.Fields("StudIndexNo").Value.ToString & ""
                                    .SubItems(3).Text = Format(DateTime.Now, "dd/MM/yyyy HH:mm:ss") & ""
                                    .SubItems(4).Text = "ABS"
                                    .SubItems(5).Text = "ABS"
                                    For i As Short = 0 To Questions.Pages - 1
                                        .SubItems(5 + i + 1).Text = ""
                                    Next
                                Else
                                    .SubItems(0).Text = clsDB.GetStudentName(rsTemp.Fields("StudIndexNo").Value.ToString, _
                                                        "I", ClassInfo.SubjectCode & "|" & ClassInfo.ClassType) & ""
                                    .SubItems(3).Text = rsTemp.Fields("StudIndexNo").Value.ToString & ""
                                    .SubItems(129).Text = Format(DateTime.Now, "dd/MM/yyyy HH:mm:ss") & ""
                                    .SubItems(5).Text = "ABS"
                                    .SubItems(6).Text = "ABS"
                                    For i As Short = 0 To Questions.Pages - 1
                                        .SubItems(6 + i + 1).Text = ""
                                    Next
                                End If
                            End With
                            rsTemp.MoveNext()
                            iCustCnt = iCustCnt + 1
                            strCustNo = CStr(Val(strCustNo) + 1)
                        Loop
                        lALLCnt = rsTemp.RecordCount
                        itmCol = Nothing
                    End If
                Else
                    ' The group-sheet query repeats the all-students one, limited to this group on
                    ' both sides, with quotes doubled in the group code.
                    strGrpNo = ArchiveRoot.Split("-"c).GetValue(1).ToString
                    If RunQuery(rsTemp, "SELECT StudIndexNo,StudName,SubGroupCode FROM STUDLIST WHERE SSID = " & _
                        Val(ClassInfo.SSID) & _
                        " AND SubGroupCode='" & Replace(strGrpNo, "'", "''") & "' AND StudIndexNo NOT IN " & _
                        "(SELECT StudentNo FROM SCANFORM WHERE SSID = " & Val(ClassInfo.SSID) & _
                        " AND GroupNo='" & Replace(strGrpNo, "'", "''") & "') ORDER BY StudIndexNo ") Then

                        Dim iCustCnt As Integer = lvwTemp.Items.Count - 1
                        Dim strCustNo As String = CStr(Val(lvwTemp.Items(lvwTemp.Items.Count - 1).Text) + 1)
                        Dim itmNew As ListViewItem = Nothing
                        Dim strGrpCode1 As String = ""
                        Dim itmCol As ListView.ListViewItemCollection = lvwTemp.Items
                        Do While Not rsTemp.EOF
                            fExcel.MessageLabel.Text = "Generating Item Analysis Report, Please Wait.... "
                            fExcel.MessageLabel.Refresh()
                            itmNew = DirectCast(lvwTemp.Items(iCustCnt).Clone, ListViewItem)
                            itmNew.Text = strCustNo
                            If IsDBNull(rsTemp.Fields("SubGroupCode").Value) Then
                                strGrpCode1 = ""
                            Else
                                strGrpCode1 = rsTemp.Fields("SubGroupCode").Value.ToString.Trim
                            End If
                            itmCol.Add(itmNew)
                            With itmCol(itmCol.Count - 1)
                                If Settings.SubGroupCellColumn.Trim <> "" Then
                                    .SubItems(0).Text = strGrpCode1
                                    .SubItems(1).Text = clsDB.GetStudentName(rsTemp.Fields("StudIndexNo").Value.ToString, _
                                                        "I", ClassInfo.SubjectCode & "|" & ClassInfo.ClassType) & ""
                                    .SubItems(2).Text = rsTemp.Fields("StudIndexNo").Value.ToString & ""
                                    .SubItems(3).Text = Format(DateTime.Now, "dd/MM/yyyy HH:mm:ss") & ""
                                    .SubItems(4).Text = "ABS"
                                    .SubItems(5).Text = "ABS"
                                    For i As Short = 0 To Questions.Pages - 1
                                        .SubItems(5 + i + 1).Text = ""
                                    Next
                                Else
                                    .SubItems(0).Text = strGrpCode1
                                    .SubItems(1).Text = clsDB.GetStudentName(rsTemp.Fields("StudIndexNo").Value.ToString, _
                                                        "I", ClassInfo.SubjectCode & "|" & ClassInfo.ClassType) & ""
                                    .SubItems(3).Text = rsTemp.Fields("StudIndexNo").Value.ToString & ""
                                    .SubItems(129).Text = Format(DateTime.Now, "dd/MM/yyyy HH:mm:ss") & ""
                                    .SubItems(5).Text = "ABS"
                                    .SubItems(6).Text = "ABS"
                                    For i As Short = 0 To Questions.Pages - 1
                                        .SubItems(6 + i + 1).Text = ""
                                    Next
                                End If
                                ' In the group-sheet branch the last subitem also receives a
                                ' running number, one more than the index of the cloned row.
                                .SubItems(.SubItems.Count - 1).Text = CStr(iCustCnt + 1) & ""
                            End With
                            rsTemp.MoveNext()
                            iCustCnt = iCustCnt + 1
                            strCustNo = CStr(Val(strCustNo) + 1)
                        Loop

                        lALLCnt = rsTemp.RecordCount
                        itmCol = Nothing

                    End If
                End If
                rsTemp.Close()
                rsTemp = Nothing
            End If

            'count number of students in listview
            If ArchiveRoot = "Analysis" Then
                ' On the all-students sheet the total is lvwTemp's row count, absentees included
                ' when added. On a group sheet it is GetScanGroupCount for the group plus lALLCnt,
                ' which is last set by an absentee query. Multi-letter keys subtract their correct
                ' count from this total.
                lngTotalStud = lvwTemp.Items.Count
            Else
                lngTotalStud = clsDB.GetScanGroupCount(CStr(ClassInfo.SSID), ArchiveRoot.Split("-"c).GetValue(1).ToString)

                If blnAbsentee Then
                    lngTotalStud = lngTotalStud + lALLCnt
                End If

            End If

            clsX.PasteCell("D9", "Total Student(s) :" & lngTotalStud.ToString)

            Dim iColStud As Integer = 0
            Dim iColGrp As Integer = 0

            ' Answer q is read from column q+iColStud: q+5 with a group column and q+6 without.
            ' The group code is read from column 0.
            If Settings.SubGroupCellColumn.Trim <> "" Then
                iColStud = 5
                iColGrp = 0
            Else
                iColStud = 6
            End If

            'loops by the number of questions
            For intQCnt As Short = 1 To Questions.Pages
                strKey = Questions.LabelList(intQCnt)
                'Initialize all the options counts 
                For i As Short = 1 To 7
                    iTotalStud(i) = 0
                Next
                lngTotalStudDistrb = 0
                lngTotalOptional = 0
                lngTotalNoResp = 0
                lngTotalGrp1opt = 0
                percentage = 0

                fExcel.MessageLabel.Text = "   Generating Item Analysis Report, Please Wait .... Q" & CStr(intQCnt)
                fExcel.MessageLabel.Refresh()

                ' A blank key writes dashes in nine columns instead of counts.
                If strKey.Trim <> "" Then

                    ' Answers are matched with Contains, in the order A to E, so a multi-letter
                    ' answer "AC" counts only under option 1. "0" and blank both count as no
                    ' response, and "*" has its own count.
                    For iStudCnt As Integer = 0 To pListview.Items.Count - 1
                        If ArchiveRoot = "Analysis" Then
                            With pListview.Items(iStudCnt).SubItems(intQCnt + iColStud).Text.Trim
                                If .Contains("A") Or .Contains("1") Then
                                    iTotalStud(1) += 1
                                ElseIf .Contains("B") Or .Contains("2") Then
                                    iTotalStud(2) += 1
                                ElseIf .Contains("C") Or .Contains("3") Then
                                    iTotalStud(3) += 1
                                ElseIf .Contains("D") Or .Contains("4") Then
                                    iTotalStud(4) += 1
                                ElseIf .Contains("E") Or .Contains("5") Then
                                    iTotalStud(5) += 1
                                ElseIf .ToString = "*" Then
                                    iTotalStud(7) += 1
                                ElseIf .ToString = "0" Then
                                    iTotalStud(6) += 1
                                ElseIf .ToString = "" Then 'Absentee
                                    iTotalStud(6) += 1
                                End If
                            End With
                        ElseIf Settings.SubGroupCellColumn.Trim <> "" Then
                            ' Group sheets count only rows whose column 0 matches the text after
                            ' "Group-"; without a group column, nothing is counted on them.
                            If ArchiveRoot.Split("-"c).GetValue(1).ToString = _
                                                pListview.Items(iStudCnt).SubItems(iColGrp).Text.Trim Then
                                With pListview.Items(iStudCnt).SubItems(intQCnt + iColStud).Text.Trim
                                    If .Contains("A") Or .Contains("1") Then
                                        iTotalStud(1) += 1
                                    ElseIf .Contains("B") Or .Contains("2") Then
                                        iTotalStud(2) += 1
                                    ElseIf .Contains("C") Or .Contains("3") Then
                                        iTotalStud(3) += 1
                                    ElseIf .Contains("D") Or .Contains("4") Then
                                        iTotalStud(4) += 1
                                    ElseIf .Contains("E") Or .Contains("5") Then
                                        iTotalStud(5) += 1
                                    ElseIf .ToString = "*" Then
                                        iTotalStud(7) += 1
                                    ElseIf .ToString = "0" Then
                                        iTotalStud(6) += 1
                                    ElseIf .ToString = "" Then 'Absentee
                                        iTotalStud(6) += 1
                                    End If
                                End With
                            End If
                        End If
                    Next

                    'If the key contains more than 1 char
                    If strKey.Trim.Length > 1 Then
                        ' For a multi-letter key, the correct count sums every keyed option, and
                        ' the wrong count is lngTotalStud minus that. So blanks, "*" and absentees
                        ' in the total are counted as wrong. For example, key "BD" with 8 B and 4
                        ' D out of a total of 20 gives 12 correct and 8 wrong.
                        Dim lngStudCnt As Long = lngTotalStud
                        With strKey
                            If .Contains("A") Or .Contains("1") Then
                                lngTotalStudDistrb = lngTotalStudDistrb + iTotalStud(1)
                            End If
                            If .Contains("B") Or .Contains("2") Then
                                lngTotalStudDistrb = lngTotalStudDistrb + iTotalStud(2)
                            End If
                            If .Contains("C") Or .Contains("3") Then
                                lngTotalStudDistrb = lngTotalStudDistrb + iTotalStud(3)
                            End If
                            If .Contains("D") Or .Contains("4") Then
                                lngTotalStudDistrb = lngTotalStudDistrb + iTotalStud(4)
                            End If
                            If .Contains("E") Or .Contains("5") Then
                                lngTotalStudDistrb = lngTotalStudDistrb + iTotalStud(5)
                            End If
                            If .ToString = "*" Then
                                lngTotalGrp1opt = iTotalStud(7)
                            End If
                            If .ToString = "0" Then
                                lngTotalNoResp = iTotalStud(6)
                            End If
                            If .ToString = "" Then
                                lngTotalNoResp = iTotalStud(6)
                            End If
                        End With
                        lngTotalOptional = lngStudCnt - lngTotalStudDistrb
                    Else

                        ' For a single-option key, the correct count is that option's tally and
                        ' the wrong count is the other four options only, with blanks and "*" kept
                        ' in their own columns.
                        Select Case strKey
                            Case "A", "1"
                                lngTotalStudDistrb = iTotalStud(1)
                                lngTotalOptional = iTotalStud(2) + iTotalStud(3) + iTotalStud(4) + iTotalStud(5)
                            Case "B", "2"
                                lngTotalStudDistrb = iTotalStud(2)
                                lngTotalOptional = iTotalStud(1) + iTotalStud(3) + iTotalStud(4) + iTotalStud(5)
                            Case "C", "3"
                                lngTotalStudDistrb = iTotalStud(3)
                                lngTotalOptional = iTotalStud(1) + iTotalStud(2) + iTotalStud(4) + iTotalStud(5)
                            Case "D", "4"
                                lngTotalStudDistrb = iTotalStud(4)
                                lngTotalOptional = iTotalStud(1) + iTotalStud(2) + iTotalStud(3) + iTotalStud(5)
                            Case "E", "5"
                                lngTotalStudDistrb = iTotalStud(5)
                                lngTotalOptional = iTotalStud(1) + iTotalStud(2) + iTotalStud(3) + iTotalStud(4)
                            Case "*"
                                lngTotalGrp1opt = iTotalStud(7)
                            Case "0"
                                lngTotalNoResp = iTotalStud(6)
                            Case ""
                                lngTotalNoResp = iTotalStud(6)
                        End Select
                    End If

                    ' strData starts with a tab, and the question number plus a tab is put in
                    ' front later. So column A holds the number, B stays empty, and option counts
                    ' fill C to G. After two empty columns come blanks, "*", wrong, correct and
                    ' the percentage.
                    strData = vbTab
                    'adds all the options distribution, correct options in brackets
                    For iGrp As Short = 1 To 5
                        sFmtTmp = ""
                        If (strKey.Trim.Contains("A") Or strKey.Trim.Contains("1")) And iGrp = 1 Then
                            sFmtTmp = "(" & CStr(iTotalStud(1)) & ")"
                        ElseIf (strKey.Trim.Contains("B") Or strKey.Trim.Contains("2")) And iGrp = 2 Then
                            sFmtTmp = "(" & CStr(iTotalStud(2)) & ")"
                        ElseIf (strKey.Trim.Contains("C") Or strKey.Trim.Contains("3")) And iGrp = 3 Then
                            sFmtTmp = "(" & CStr(iTotalStud(3)) & ")"
                        ElseIf (strKey.Trim.Contains("D") Or strKey.Trim.Contains("4")) And iGrp = 4 Then
                            sFmtTmp = "(" & CStr(iTotalStud(4)) & ")"
                        ElseIf (strKey.Trim.Contains("E") Or strKey.Trim.Contains("5")) And iGrp = 5 Then
                            sFmtTmp = "(" & CStr(iTotalStud(5)) & ")"
                        Else
                            sFmtTmp = CStr(iTotalStud(iGrp))
                        End If
                        strData = strData & sFmtTmp & vbTab
                    Next
                    ' Blank and "*" tallies fill their columns whenever they are non-zero,
                    ' whatever the key.
                    If iTotalStud(6) > 0 Then
                        lngTotalNoResp = iTotalStud(6)
                    End If
                    If iTotalStud(7) > 0 Then
                        lngTotalGrp1opt = iTotalStud(7)
                    End If

                    strData = strData & vbTab & vbTab & CStr(lngTotalNoResp) & vbTab & CStr(lngTotalGrp1opt) & vbTab & _
                            CStr(lngTotalOptional) & vbTab & CStr(lngTotalStudDistrb) & vbTab

                    ' The percentage is the correct count over blanks, "*", wrong and correct
                    ' together. For example, key "B" with 10 B, 6 other options, 3 blanks and 1
                    ' "*" gives 10 / 20 = 50.00%.
                    percentage = lngTotalStudDistrb / (lngTotalNoResp + lngTotalGrp1opt + lngTotalOptional + lngTotalStudDistrb) * 100

                    strData = strData & Format(percentage, "0.00") & "%"
                Else
                    strData = "- " & vbTab & "- " & vbTab & "- " & vbTab & _
                    "- " & vbTab & "- " & vbTab & "- " & vbTab & _
                    "- " & vbTab & "- " & vbTab & "- "
                End If

                ' Question q goes to row q+10 of the sheet ArchiveRoot names.
                strData = CStr(intQCnt) & vbTab & strData
                clsX.PasteCell(ArchiveRoot, "A" & CStr(intQCnt + 10), strData)
            Next
            pListview = Nothing

            ' Move on to the next group sheet
            strNextSheet = ""
            ' Same sheet advance as printSummStudGrpRpt: jump back to NextSheet with the next
            ' sheet, or fall through to saving after the last one.
            For iNext As Short = iSheetNo To lstSheet.Count - 1
                strNextSheet = lstSheet(iNext)
                ExcelApp.Sheets(strNextSheet).Select()
                ArchiveRoot = strNextSheet
                GoTo NextSheet
            Next

            ' The all-students sheet is selected before saving, and the preview opens on it.
            ArchiveRoot = lstSheet.Item(0).ToString

            ExcelApp.Sheets(ArchiveRoot).Select()
            ExcelApp.Range("A1").Select()
            clsX.ExcelSaveWorkBook(strRptFile)
            clsX.ExcelCloseWorkBook(strRptFile)
            ExcelApp.Quit()
            fExcel.Close()

            'Show the Item Analysis Report in MS-Excel Application
            If pPreview = True Then
                clsX.PreviewReport(strRptFile, ArchiveRoot)
            Else
                MessageBox.Show("Analysis Report Generated.", "Report Generation", MessageBoxButtons.OK, MessageBoxIcon.Information)
                LogMessage("MB:-Analysis Report Generated.")
            End If

        Catch ex As Exception
            ' The logs record ArchiveRoot, FormPath, ImageRoot and BackupRoot as they stand; of
            ' these, this method sets only ArchiveRoot.
            WriteSupportLog("Error in printIARpt(): " & ex.Message)
            LogMessage("Error in printIARpt() :  " & ex.Message)

            WriteSupportLog("Error on Worksheet: " & ArchiveRoot & " Record : " & FormPath)
            LogMessage("Error on Worksheet: " & ArchiveRoot & " Record : " & FormPath)
            WriteSupportLog("Error Command: " & ImageRoot)
            LogMessage("Error Command: " & ImageRoot)
            WriteSupportLog("Error Function: " & BackupRoot)
            LogMessage("Error Function: " & BackupRoot)

            MessageBox.Show(ex.Message, "Item Analysis Report", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If fExcel IsNot Nothing Then
                fExcel.Close()
            End If
            clsX.ExcelCloseWorkBookNoSave(strRptFile)
            ExcelApp.Quit()
        Finally
            If Not ExcelApp Is Nothing Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                GC.Collect()
                ExcelApp = Nothing
            End If
            If clsX IsNot Nothing Then
                clsX = Nothing
            End If
            ' lvwTemp is a ListView created here and never shown, so it is disposed on every exit.
            If lvwTemp IsNot Nothing Then
                lvwTemp.Dispose()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Returns the sample standard deviation of the score column (4 in Session mode, 5 otherwise)
    ''' around the mean pTotalScore / row count, dividing the squared deviations by count − 1. Rows
    ''' whose score is "*" add nothing to the sum but still count. For example, scores 2, 4 and 6
    ''' with a total of 12 give mean 4, squares 4 + 0 + 4 = 8, and √(8 / 2) = 2.
    ''' </summary>
    Private Function CalcStandardDeviation(ByVal lvw As ListView, ByVal pTotalScore As Single) As Single
        'Student Accumulation
        Dim sngAve As Single
        Dim lngTotal As Long
        Dim sngSumSqAve As Single
        Try
            Dim iAlloCnt As Integer
            Dim iIndx As Integer = 0
            If Settings.ModuleType.Trim = "Session" Then
                iIndx = 4
            Else
                iIndx = 5
            End If
            With lvw.Items
                lngTotal = .Count
                sngAve = pTotalScore / lngTotal
                For iAlloCnt = 0 To lngTotal - 1
                    If .Item(iAlloCnt).SubItems(iIndx).Text.Trim <> "*" Then
                        sngSumSqAve = sngSumSqAve + (Val(.Item(iAlloCnt).SubItems(iIndx).Text) - sngAve) ^ 2
                    End If
                Next
            End With
            ' With a single row, the divisor count − 1 is 0, so 0 is returned.
            If (lngTotal - 1) ^ 0.5 = 0 Then
                Return 0
            Else
                Return (sngSumSqAve / (lngTotal - 1)) ^ 0.5
            End If
        Catch ex As Exception
            ' On an exception the message is logged, and the function ends with its default
            ' result, 0.
            LogMessage("clsReport: CalcStandardDeviation: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Writes a semicolon-separated text file: a title line, one "id;score" line per list row
    ''' sorted on column 0, and optional "id;ABS" lines for absentees. In Session mode the id and
    ''' score come from columns 2 and 4, with the sub-group name added when SubGroupCellColumn is
    ''' set. Otherwise they come from columns 3 and 5. The sort dialog can cancel the export, and
    ''' its absentee box replaces the incAbsentee argument.
    ''' </summary>
    Public Sub exportScore(ByVal pLVW As ListView, ByVal intSortCol As Integer, ByVal incAbsentee As Boolean)
        Dim fExcel As StatusForm = Nothing
        Dim strFile As String
        Dim strData As String = ""
        Dim strPTitle As String = ""
        Dim strDel As String = ";"
        Dim ts As StreamWriter = Nothing
        Dim strModCode As String = ""
        Dim f As ReportSortForm
        Dim blnAbsentee As Boolean = incAbsentee
        Try

            ' Uses the same module-code rule as printSummRpt.
            If Left(ClassInfo.ClassSuffix, 3) <> Format(Val(ClassInfo.SSID), "000") Then
                strModCode = Format(Val(ClassInfo.SSID), "000") & "-" & ClassInfo.ClassSuffix
            Else
                strModCode = ClassInfo.ClassSuffix
            End If
            Try
                ' As in the grouped reports, a non-blank Settings.AccessType adds
                ' ClassInfo.Invigilator to the file name and to the title line.
                If Trim(Settings.AccessType) <> "" Then
                    strFile = Settings.DataFolder & ClassInfo.SubjectCode & "-" & _
                    strModCode & "-" & ClassInfo.Invigilator & "-Score.txt"
                Else
                    strFile = Settings.DataFolder & ClassInfo.SubjectCode & "-" & _
                    strModCode & "-Score.txt"
                End If

                If File.Exists(strFile) Then
                    File.Delete(strFile)
                End If

            Catch f1 As Exception
                LogMessage("Score File opened, Close all Score files and try again.")
                LogMessage("exportScore:", f1, True)
                MessageBox.Show("Score File opened, Close all Score files and try again.", "Error Export Score", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            f = New ReportSortForm
            f.ReportList.Text = "Export Student Score"
            f.ShowDialog(pLVW.FindForm())
            If Not f.Cancelled Then
                ' Both sort choices sort on column 0.
                If f.SortIndex = 0 Then
                    intSortCol = 0
                Else
                    intSortCol = 0
                End If
            Else
                Throw New Exception("Export student score is cancelled by User.")
            End If
            blnAbsentee = f.IncludeAbsentee.Checked
            f.Close()
            f = Nothing

            fExcel = New StatusForm
            With fExcel
                .MessageLabel.Text = "Exporting Student Score, Please Wait.... "
                .Show()
                .Refresh()
            End With

            Dim sorter As ListViewColumnSorter = New _
            ListViewColumnSorter
            ' Assigning the sorter sorts once with its initial settings. The Sort call after
            ' setting column 0 and ascending order is the one that counts, and pLVW keeps that
            ' order afterwards.
            pLVW.ListViewItemSorter = sorter
            sorter.SortColumn = intSortCol
            sorter.Order = SortOrder.Ascending
            pLVW.Sort()

            If Trim(Settings.AccessType) <> "" Then
                strPTitle = ClassInfo.SubjectCode & "-" & strModCode & "-" & ClassInfo.Invigilator & "-Score"
            Else
                strPTitle = ClassInfo.SubjectCode & "-" & strModCode & "-Score"
            End If

            ' The title line notes when absentees are included, with two spaces before "(Include
            ' Absentee)".
            If blnAbsentee Then
                strPTitle = strPTitle & "  (Include Absentee)"
            End If

            Dim iCnt As Integer = 0
            Dim strSubgName As String = ""

            ' StreamWriter on a path creates the file or overwrites it; the earlier delete has
            ' already removed any old copy.
            ts = New StreamWriter(strFile)

            With pLVW

                ts.WriteLine(strPTitle)
                Do While iCnt < .Items.Count
                    fExcel.MessageLabel.Text = "Exporting Student Score, Please Wait.... "
                    fExcel.MessageLabel.Refresh()
                    If Settings.ModuleType.Trim = "Session" Then
                        If Settings.SubGroupCellColumn.Trim <> "" Then
                            ' A new ExamDatabase4 is created for each row to fetch that student's
                            ' sub-group name.
                            strSubgName = New ExamDatabase4().GetStudSubGroup(CStr(ClassInfo.SSID), .Items(iCnt).SubItems(2).Text.Trim)
                            strData = .Items(iCnt).SubItems(2).Text.Trim & strDel & _
                            .Items(iCnt).SubItems(4).Text.Trim & strDel & strSubgName
                        Else
                            strData = .Items(iCnt).SubItems(2).Text.Trim & strDel & _
                            .Items(iCnt).SubItems(4).Text.Trim
                        End If
                    Else
                        strData = .Items(iCnt).SubItems(3).Text.Trim & strDel & _
                             .Items(iCnt).SubItems(5).Text.Trim
                    End If
                    ts.WriteLine(strData)
                    iCnt = iCnt + 1
                Loop

                If blnAbsentee Then
                    Dim rsExpo As New ADODB.Recordset
                    ' Absentees here are taken from the whole session, with no group limit, and
                    ' are written after all scanned rows in StudIndexNo order.
                    If RunQuery(rsExpo, "SELECT StudIndexNo,SubGroupCode FROM STUDLIST WHERE SSID = " & _
                                     Val(ClassInfo.SSID) & _
                                     " AND StudIndexNo NOT IN (SELECT StudentNo FROM SCANFORM WHERE SSID = " & _
                                     Val(ClassInfo.SSID) & ") ORDER BY StudIndexNo ") Then
                        Do While Not rsExpo.EOF
                            If Settings.SubGroupCellColumn.Trim <> "" Then
                                strData = rsExpo.Fields("StudIndexNo").Value.Trim & strDel & _
                                "ABS" & strDel & _
                                (rsExpo.Fields("SubGroupCode").Value & "").Trim
                            Else
                                strData = rsExpo.Fields("StudIndexNo").Value.Trim & strDel & _
                                "ABS"
                            End If
                            ts.WriteLine(strData)
                            rsExpo.MoveNext()
                        Loop

                    End If
                    rsExpo.Close()
                    rsExpo = Nothing
                End If
                ts.Close()
            End With

            fExcel.Close()

            MessageBox.Show("Student Score Export Completed.", "Report Generation", MessageBoxButtons.OK, MessageBoxIcon.Information)

            LogMessage("Student Score Export Completed.")
            My.Forms.MainForm.RefreshDisplay()

        Catch ex As Exception
            WriteSupportLog("Error in exportScore(): " & ex.Message)
            LogMessage("Error in exportScore(): ", ex, True)

            WriteSupportLog("Error on Export: " & ArchiveRoot & " Record : " & FormPath)
            LogMessage("Error on Export: " & ArchiveRoot & " Record : " & FormPath)
            WriteSupportLog("Error Command: " & ImageRoot)
            LogMessage("Error Command: " & ImageRoot)
            WriteSupportLog("Error Function: " & BackupRoot)
            LogMessage("Error Function: " & BackupRoot)

            MessageBox.Show(ex.Message, "Export Score", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If fExcel IsNot Nothing Then
                fExcel.Close()
            End If

        Finally
            ' On the error path the file may still be open, and this closes it. After the normal
            ' Close, a second close on a StreamWriter does nothing.
            If ts IsNot Nothing Then
                ts.Close()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Ranks the list on one question and returns its discrimination index. Each student's
    ''' correctness and percentage score are inserted into DITEMP, the question's rows are read back
    ''' from the highest score down, and each row gets a rank ratio. The index is twice the
    ''' difference between correct answers in the upper group (ratio at or above
    ''' ClassInfo.HighestQuartile) and the lower group (ratio at or below LowestQuartile), divided
    ''' by the size of both groups.
    ''' </summary>
    Private Function CalcDiscriminationIndex(ByVal lvw As ListView, ByVal intQNo As Integer) As Single
        Dim rsData As ADODB.Recordset
        Dim strSQL As String
        Dim iStudCnt As Integer
        Dim sngDistribInit As Single
        Dim iGrpCnt As Integer
        Dim sngAveSc As Single
        Dim iCorrect As Integer
        Dim iGrpStudCnt As Integer
        Dim iCnt As Integer
        Dim strStudidFile As String
        Dim iDistribGood As Integer
        Dim iDistribCorDefine As Integer
        Dim iScoreInd As Integer = 0
        Dim iMarkKeyInd As Integer = 0
        Dim iStudIDInd As Integer = 0
        ' Session mode shifts every column one to the left: score in 4, question 1's answer in 6,
        ' id in 2. Otherwise they are 5, 7 and 3.
        If Settings.ModuleType.Trim = "Session" Then
            iScoreInd = 4
            iMarkKeyInd = 6
            iStudIDInd = 2
        Else
            iScoreInd = 5
            iMarkKeyInd = 7
            iStudIDInd = 3
        End If

        Try
            Dim sTemp As String = ""
            With lvw.Items
                For iStudCnt = 0 To .Count - 1
                    sTemp = .Item(iStudCnt).SubItems(intQNo + (iMarkKeyInd - 1)).Text.Trim
                    ' A multi-letter key accepts any non-blank answer it contains. Otherwise the
                    ' answer must equal the key exactly, so a blank answer also counts as correct
                    ' against a blank key.
                    If Questions.LabelList(intQNo).ToString.Length > 1 And sTemp <> "" Then
                        iCorrect = CInt(IIf(Questions.LabelList(intQNo).Contains(sTemp), 1, 0))
                    Else
                        iCorrect = CInt(IIf(sTemp = Questions.LabelList(intQNo), 1, 0))
                    End If
                    ' SCORE is the score column over Questions.Pages times 100, so 15 on 20
                    ' questions stores 75. SNO and DISTRIBUTION start at 0 and are filled by the
                    ' ranking pass below.
                    strSQL = "INSERT INTO DITEMP (SNO,STUDID,SCORE,DISTRIBUTION,CorrectAnsInd,QNo) VALUES (" & 0 & _
                    ",'" & Replace(lvw.Items(iStudCnt).SubItems(iStudIDInd).Text, "'", "''") & "'," & Val(lvw.Items(iStudCnt).SubItems(iScoreInd).Text) / Questions.Pages * 100 & "," & 0 & "," & iCorrect & ",'" & CStr(intQNo) & "')"
                    MainDb.Execute(strSQL)
                Next
            End With

            rsData = New ADODB.Recordset
            ' Only this question's rows are read, highest score first. The keyset cursor gives the
            ' RecordCount that the ratios divide by.
            strSQL = "SELECT * FROM DITEMP WHERE QNo = '" & intQNo & "' ORDER BY SCORE DESC"
            rsData.Open(strSQL, MainDb, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsData.EOF Then
                iGrpStudCnt = 0
                sngAveSc = 0
                ' iCnt counts down from N, the row count, so the k-th row read (counting from 0)
                ' has rank N − k. iGrpCnt keeps the rank of the first row of a run of equal
                ' scores, so ties share one ratio, iGrpCnt / N. For example, N = 4 with scores 90,
                ' 80, 80, 50 gives ratios 1, 0.75, 0.75, 0.25.
                iGrpCnt = rsData.RecordCount
                iCnt = rsData.RecordCount + 1
                sngDistribInit = CSng(rsData.Fields("Score").Value)
                iDistribGood = 0
                iDistribCorDefine = 0

                Do While Not rsData.EOF
                    iCnt = iCnt - 1
                    strStudidFile = CStr(rsData.Fields("studid").Value)
                    ' A score equal to the run's first score keeps the run's ratio; a new score
                    ' starts a new run at this row's rank.
                    If rsData.Fields("Score").Value = sngDistribInit Then
                        sngAveSc = iGrpCnt / rsData.RecordCount
                        If sngAveSc >= ClassInfo.HighestQuartile Then
                            iDistribGood = iDistribGood + rsData.Fields("CorrectAnsInd").Value
                            iGrpStudCnt = iGrpStudCnt + 1
                        End If
                        If sngAveSc <= ClassInfo.LowestQuartile Then
                            iDistribCorDefine = iDistribCorDefine + rsData.Fields("CorrectAnsInd").Value
                            iGrpStudCnt = iGrpStudCnt + 1
                        End If
                        ' Each student's rank and ratio are written back to its DITEMP row,
                        ' matched by STUDID and QNo.
                        strSQL = "UPDATE DITEMP SET SNo = " & iGrpCnt & _
                                ",Distribution = " & sngAveSc & " WHERE STUDID = '" & Replace(strStudidFile, "'", "''") & "' AND QNo = '" & intQNo & "' "
                        MainDb.Execute(strSQL)
                    Else
                        iGrpCnt = iCnt
                        sngDistribInit = CSng(rsData.Fields("Score").Value)
                        sngAveSc = iGrpCnt / rsData.RecordCount
                        If sngAveSc >= ClassInfo.HighestQuartile Then
                            iDistribGood = iDistribGood + rsData.Fields("CorrectAnsInd").Value
                            iGrpStudCnt = iGrpStudCnt + 1
                        End If
                        If sngAveSc <= ClassInfo.LowestQuartile Then
                            iDistribCorDefine = iDistribCorDefine + rsData.Fields("CorrectAnsInd").Value
                            iGrpStudCnt = iGrpStudCnt + 1
                        End If
                        strSQL = "UPDATE DITEMP SET SNo = " & iGrpCnt & _
                                 ",Distribution = " & sngAveSc & " WHERE STUDID = '" & Replace(strStudidFile, "'", "''") & "' AND " & _
                                 "QNo = '" & intQNo & "' "
                        MainDb.Execute(strSQL)
                    End If

                    rsData.MoveNext()
                Loop
            End If
            ' Using the ratios above with HighestQuartile 0.75 and LowestQuartile 0.25: the top
            ' three rows are upper and the last is lower, 4 in all. With 2 correct above and 0
            ' below, the index is 2 × (2 − 0) / 4 = 1.
            Dim sngTotalcorrectopt As Single = (2 * ((iDistribGood - iDistribCorDefine) / iGrpStudCnt))

            rsData.Close()
            rsData = Nothing
            Return sngTotalcorrectopt
        Catch ex As Exception
            ' On an exception the message is logged, and the function returns 0, the default of
            ' Single.
            LogMessage("clsReport: CalcDiscriminationIndex: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Returns the median of one list column. pInd 0 takes the score column and 1 the percentage
    ''' column, each one column further right outside Session mode. The values go into an in-memory
    ''' recordset, are sorted through its Sort property, copied into an array, and the median is
    ''' read from the middle.
    ''' </summary>
    Private Function CalculateMedian(ByVal pLVW As ListView, ByVal pInd As Integer) As Single
        Dim rs As ADODB.Recordset
        Dim sngMedian As Single
        Dim i As Integer
        Dim iScore(-1) As Single
        Dim lngLoc As Long
        Dim iScoreInd As Integer = 0
        Dim iPctInd As Integer = 0
        If Settings.ModuleType.Trim = "Session" Then
            iScoreInd = 4
            iPctInd = 5
        Else
            iScoreInd = 5
            iPctInd = 6
        End If
        Try
            rs = New ADODB.Recordset
            ' A recordset built from appended fields and opened without a source is held in
            ' memory; AddNew fills it row by row.
            rs.Fields.Append("Score", ADODB.DataTypeEnum.adSingle, 7, ADODB.FieldAttributeEnum.adFldUnspecified)

            rs.Open()
            With pLVW.Items
                For i = 0 To .Count - 1
                    rs.AddNew()
                    If pInd = 0 Then
                        rs.Fields("Score").Value = Val(.Item(i).SubItems(iScoreInd).Text)
                    ElseIf pInd = 1 Then
                        rs.Fields("Score").Value = Val(.Item(i).SubItems(iPctInd).Text)
                    End If

                Next
            End With

            ' Sort orders by Score ascending, so the array is built smallest first.
            rs.Sort = "Score"

            rs.MoveFirst()
            i = 0
            Do While Not rs.EOF
                ReDim Preserve iScore(i)
                iScore(i) = CSng(rs.Fields("Score").Value)
                i = i + 1
                rs.MoveNext()
            Loop
            Dim recordCnt As Long = rs.RecordCount

            rs.Close()
            rs = Nothing

            ' Odd counts take the middle element; even counts take the mean of the two middle
            ' ones. For example, 10, 20, 30, 40 give lngLoc 2 and (20 + 30) / 2 = 25, while 10,
            ' 20, 30 give element 1, which is 20.
            lngLoc = recordCnt \ 2
            If recordCnt Mod 2 = 0 Then
                sngMedian = (iScore(lngLoc - 1) + iScore(lngLoc)) / 2
            Else
                sngMedian = iScore(lngLoc)
            End If
            Return sngMedian

        Catch ex As Exception
            ' An empty list makes MoveFirst fail; the error is logged and the function returns 0.
            LogMessage("clsReport: CalculateMedian: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Returns the index of the first list row whose id column (2 in Session mode, 3 otherwise)
    ''' equals pMatricNo, both trimmed, or −1 when none does. The result is an Object holding that
    ''' Integer, which PrintClassReport converts with CInt.
    ''' </summary>
    Private Function GetLVItemIndex(ByVal pLVW As ListView, ByVal pMatricNo As String) As Object
        Dim i As Integer
        Dim indx As Integer = -1
        Try
            Dim intIndex As Integer = 0
            If Settings.ModuleType.Trim = "Session" Then
                intIndex = 2
            Else
                intIndex = 3
            End If
            For i = 0 To pLVW.Items.Count - 1
                If pLVW.Items(i).SubItems(intIndex).Text.Trim = pMatricNo.Trim Then
                    indx = i
                    Exit For
                End If
            Next
            Return indx
        Catch ex As Exception
            LogMessage("clsReport: GetLVItemIndex: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Shows the data-tally mismatch text in a modal ErrorForm under a fixed heading and logs the
    ''' same text. The report methods call it instead of generating anything when DataTally returns
    ''' text.
    ''' </summary>
    Private Sub ShowError(ByVal pErrMsg As String)
        With New ErrorForm
            .ContinueButton.Text = "Close"
            .ErrorMessageBox.Text = "Round 1 & 2 Responses Not Matched For The Following Student(s)" & vbCrLf & _
                                "--------------------------------------------------------------" & vbCrLf & _
                                pErrMsg & vbCrLf & _
                                "No Report Generated !!!"
            .ShowDialog()
        End With

        LogMessage("MB:-  ShowError: Round 1 & 2 Responses Not Matched For The Following " & _
                                "Student(s): " & pErrMsg & ". No Report Generated !!!")

    End Sub

End Class
