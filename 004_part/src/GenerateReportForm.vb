' Builds a raw-data Excel report from the rows of the main form's list view, optionally filtered
' by a date range the user picks. The Generate button runs PrintStart, which resets IsDirty, calls
' PrintRawData and turns its result and IsDirty into a success or warning message. PrintRawData
' first collects the qualifying form numbers into ActiveClasses. It then opens the template
' workbook through ExcelApp and walks the list again, writing one sheet row per item that
' OKToPrint finds in that collection, through Paste1Cell. The workbook is saved under a dated name
' in the data folder, and Excel is quit and released.
Imports System.IO

''' <summary>
''' ActiveClasses, IsDirty and ExcelApp carry state between PrintStart, PrintRawData, OKToPrint and
''' Paste1Cell, so these methods must run in that order within one report run.
''' </summary>
Public Class GenerateReportForm
    Dim blnConstruct As String
    Dim blnMgt As String
    ''' <summary>
    ''' Workbook helper used for opening, saving and closing the template and for the output file
    ''' extension; it is replaced with a new instance on each run and cleared when the run ends.
    ''' </summary>
    Dim clsMenu As ExcelHelper

    Private Sub frmRptMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        blnConstruct = "N"
        blnMgt = "N"

        ' CDate throws if ClassInfo.Region does not convert to a date, and Load has no handler
        ' around it; the end of the range defaults to the current moment.
        StartDatePicker.Value = CDate(MainModule.ClassInfo.Region)
        EndDatePicker.Value = Now()

    End Sub

    Private Sub frmRptMenu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the form's resources as soon as it closes, so a new instance is needed to show
        ' it again.
        MyBase.Dispose()
    End Sub

    Private Sub btnPRINT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateButton.Click

        ' Any exception that escapes PrintStart is logged here instead of reaching the UI thread.
        clsMenu = New ExcelHelper
        Try
            PrintStart()

        Catch ex As Exception
            Dim st As StackTrace = New StackTrace(True)
            ' Only the exception-based trace is used; frame 0 is where the exception was thrown,
            ' and its line number is 0 when no debug symbols are available.
            st = New StackTrace(ex, True)
            MainModule.WriteSupportLog("SCAF RptMenu Print, " & ex.Message & " Line: " & st.GetFrame(0).GetFileLineNumber().ToString)
            LogMessage("SCAF RptMenu Print, ", ex, True)
        End Try
    End Sub

    Private Sub PrintStart()

        Dim strWarn As String
        strWarn = ""
        ' IsDirty must be cleared before PrintRawData runs, because PrintRawData sets it to True
        ' when no row matches and skips the whole Excel step while it is True.
        IsDirty = False

        Try

            clsMenu = New ExcelHelper
            ' Slots 1 and 2 are reset; only slot 1 is filled below, by the raw data report.
            Dim bReport(2) As Boolean

            For i As Int16 = 1 To 2
                bReport(i) = False
            Next

            bReport(1) = PrintRawData()
            ' A False result with IsDirty still False means generation itself failed, which was
            ' already logged, so no "no record" warning is added.
            If bReport(1) = False And IsDirty = True Then
                strWarn = strWarn & "Raw Data Report : No Record Found for Selected Date Range !!" & vbNewLine
            End If


            ' The success message appears when any report slot is True; otherwise the warning
            ' shows only if some text was collected.
            If bReport(1) = True Or bReport(2) = True Then
                MessageBox.Show("Seleted Report Generated Successfully.", "Generate Report", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                If strWarn <> "" Then
                    MessageBox.Show(strWarn, "Excel Report", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            End If

            clsMenu = Nothing

        Catch ex As Exception
            Dim st As StackTrace = New StackTrace(True)
            st = New StackTrace(ex, True)
            MainModule.WriteSupportLog("SCAF RptMenu PrintStart, " & ex.Message & " Line: " & st.GetFrame(0).GetFileLineNumber().ToString)
            LogMessage("SCAF RptMenu PrintStart, ", ex, True)

        End Try
    End Sub


    Private Function PrintRawData() As Boolean
        ' The template is read from the report template folder and never overwritten; the filled
        ' copy is saved under strRptPath instead.
        Dim strExcelFile As String = MainModule.Settings.ReportTemplatePath & "RptDATA.xlsx"
        Dim strRptPath As String = ""
        Dim strTmp As String = ""
        Dim i As Integer

        Dim rowCount As Integer = 4
        Dim rptTitleRow As Integer = 2
        Dim strProjNo As String = MainModule.ClassInfo.SSID
        Dim iStartDateNo As Integer = 0
        Dim iEndDateNo As Integer = 0
        Dim bHaveData As Boolean = False
        Dim bReturn As Boolean = True
        Dim strMoodyPrt As String = ""
        Dim bDateAll As Boolean = True
        Dim frmPrint As StatusForm
        Dim strInputDate As String = ""
        Dim strDate As String
        Dim strDateNow As Date = Date.Now
        Dim intCounter As Integer = 0

        strDate = strDateNow.ToString("ddMMyy")

        clsMenu = New ExcelHelper

        With MainModule.ClassInfo
            ' Project numbers below 999 are zero-padded to three digits, e.g. 7 becomes "007";
            ' larger values keep their own text.
            If .SSID < 999 Then
                strProjNo = Format(.SSID, "000")
            End If

            ' Example: DataFolder & "Scanned Data - 007-" & suffix & "- Scanffolding_Report_110215" &
            ' extension.
            strRptPath = MainModule.Settings.DataFolder & "Scanned Data - " & strProjNo & "-" & MainModule.ClassInfo.ClassSuffix & "- Scanffolding_Report_" & strDate & clsMenu.FileExtension
        End With

        If AllRadioButton.Checked Then
            bDateAll = True
        Else
            ' Builds a yyyyMMdd number from the picker text, assuming a day-month-year layout with
            ' a three-letter month at position 4. For example, "05-Mar-2024" gives "2024" & "03" &
            ' "05" = 20240305, so plain numeric comparison orders dates correctly.
            iStartDateNo = Val(Microsoft.VisualBasic.Strings.Right(StartDatePicker.Text, 4) & GetMonth(Microsoft.VisualBasic.Strings.Mid(StartDatePicker.Text, 4, 3)) & Microsoft.VisualBasic.Strings.Left(StartDatePicker.Text, 2))
            iEndDateNo = Val(Microsoft.VisualBasic.Strings.Right(EndDatePicker.Text, 4) & GetMonth(Microsoft.VisualBasic.Strings.Mid(EndDatePicker.Text, 4, 3)) & Microsoft.VisualBasic.Strings.Left(EndDatePicker.Text, 2))

            bDateAll = False
        End If


        ' Starts a fresh collection of form numbers (list column 2) that qualify for this run;
        ' OKToPrint later matches against it.
        ActiveClasses = New Collection

        With My.Forms.MainForm.lvwMAIN.Items
            For i = 0 To My.Forms.MainForm.lvwMAIN.Items.Count - 1
                ' The same yyyyMMdd conversion is applied to list column 24, the date that the
                ' sheet writes to columns AA–AC; only this date decides whether a row is in range.
                strInputDate = Microsoft.VisualBasic.Strings.Right(.Item(i).SubItems(24).Text.Trim, 4) & GetMonth(Microsoft.VisualBasic.Strings.Mid(.Item(i).SubItems(24).Text.Trim, 4, 3)) & Microsoft.VisualBasic.Strings.Left(.Item(i).SubItems(24).Text.Trim, 2)

                ' Both bounds are inclusive; with "All" selected every row qualifies, regardless
                ' of its date text.
                If (bDateAll) Or (Val(strInputDate) >= Val(iStartDateNo) And Val(strInputDate) <= Val(iEndDateNo)) Then
                    ActiveClasses.Add(.Item(i).SubItems(2).Text.Trim)
                End If
            Next
        End With

        If ActiveClasses.Count > 0 Then
            bHaveData = True
        End If

        ' No qualifying row: IsDirty = True makes PrintStart report "No Record Found" and skips
        ' all Excel work below.
        If bHaveData = False Then
            ActiveClasses = Nothing
            IsDirty = True
            bReturn = False
        End If

        If IsDirty = False Then
            Try
                ' An existing report with today's name is removed before the new one is saved. If
                ' removal fails, the error is shown and the result is set to False, but generation
                ' still proceeds, and a successful save later sets the result back to True.
                If File.Exists(strRptPath) Then File.Delete(strRptPath)

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                LogMessage("PrintRawData:", ex, True)
                ' clean up

                bReturn = False

            End Try

            Try

                ' A status window is shown and refreshed so the message paints before the long
                ' Excel work blocks the UI thread.
                frmPrint = New StatusForm

                With frmPrint
                    .MessageLabel.Text = "Generating Raw Data Report, Please Wait .... "
                    .Show()
                    .Refresh()
                End With

                ' Paste1Cell writes through ExcelApp, so it must be set before any cell is
                ' written.
                ExcelApp = CreateObject("Excel.Application")
                clsMenu.ExcelOpenWorkBook(strExcelFile)
                ' Range on the Excel application targets the active sheet, so "Data" must be
                ' selected before Paste1Cell writes.
                ExcelApp.sheets("Data").Select()

                With My.Forms.MainForm.lvwMAIN.Items
                    For i = 0 To My.Forms.MainForm.lvwMAIN.Items.Count - 1
                        ExcelApp.sheets("Data").Select()
                        frmPrint.MessageLabel.Text = "Generating Raw Data Report, Please Wait .... "

                        frmPrint.MessageLabel.Refresh()

                        strMoodyPrt = ""
                        strTmp = ""
                        ' The tab is appended and then removed again by Trim when the value is
                        ' pasted into column A.
                        strTmp = strTmp & .Item(i).SubItems(2).Text.Trim & vbTab
                        strMoodyPrt = strMoodyPrt & .Item(i).SubItems(2).Text.Trim & vbTab

                        ' Rows whose form number was not collected are skipped without advancing
                        ' rowCount, so written rows stay contiguous from row 4 down.
                        If OKToPrint(.Item(i).SubItems(2).Text) = True Then
                            Paste1Cell("A" & rowCount, strTmp.Trim)
                            Paste1Cell("B" & rowCount, .Item(i).SubItems(5).Text.Trim)

                            ' Dates are split into separate day, month and year cells; CDate
                            ' throws on non-date text, which drops into the outer Catch and
                            ' abandons the whole report.
                            Dim modificdate As DateTime = CDate(.Item(i).SubItems(6).Text.Trim)
                            Dim modDay As Integer = Microsoft.VisualBasic.DateAndTime.Day(modificdate)
                            Dim modMonth As Integer = Microsoft.VisualBasic.DateAndTime.Month(modificdate)
                            Dim modYear As Integer = Microsoft.VisualBasic.DateAndTime.Year(modificdate)

                            Paste1Cell("C" & rowCount, modDay)
                            Paste1Cell("D" & rowCount, modMonth)
                            Paste1Cell("E" & rowCount, modYear)

                            Paste1Cell("F" & rowCount, .Item(i).SubItems(7).Text.Trim)
                            Paste1Cell("G" & rowCount, .Item(i).SubItems(8).Text.Trim)
                            Paste1Cell("H" & rowCount, .Item(i).SubItems(9).Text.Trim)
                            Paste1Cell("K" & rowCount, .Item(i).SubItems(10).Text.Trim)
                            Paste1Cell("L" & rowCount, .Item(i).SubItems(11).Text.Trim)
                            Paste1Cell("M" & rowCount, .Item(i).SubItems(12).Text.Trim)
                            Paste1Cell("N" & rowCount, .Item(i).SubItems(13).Text.Trim)
                            Paste1Cell("O" & rowCount, .Item(i).SubItems(14).Text.Trim)
                            Paste1Cell("P" & rowCount, .Item(i).SubItems(15).Text.Trim)

                            Dim InspectDate As DateTime = CDate(.Item(i).SubItems(16).Text.Trim)
                            Dim iDay As Integer = Microsoft.VisualBasic.DateAndTime.Day(InspectDate)
                            Dim iMonth As Integer = Microsoft.VisualBasic.DateAndTime.Month(InspectDate)
                            Dim iYear As Integer = Microsoft.VisualBasic.DateAndTime.Year(InspectDate)


                            Paste1Cell("Q" & rowCount, iDay)
                            Paste1Cell("R" & rowCount, iMonth)
                            Paste1Cell("S" & rowCount, iYear)

                            Paste1Cell("T" & rowCount, .Item(i).SubItems(17).Text.Trim)
                            Paste1Cell("U" & rowCount, .Item(i).SubItems(18).Text.Trim)
                            Paste1Cell("V" & rowCount, .Item(i).SubItems(19).Text.Trim)
                            Paste1Cell("W" & rowCount, .Item(i).SubItems(20).Text.Trim)
                            Paste1Cell("X" & rowCount, .Item(i).SubItems(21).Text.Trim)
                            Paste1Cell("Y" & rowCount, .Item(i).SubItems(22).Text.Trim)
                            Paste1Cell("Z" & rowCount, .Item(i).SubItems(23).Text.Trim)

                            Dim ClearDate As DateTime = CDate(.Item(i).SubItems(24).Text.Trim)
                            Dim cDay As Integer = Microsoft.VisualBasic.DateAndTime.Day(ClearDate)
                            Dim cMonth As Integer = Microsoft.VisualBasic.DateAndTime.Month(ClearDate)
                            Dim cYear As Integer = Microsoft.VisualBasic.DateAndTime.Year(ClearDate)

                            Paste1Cell("AA" & rowCount, cDay)
                            Paste1Cell("AB" & rowCount, cMonth)
                            Paste1Cell("AC" & rowCount, cYear)

                            ' Difference formulas are written as text, which Excel evaluates. For
                            ' row 4 this gives "=T4-Y4" in AD and "=U4-Z4" in AE.
                            Paste1Cell("AD" & rowCount, "=T" & rowCount & "-Y" & rowCount)
                            Paste1Cell("AE" & rowCount, "=U" & rowCount & "-Z" & rowCount)

                            rowCount = rowCount + 1
                            intCounter = intCounter + 1
                            rptTitleRow = rptTitleRow + 1
                        End If

                    Next
                End With

                With ExcelApp
                    .Sheets("Data").Select()
                    ' Selecting A1 leaves the saved workbook opening at the top of the Data sheet.
                    .Range("A1").Select()

                    ' Save must precede close; Quit then ends the Excel instance created for this
                    ' run.
                    clsMenu.ExcelSaveWorkBook(strRptPath)
                    clsMenu.ExcelCloseWorkBook(strRptPath)

                    .Quit()
                End With

                frmPrint.Close()
                bReturn = True

            Catch ex As Exception
                bReturn = False
                ' On failure, the status window is closed and Excel is quit with alerts off, so no
                ' save prompt blocks the quit; a failing quit is only logged.
                If frmPrint IsNot Nothing Then frmPrint.Close()
                Try
                    ExcelApp.DisplayAlerts = False
                    ExcelApp.Quit()
                Catch quitEx As Exception
                    LogMessage("SCAF RptMenu PrintRawData Quit, ", quitEx, True)
                End Try
                Dim st As StackTrace = New StackTrace(True)
                st = New StackTrace(ex, True)

                MainModule.WriteSupportLog("SCAF RptMenu PrintRawData, " & ex.Message & " Line: " & st.GetFrame(0).GetFileLineNumber().ToString)
                LogMessage("SCAF RptMenu PrintRawData, ", ex, True)
            Finally
                MainModule.WriteSupportLog("SCAF RptMenu PrintRawData_finally here ")
                LogMessage("SCAF RptMenu PrintRawData_finally here ")

                ' The COM reference is released and a collection is forced so the Excel process
                ' can exit even after an error.
                If ExcelApp IsNot Nothing Then
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                End If
                System.GC.Collect()

                frmPrint = Nothing
                ' clsMenu is cleared here, and again by PrintStart after this returns.
                clsMenu = Nothing
            End Try
        End If

        Return bReturn
    End Function

    ''' <summary>
    ''' Converts a time code to a whole number scaled by the head count. For example, "16:30" with 3
    ''' men gives 8 × 3 = 24 and "O/N" with 2 gives 40. Empty or unrecognised codes give 0.
    ''' </summary>
    Private Function GetstrTime(ByVal pstrTime As String, ByVal pNoOfMen As Integer) As Integer
        Dim strTmp As Integer = 0
        If pstrTime = "" Then
            strTmp = 0
        ElseIf pstrTime = "11:30" Then
            strTmp = 4 * pNoOfMen
        ElseIf pstrTime = "16:30" Then
            strTmp = 8 * pNoOfMen
        ElseIf pstrTime = "18:30" Then
            strTmp = 10 * pNoOfMen
        ElseIf pstrTime = "20:30" Then
            strTmp = 12 * pNoOfMen
        ElseIf pstrTime = "22:30" Then
            strTmp = 14 * pNoOfMen
        ElseIf pstrTime = "N/S" Then
            strTmp = 9 * pNoOfMen
        ElseIf pstrTime = "O/N" Then
            strTmp = 20 * pNoOfMen
        End If

        GetstrTime = strTmp

    End Function

    ''' <summary>
    ''' Maps an English month name or three-letter abbreviation to two digits, with a case-sensitive
    ''' match. Any other text returns an empty string, so the caller's yyyyMMdd number then holds
    ''' only year and day digits.
    ''' </summary>
    Private Function GetMonth(ByVal strMonth As String) As String
        Dim strTmp As String = ""
        If strMonth = "January" Or strMonth = "Jan" Then
            strTmp = "01"
        ElseIf strMonth = "February" Or strMonth = "Feb" Then
            strTmp = "02"
        ElseIf strMonth = "March" Or strMonth = "Mar" Then
            strTmp = "03"
        ElseIf strMonth = "April" Or strMonth = "Apr" Then
            strTmp = "04"
        ElseIf strMonth = "May" Then
            strTmp = "05"
        ElseIf strMonth = "June" Or strMonth = "Jun" Then
            strTmp = "06"
        ElseIf strMonth = "July" Or strMonth = "Jul" Then
            strTmp = "07"
        ElseIf strMonth = "August" Or strMonth = "Aug" Then
            strTmp = "08"
        ElseIf strMonth = "September" Or strMonth = "Sep" Then
            strTmp = "09"
        ElseIf strMonth = "October" Or strMonth = "Oct" Then
            strTmp = "10"
        ElseIf strMonth = "November" Or strMonth = "Nov" Then
            strTmp = "11"
        ElseIf strMonth = "December" Or strMonth = "Dec" Then
            strTmp = "12"
        End If

        Return strTmp

    End Function
    Private Function OKToPrint(ByVal pFormNo As String) As Boolean
        Dim iCount As Integer
        Dim bOkPrint As Boolean = False

        ' Linear, 1-based scan of the collection; the first trimmed match ends it, so duplicates
        ' make no difference.
        For iCount = 1 To ActiveClasses.Count
            If ActiveClasses.Item(iCount).trim = pFormNo.Trim Then
                bOkPrint = True
                Exit For
            End If
        Next
        OKToPrint = bOkPrint

    End Function
    Private Sub btnOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderButton.Click
        ' The folder path is quoted so spaces survive, and a trailing backslash is trimmed so it
        ' cannot escape the closing quote in the argument string.
        BackupRoot = "OpenFolder explorer"
        System.Diagnostics.Process.Start("explorer.exe", """" & MainModule.Settings.DataFolder.TrimEnd("\"c) & """")

    End Sub

    Private Sub rdbPrintAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllRadioButton.CheckedChanged
        ' Both radio handlers fire on a switch; each one acts only when its own button becomes
        ' checked, so the pickers are disabled for "All" and enabled for "Range".
        If AllRadioButton.Checked = True Then
            StartDatePicker.Enabled = False
            EndDatePicker.Enabled = False
        End If
    End Sub

    Private Sub rdbPrintRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RangeRadioButton.CheckedChanged
        If RangeRadioButton.Checked Then
            StartDatePicker.Enabled = True
            EndDatePicker.Enabled = True
        End If
    End Sub

    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartDatePicker.ValueChanged

    End Sub

    ''' <summary>
    ''' Writes one value or formula into the given address on the active sheet of ExcelApp.
    ''' </summary>
    Sub Paste1Cell(ByVal pCell As String, ByVal pValue As Object)
        Try

            ExcelApp.Range(pCell).value = pValue

        Catch existingEx As Exception
            WriteSupportLog("localcatch " & pCell & ": " & pValue)
            LogMessage("localcatch ", existingEx, True)
        End Try
    End Sub

End Class
