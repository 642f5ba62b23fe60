' Drives an Excel application over late-bound COM calls to open, fill, format, preview, save and
' close workbooks. Most methods act on the ExcelApp reference rather than on anything passed in,
' so whichever instance, active workbook, active sheet and selection one call leaves behind is
' what the next call works on. The constructor reads the installed Excel version from the registry
' and picks the save format and extension that ExcelSaveWorkBook later uses. The clipboard-based
' paste methods share one flag so that a failed paste is retried once. Some methods log and
' swallow errors while others rethrow or let them propagate, so callers must know which kind they
' call.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Text.StringBuilder
Imports System.Threading
Imports clsUtilities
Imports DSLib


Public Class ExcelHelper


    ''' <summary>
    ''' Extension matching pFVer, set by ExcelVersion to ".xls" or ".xlsx"; it stays Nothing if the
    ''' version lookup fails.
    ''' </summary>
    Private pFExt As String
    ''' <summary>
    ''' Workbook format number passed to SaveAs as FileFormat; it stays 0 if the version lookup
    ''' fails.
    ''' </summary>
    Private pFVer As Short
    ''' <summary>
    ''' True only while RetryOnce is running a retry. Every paste method of this instance shares it,
    ''' so a retry in progress blocks nested retries from any of them.
    ''' </summary>
    Private pRetrying As Boolean
    '----------------------------------------------------
    Public Property FileFormat() As Short
        Get
            FileFormat = pFVer
        End Get
        Set(ByVal value As Short)
            pFVer = value
        End Set
    End Property
    Public Property FileExtension() As String
        Get
            FileExtension = pFExt
        End Get
        Set(ByVal value As String)
            pFExt = value
        End Set
    End Property
    '------------------------------------------------------
    Public Sub New()
        ' Runs the registry lookup up front so FileFormat and FileExtension are set before any
        ' save; the returned version number is discarded.
        ExcelVersion()
    End Sub
    '-------------------------------------------------------------------------------------------------------
    ' PURPOSE : Detect Excel Version Detected If Final Doc 8.0 Sp2
    '-------------------------------------------------------------------------------------------------------
    Public Function ExcelVersion() As Short
        ' Result stays 0 when the registry key is missing or unreadable, and pFExt and pFVer then
        ' keep their earlier values.
        ExcelVersion = 0
        Try
            WriteDebugLog("+ clsExcel : ExcelVersion~")
            ' Reads the CurVer default value, strips the prefix and converts the rest, so
            ' "Excel.Application.16" becomes "16" and then 16. A missing key makes OpenSubKey
            ' return Nothing, the chained call throws, and the Catch handles it.
            ExcelVersion = Val(Microsoft.VisualBasic.Strings.Replace(My.Computer.Registry.ClassesRoot.OpenSubKey("Excel.Application", False).OpenSubKey("CurVer", False).GetValue("").ToString, "Excel.Application.", "", 1, -1, CompareMethod.Text))
            ' Example: 11 selects ".xls" with -4143, while 12 and above, such as 16, select
            ' ".xlsx" with 51.
            If ExcelVersion < 12 Then
                pFExt = ".xls"
                pFVer = -4143
            Else
                pFExt = ".xlsx"
                pFVer = 51
            End If
            WriteDebugLog("+ clsExcel : ExcelVersion:x")
        Catch ex As Exception
            LogMessage("-@- ExcelVersion", ex, True)
        End Try
    End Function
    '-------------------------------------------------------------------------------------------------------
    ' PURPOSE : Detect Excel Application in existence?
    '-------------------------------------------------------------------------------------------------------
    Public Function ExcelAppsExist() As Boolean
        ' Assumes success; only an exception in the Try block turns the result to False, for
        ' instance when CreateObject cannot start Excel.
        ExcelAppsExist = True
        Try
            WriteDebugLog("+ clsExcel : ExcelAppsExist~")
            ' Starts a fresh Excel instance just to prove one can be created, replacing whatever
            ' ExcelApp held before.
            ExcelApp = CreateObject("Excel.Application")
            If Not ExcelApp.Workbooks Is Nothing Then
                ExcelApp.Workbooks.Close()
            End If
            WriteDebugLog("+ clsExcel : ExcelAppsExist:inMiddle@1")
            If Not ExcelApp Is Nothing Then
                ExcelApp.Quit()
                WriteDebugLog("+clsExcel : ExcelAppsExist:inMiddle@2")
            End If
            WriteDebugLog("+ clsExcel : ExcelAppsExist: b4 Catch")
        Catch ex As Exception
            LogMessage("-@- clsExcel : ExcelAppsExist: ", ex, True)
            ExcelAppsExist = False

        Finally
            ' Releases the COM object and forces a collection so the Excel process can exit.
            ' ExcelApp ends as Nothing, so a new instance is needed before other methods are used.
            If Not ExcelApp Is Nothing Then
                WriteDebugLog("+clsExcel : ExcelAppsExist: bef_ReleaseComObject")
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                WriteDebugLog("+clsExcel : ExcelAppsExist: bef_Collect")
                System.GC.Collect()
                WriteDebugLog("+clsExcel : ExcelAppsExist: aft_GC.Collect()")
                ExcelApp = Nothing
                WriteDebugLog("+clsExcel : ExcelAppsExist: AFT_objExcel = Nothing")
            End If
        End Try
        WriteDebugLog("+clsExcel : ExcelAppsExist:x")
    End Function
    '-------------------------------------------------------------------------------------------------------
    ' PURPOSE: Open Excel Work Book
    '-------------------------------------------------------------------------------------------------------
    Public Function ExcelOpenWorkBook(wkBookName As String) As Boolean
        WriteDebugLog("+clsExcel : ExcelOpenWorkBook~")
        ExcelOpenWorkBook = False
        Try
            If Not ExcelApp Is Nothing Then
                ' The opened workbook becomes the active workbook that ReadCell, WriteCell,
                ' ExcelSaveWorkBook and the other methods act on.
                ExcelApp.Workbooks.Open(FileName:=wkBookName)
            End If
            ' True whenever no exception occurs, including when ExcelApp is Nothing and nothing
            ' was opened.
            ExcelOpenWorkBook = True
        Catch ex As Exception
            LogMessage("-@- ExcelOpenWorkBook: " & wkBookName, ex, True)
            ' On failure the whole Excel instance is shut down and ExcelApp is set to Nothing, so
            ' later calls need a new instance; the user also sees a message box.
            If Not ExcelApp Is Nothing Then
                ExcelApp.Workbooks.Close()
                ExcelApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                System.GC.Collect()
                ExcelApp = Nothing
            End If
            WriteSupportLog("-@- Error Open Workbook.." & ex.Message)
            LogMessage("-@- Open wb Err", ex, True)
            MessageBox.Show("Error Open Workbook", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Function
    '-------------------------------------------------------------------------------------------------------
    ' PURPOSE: Save Excel Workbook
    '-------------------------------------------------------------------------------------------------------

    Public Function ExcelSaveWorkBook(mFilename As String) As Boolean
        WriteDebugLog("+clsExcel : ExcelSaveWorkBook~")
        ' Starts as True, so a Nothing ExcelApp also reports success; only an exception from
        ' SaveAs gives False.
        ExcelSaveWorkBook = True
        Try
            If Not ExcelApp Is Nothing Then
                ' Saves the active workbook under mFilename in the format ExcelVersion chose.
                ExcelApp.ActiveWorkbook.SaveAs(FileName:=mFilename, FileFormat:=FileFormat, PassWord:="", WriteResPassword:="", ReadOnlyRecommended:=False, CreateBackup:=False)
            End If
            WriteDebugLog("+ clsExcel : ExcelSaveWorkBook:x")
        Catch ex As Exception
            LogMessage("-@- ExcelSaveWorkBook:", ex, True)
            ExcelSaveWorkBook = False
        End Try
    End Function
    '-------------------------------------------------------------------------------------------------------
    ' PURPOSE: Close Excel Workbook
    '-------------------------------------------------------------------------------------------------------
    Public Sub ExcelCloseWorkBook(strWkBook As String)
        Try
            LogMessage("+clsExcel : ExcelCloseWorkBook~")
            If Not ExcelApp Is Nothing Then
                With ExcelApp
                    ' strWkBook is only tested for being non-empty; the workbook closed is always
                    ' the active one, whatever name is given.
                    If strWkBook.Length > 0 Then
                        .ActiveWorkbook.Close(savechanges:=True)
                    End If
                End With
            End If
            LogMessage("+clsExcel : ExcelCloseWorkBook:x")
        Catch ex As Exception
            LogMessage("-@- ExcelCloseWorkBook:", ex, True)
            ' Callers receive a plain Exception that carries only the original message.
            Throw New Exception(ex.Message)
        End Try
    End Sub
    Public Sub ExcelCloseWorkBookNoSave(strWkBook As String)
        LogMessage("+clsExcel : ExcelCloseWorkBookNoSave~")
        Try
            If Not ExcelApp Is Nothing Then
                With ExcelApp
                    If strWkBook.Length > 0 Then
                        ' Same as ExcelCloseWorkBook, except that changes are discarded.
                        .ActiveWorkbook.Close(savechanges:=False)
                    End If
                End With
            End If
            LogMessage("+clsExcel : ExcelCloseWorkBookNoSave:x")
        Catch ex As Exception
            LogMessage("-@- ExcelCloseWorkBookNoSave", ex, True)
            Throw New Exception(ex.Message)
        End Try
    End Sub
    Public Function ReadCell(strCell As String) As Object
        ' Returns "" when the cell cannot be read.
        ReadCell = ""
        Try
            With ExcelApp
                ' Selecting moves the active cell, so reading changes the selection as a side
                ' effect.
                .Range(strCell).Select()
                ' Text is the cell's displayed, formatted text, so a cell shown as "1,234.50"
                ' comes back in that form rather than as a number.
                ReadCell = .ActiveCell.Text
            End With
        Catch ex As Exception
            LogMessage("-@- ReadCell", ex, True)
        End Try
    End Function
    Public Sub WriteCell(strCell As String, varValue As Object)
        Try
            With ExcelApp
                .Range(strCell).Select()
                ' FormulaR1C1 stores plain values as they are and treats text starting with "=" as
                ' a formula in R1C1 notation.
                .ActiveCell.FormulaR1C1 = varValue
            End With
        Catch ex As Exception
            LogMessage("-@- WriteCell", ex, True)
        End Try
    End Sub
    Public Sub CopyPasteCell(strSourceCellRange As String, strTargetCellRange As String)
        Try
            ' Clearing first stops a stale clipboard entry from being pasted if the copy fails.
            Clipboard.Clear()
            ExcelApp.Range(strSourceCellRange).Select()
            ExcelApp.Selection.Copy()
            ExcelApp.Range(strTargetCellRange).Select()
            ' A short pause before pasting gives the copy time to reach the clipboard.
            Thread.Sleep(100)
            ExcelApp.ActiveSheet.Paste()
        Catch ex As Exception
            LogMessage("-@- CopyPasteCell", ex, True)
            ' A failed attempt runs once more. If the retry fails, it lands here again, RetryOnce
            ' sees pRetrying set and returns, so there are at most two attempts.
            RetryOnce(Sub() CopyPasteCell(strSourceCellRange, strTargetCellRange))
        End Try
    End Sub
    Public Sub PasteCell(strCell As String, varValue As Object)

        Try
            Clipboard.Clear()
            ' Empty values are skipped and the target cell is left untouched. A Nothing value
            ' makes ToString throw, which is logged, retried once and logged again.
            If varValue.ToString = "" Then
                WriteSupportLog("got skip ")
                LogMessage("Pastecell:2:got skip")
                Exit Sub
            End If
            ' The text goes through the clipboard and is pasted rather than assigned, so Excel
            ' parses it as it would parse pasted text.
            Clipboard.SetText(varValue)
            ExcelApp.Range(strCell).Select()
            Thread.Sleep(100)
            ExcelApp.ActiveSheet.Paste()
        Catch ex As Exception
            LogMessage("-@- PasteCell:2", ex, True)
            RetryOnce(Sub() PasteCell(strCell, varValue))
        End Try
    End Sub
    Public Sub PasteCell(pTargetSheet As String, pCell As String, pValue As Object)

        Try
            Clipboard.Clear()
            If pValue.ToString = "" Then
                WriteSupportLog("got skip ")
                LogMessage("PasteCell:3:got skip")
                Exit Sub
            End If
            Clipboard.SetText(pValue)
            ' The target sheet is selected first and stays active after the call.
            ExcelApp.Sheets(pTargetSheet).Select()
            ExcelApp.Range(pCell).Select()
            Thread.Sleep(100)
            ExcelApp.ActiveSheet.Paste()
        Catch ex As Exception
            LogMessage("-@- PasteCell:3:", ex, True)
            RetryOnce(Sub() PasteCell(pTargetSheet, pCell, pValue))
        End Try
    End Sub
    ' Runs a failed paste once more; a retry that fails again is not retried in turn.
    Private Sub RetryOnce(ByVal pPaste As Action)
        ' pRetrying is reset in Finally, so an exception from the retry still clears it for the
        ' next failure.
        If pRetrying Then Exit Sub
        pRetrying = True
        Try
            pPaste()
        Finally
            pRetrying = False
        End Try
    End Sub
    Public Sub InsertPageBreak(pCellRange As String)
        With ExcelApp
            ' Adds a horizontal page break on the active sheet, above the top row of pCellRange.
            .ActiveSheet.HPageBreaks.Add(.Range(pCellRange))
        End With
    End Sub

    Public Sub SetCellFont(strCell As String, strFontName As String, intFontSize As Integer, blnBold As Boolean, intColorIdx As Integer)
        Try
            With ExcelApp
                .Range(strCell).Select()
                With .Selection.Font
                    .Name = strFontName
                    .Size = intFontSize
                    .ColorIndex = intColorIdx
                    .Bold = blnBold
                End With
            End With
        Catch ex As Exception
            ' Logs the cell address and then the exception as two separate entries; the error is
            ' not passed on.
            LogMessage("-@- clsExcel: SetCellFont: ExERROR: " & strCell)
            LogMessage("", ex, True)
        End Try
    End Sub
    Public Sub AddChartTitle(pChartName As String, pTitle As String)

        ' Activating the chart object makes it ActiveChart, which the following lines rely on.
        With ExcelApp.ActiveSheet.ChartObjects(pChartName)
            .Activate()
        End With
        ExcelApp.ActiveChart.ChartArea.Select()
        With ExcelApp.ActiveChart
            .HasTitle = True
            .ChartTitle.Characters.Text = pTitle
        End With

    End Sub
    Public Sub PreviewReport(strRptName As String, Optional pSheetName As String = "")
        LogMessage("+clsExcel :  PreviewReport~")
        ' A second helper whose close method acts on the same ExcelApp; constructing it also
        ' rereads the Excel version.
        Dim xxx As New ExcelHelper


        Try
            ' Always starts a new Excel instance for the preview, replacing whatever ExcelApp
            ' held.
            ExcelApp = CreateObject("Excel.Application")
            With ExcelApp
                If ExcelOpenWorkBook(strRptName) = True Then
                    Dim I As Integer = 1
                    Dim pSheetExists As Boolean = False
                    ' Scans worksheets by index from 1, comparing trimmed names, and stops at the
                    ' first match.
                    While I <= .ActiveWorkBook.Worksheets.Count
                        With .ActiveWorkbook.Worksheets(I)
                            If .Name.ToString.Trim = pSheetName.Trim Then
                                pSheetExists = True
                                Exit While
                            End If
                        End With
                        I += 1
                    End While
                    ' An empty pSheetName, or one that was not found, throws, so a preview always
                    ' needs the name of an existing sheet.
                    If pSheetName <> "" And pSheetExists = True Then
                        .Sheets(pSheetName).Select()
                    Else
                        Throw New Exception("Invalid worksheet name for print preview.")
                    End If
                    .Visible = True
                    .WindowState = -4140 'xlMaximized
                    .WindowState = -4137 'xlNormal
                    .Sheets(pSheetName).PrintPreview()
                End If
                ' Once the preview call returns, every open workbook in this instance is closed.
                .Workbooks.Close()
            End With
            LogMessage("+clsExcel :  PreviewReport:x")
        Catch ex As Exception
            LogMessage("-@- PreviewReport:", ex, True)
            xxx.ExcelCloseWorkBookNoSave(strRptName)
            xxx = Nothing
            Throw New Exception(ex.Message)
        Finally
            ' Whatever happens, the instance is quit and released and ExcelApp ends as Nothing.
            If Not ExcelApp Is Nothing Then
                ExcelApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                System.GC.Collect()
                ExcelApp = Nothing
            End If
        End Try


    End Sub
    ''' <summary>
    ''' Setting ColumnWidth on a range sets it for every column the range touches, so "A1" resizes
    ''' all of column A.
    ''' </summary>
    Public Sub SetColumnWidth(pColumn As String, pWidth As Double)
        With ExcelApp
            .Range(pColumn).Select()
            .Selection.ColumnWidth = pWidth
        End With
    End Sub
    Public Sub InsertHeader(pHDR As String, pLOC As String)
        ' A leading digit would run into the font-size code: "2024 Report" would give "&102024
        ' Report". The added space keeps the size at 10 and prints " 2024 Report".
        If pHDR <> "" AndAlso Char.IsDigit(pHDR(0)) Then pHDR = " " & pHDR
        With ExcelApp.ActiveSheet.PageSetup
            ' Only "Left", "Center" or "Right" set a header, the centre at 13 points and the sides
            ' at 10; any other value leaves the page setup unchanged.
            If pLOC = "Left" Then
                .LeftHeader = "&" & Chr(34) & "Arial,Bold" & Chr(34) & "&10" & pHDR
            ElseIf pLOC = "Center" Then
                .CenterHeader = "&" & Chr(34) & "Arial,Bold" & Chr(34) & "&13" & pHDR
            ElseIf pLOC = "Right" Then
                .RightHeader = "&" & Chr(34) & "Arial,Bold" & Chr(34) & "&10" & pHDR
            End If
        End With
    End Sub
    Public Sub InsertFooter(pFOOTER As String, pLOC As String)
        ' Same leading-space rule as InsertHeader; all three footer positions use 9 points.
        If pFOOTER <> "" AndAlso Char.IsDigit(pFOOTER(0)) Then pFOOTER = " " & pFOOTER
        LogMessage("+clsExcel :  InsertFooter~")

        With ExcelApp.ActiveSheet.PageSetup
            If pLOC = "Left" Then
                .LeftFooter = "&" & Chr(34) & "Arial,Bold" & Chr(34) & "&9" & pFOOTER
            ElseIf pLOC = "Center" Then
                .CenterFooter = "&" & Chr(34) & "Arial,Bold" & Chr(34) & "&9" & pFOOTER
            ElseIf pLOC = "Right" Then
                .RightFooter = "&" & Chr(34) & "Arial,Bold" & Chr(34) & "&9" & pFOOTER
            End If
        End With
        LogMessage("+clsExcel :  InsertFooter:x")
    End Sub
    Public Sub InsertPicture(pCellRange As String, pFName As String, pRotation As String, pWidth As Integer, pHeight As Integer)
        LogMessage("+clsExcel :  InsertPicture~")
        Dim NewImage
        With ExcelApp
            ' A picture is added only when the active sheet is a worksheet and the file exists;
            ' otherwise the call does nothing and raises no error.
            If TypeName(.ActiveSheet) = "Worksheet" Then
                If File.Exists(pFName) Then
                    ' Embeds a copy of the image rather than linking to the file, sized to pWidth
                    ' by pHeight points at the sheet origin, then moves it below.
                    NewImage = .ActiveSheet.Shapes.AddPicture(Filename:=pFName, LinkToFile:=False, SaveWithDocument:=True, Left:=0, Top:=0, Width:=pWidth, Height:=pHeight)
                    With .Range(pCellRange)
                        NewImage.Top = .Top
                        ' Aligns the picture with the range's top edge, 2 points in from its left
                        ' edge.
                        NewImage.Left = .Left + 2
                        If pRotation <> "" Then
                            ' Val reads leading digits, so "90" gives 90 degrees and non-numeric
                            ' text gives 0.
                            NewImage.Rotation = Val(pRotation)
                        End If
                    End With
                End If
            End If
        End With
        NewImage = Nothing
        LogMessage("+clsExcel :  InsertPicture:x")
    End Sub
    Public Sub SetRowHeight(pCell As String, pHeight As Double)
        With ExcelApp
            .Range(pCell).Select()
            ' RowHeight applies to every row the address touches.
            .Selection.RowHeight = pHeight
        End With
    End Sub
    Public Sub CopyPasteCellRange(strSourceCellRange As String, strTargetCellRange As String)
        Try
            Clipboard.Clear()
            ' Uses early-bound Excel types, unlike the rest of the class, and works on the active
            ' sheet only.
            Dim oxlSheet As Excel.Worksheet = ExcelApp.ActiveSheet
            Dim currentsheet As Excel.Range = oxlSheet.Range(strSourceCellRange)
            Thread.Sleep(100)
            Dim targetrange As Excel.Range = Nothing
            targetrange = oxlSheet.Range(strTargetCellRange)
            ' Range.Copy with a destination copies straight into targetrange without going through
            ' the clipboard; the clipboard is still cleared before and after.
            currentsheet.Copy(targetrange)
            Clipboard.Clear()
        Catch ex As Exception
            LogMessage("-@- CopyPasteCellRange:", ex, True)
            RetryOnce(Sub() CopyPasteCellRange(strSourceCellRange, strTargetCellRange))
        End Try
    End Sub
    Public Function ExcelGetWorkBook() As Object
        LogMessage("+clsExcel :  ExcelGetWorkBook~")
        ' Returns Nothing when ExcelApp has no Workbooks collection; otherwise it returns the
        ' active workbook, which is Nothing if none is open.
        ExcelGetWorkBook = Nothing
        If Not ExcelApp.Workbooks Is Nothing Then
            ExcelGetWorkBook = ExcelApp.ActiveWorkbook
        End If
        LogMessage("+clsExcel :  ExcelGetWorkBook:x")
        ExcelGetWorkBook = ExcelGetWorkBook
    End Function
    Public Sub ExcelCloseWorkBook()
        ' Closes every workbook in the instance, unlike the overload that takes a name, which
        ' closes only the active one.
        ExcelApp.Workbooks.Close()
    End Sub
    Public Sub ExcelCloseWorkBookNoSave()
        ' Has no Try block, so errors reach the caller unchanged.
        ExcelApp.ActiveWorkbook.Close(savechanges:=False)
    End Sub
    Public Sub MergeCell(pCell As String)
        With ExcelApp
            .Range(pCell).Select()
            .Selection.Merge()
        End With
    End Sub
    Public Sub DeleteCell(pCellRange As String)
        With ExcelApp
            .Range(pCellRange).Select()
            ' ClearContents removes values and formulas but keeps formatting.
            .Selection.ClearContents()
        End With
    End Sub
    Public Sub DeleteWorkSheet(pWKSHEETNAME As String)
        With ExcelApp
            ' Alerts are turned off so Excel deletes the sheet without asking for confirmation.
            .Application.DisplayAlerts = False
            .Worksheets(pWKSHEETNAME).Delete()
            .Application.DisplayAlerts = True
        End With

    End Sub
    Public Sub AddWorkSheet(pWKNAME As String)
        With ExcelApp
            .Sheets.Add()
            ' The added sheet becomes the active sheet, and that sheet is the one renamed.
            .ActiveSheet.Select()
            ' With an empty name, the sheet keeps the name Excel gave it.
            If pWKNAME <> "" Then
                .ActiveSheet.Name = pWKNAME
            End If
            ' Leaves A1 of the new sheet selected.
            .Range("A1").Select()
        End With
    End Sub
    Public Sub CopyPasteCell(pSourceSheet As String, pSourceCellRange As String, pTargetSheet As String, pTargetCellRange As String)
        ' Unlike the two-range overload, this one has no error handling or retry, so failures
        ' reach the caller; the target sheet stays active.
        Clipboard.Clear()
        With ExcelApp
            .Sheets(pSourceSheet).Select()
            .Range(pSourceCellRange).Select()
            .Selection.Copy()
            .Sheets(pTargetSheet).Select()
            .Range(pTargetCellRange).Select()
            .ActiveSheet.Paste()
        End With
    End Sub
    Public Sub AutoFitCell(pSheetName As String)
        With ExcelApp
            .Sheets(pSheetName).Select()
            ' Autofits every column of the named sheet and leaves that sheet active with all cells
            ' selected.
            .Cells.Select()
            .Cells.EntireColumn.AutoFit()
        End With
    End Sub

    Public Sub SetCellAlignment(pCell As String, pAlignment As String)

        ' Defaults to centre, so an unrecognised value such as "middle" centres the cell.
        Dim I As Long = -4108
        ' Upper-casing makes the match case-insensitive: "r" becomes "R" and gives -4152.
        Dim pALIGN As String = pAlignment.ToUpper
        Select Case pALIGN
            Case "LEFT", "L"
                I = -4131
            Case "CENTER", "C"
                I = -4108
            Case "RIGHT", "R"
                I = -4152
        End Select
        With ExcelApp
            .Range(pCell).Select()
            .Selection.HorizontalAlignment = I
        End With

    End Sub
    Public Sub SetCellColor(pCell As String, pForeColor As Integer, pBackColor As Integer)
        With ExcelApp
            .Range(pCell).Select()
            With .Selection.Font
                ' TintAndShade 0 applies the given colour without lightening or darkening it.
                .Color = pForeColor
                .TintAndShade = 0
            End With
            With .Selection.Interior
                ' Pattern 1 with the back colour sets the cell's interior fill, with the pattern
                ' colour left automatic.
                .Pattern = 1
                .PatternColorIndex = -4105 'xlAutomatic
                .Color = pBackColor
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With
        End With

    End Sub
    Public Sub SetSheetVisible(pSheetName As String, pShow As Boolean)
        With ExcelApp
            ' Selecting the sheet makes it the selected sheet, and visibility is then set through
            ' that selection.
            .Sheets(pSheetName).Select()
            .ActiveWindow.SelectedSheets.Visible = pShow
        End With

    End Sub
End Class
