' Drives Microsoft Excel through COM automation for reports: it opens and saves workbooks, writes
' and pastes cell values, formats ranges and page setup, copies ranges between sheets, and shows a
' print preview. Every method works on the application object oEXCEL, which this class does not
' declare, so a running Excel instance must be assigned to it before any cell or workbook method
' is called. Most methods select a sheet or range first and then act on the selection or active
' sheet, so later calls depend on what earlier calls left selected. The constructor reads the
' installed Excel version to pick the save format that ExcelSaveWorkBook uses. The paste and copy
' methods retry failures through RetryOnce, whose shared flag limits each outer call to one extra
' attempt.
Imports TalmeLin.modMain
Imports System.IO
Imports ADODB
Imports Microsoft.Office.Interop

Public Class clsExcel
    ''' <summary>
    ''' File extension chosen by ExcelVersion; the caller appends it to file names, because
    ''' ExcelSaveWorkBook does not.
    ''' </summary>
    Dim ptyFileExt As String
    ''' <summary>
    ''' Excel file-format code passed to SaveAs by ExcelSaveWorkBook.
    ''' </summary>
    Dim ptyFileFormat As Int16
    ''' <summary>
    ''' True while RetryOnce is running a retry, so that a failure inside the retry does not start
    ''' another one.
    ''' </summary>
    Dim mRetrying As Boolean
    Public Property ExcelFileFormat() As Int16
        Get
            Return ptyFileFormat
        End Get
        Set(ByVal Value As Int16)
            ptyFileFormat = Value
        End Set
    End Property
    Public Property ExcelFileExt() As String
        Get
            Return ptyFileExt
        End Get
        Set(ByVal Value As String)
            ptyFileExt = Value
        End Set
    End Property

    ''' <summary>
    ''' Building the object reads the registry at once, so construction needs the
    ''' Excel.Application\CurVer key; OpenSubKey returns Nothing for an absent key and the next call
    ''' would then throw.
    ''' </summary>
    Public Sub New()
        ExcelVersion()
    End Sub
    ''' <summary>
    ''' Gets the major version from the CurVer default value and sets the save format to match. For
    ''' example, "Excel.Application.16" becomes "16", Val gives 16, which is not below 12, so the
    ''' format is xlExcel8; the extension is ".xls" in both branches.
    ''' </summary>
    Public Function ExcelVersion() As Int16
        Dim lRegKey, lRegKey2 As Microsoft.Win32.RegistryKey
        Dim mVersion As Int16
        Dim mFormat As String
        lRegKey = My.Computer.Registry.ClassesRoot.OpenSubKey("Excel.Application", False)
        lRegKey2 = lRegKey.OpenSubKey("CurVer", False)
        mFormat = lRegKey2.GetValue("").ToString()
        mFormat = Replace(mFormat, "Excel.Application.", "", , , CompareMethod.Text)
        mVersion = Val(mFormat)
        If mVersion < 12 Then
            ptyFileExt = ".xls"
            ptyFileFormat = -4143
        Else
            ptyFileExt = ".xls"
            ptyFileFormat = Excel.XlFileFormat.xlExcel8
        End If
        ExcelVersion = mVersion
    End Function
    '------------------------------------------------------------
    ' Function Name : ExcelAppExist
    ' Method        : Use to check excel Application has been install 
    '               : by creating excel application object.  
    ' Purpose       : Check Excel Apps is installed ?     
    '------------------------------------------------------------
    Public Function ExcelAppsExist() As Boolean
        Dim returncode As Boolean = True
        Try

            PlusLog("+TORRERO8:D: CE:ExcelAppsExist:~")
            oEXCEL = CreateObject("Excel.Application")
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oEXCEL)
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            oEXCEL = Nothing
            PlusLog("+TORRERO8:D: CE:ExcelAppsExist:x")
        Catch ex As Exception
            MsgBox("Excel Application Not Installed !!!", MsgBoxStyle.Information, msgtitle)
            A_log("TORRERO8:D: CE:ExcelAppsExist: ExError")
            A_log("", ex, True)
            returncode = False
        End Try
        Return returncode
    End Function
    ''' <summary>
    ''' Always returns True; a failed Open throws to the caller instead of returning False.
    ''' </summary>
    Public Function ExcelOpenWorkBook(ByVal pWkBookName As String) As Boolean
        Dim returncode As Boolean = True
        PlusLog("+TORRERO8:D: CE:  ExcelOpenWorkBook:~")
        oEXCEL.Workbooks.Open(FileName:=pWkBookName, ReadOnly:=False)
        PlusLog("+TORRERO8:D: CE:  ExcelOpenWorkBook:x")
        Return returncode
    End Function
    ''' <summary>
    ''' Saves the active workbook with the format picked in ExcelVersion. pFName is passed
    ''' unchanged, so its extension must already match; errors propagate and True is always
    ''' returned.
    ''' </summary>
    Public Function ExcelSaveWorkBook(ByVal pFName As String) As Boolean
        PlusLog("+TORRERO8:D: CE: ExcelSaveWorkBook: value " & ExcelFileFormat)
        oEXCEL.ActiveWorkbook.SaveAs(FileName:=pFName, FileFormat:=ExcelFileFormat, PassWord:="", WriteResPassword:="", ReadOnlyRecommended:=False, CreateBackup:=False)
        Return True
    End Function
    ' Function Name : Close workbook
    ' Method        : Use to close Excel work book
    ' Purpose       : Close Excel workbook     
    Public Sub ExcelCloseWorkBook()
        PlusLog("+TORRERO8:D: CE: ExcelCloseWorkBook:")
        oEXCEL.Workbooks.Close()
    End Sub
    ''' <summary>
    ''' Returns the cell's displayed, formatted text rather than its underlying value, and leaves
    ''' the cell selected.
    ''' </summary>
    Public Function ReadCell(ByVal strCell As String) As String
        oEXCEL.Range(strCell).Select()
        ReadCell = oEXCEL.ActiveCell.Text
    End Function
    ''' <summary>
    ''' The value is assigned as an R1C1 formula, so text beginning with "=" is evaluated, e.g.
    ''' "=R1C1" refers to A1; other values are stored as entered.
    ''' </summary>
    Public Sub WriteCell(ByVal pCell As String, ByVal pValue As Object)
        With oEXCEL
            .Range(pCell).Select()
            .ActiveCell.FormulaR1C1 = pValue
        End With

    End Sub
    ''' <summary>
    ''' Sets a plain centre header on the first worksheet of the active workbook, without the font
    ''' codes that InsertHeader adds.
    ''' </summary>
    Public Sub WriteCellHeader(ByVal pValue As Object)
        Dim xlsheet As Excel.Worksheet

        xlsheet = oEXCEL.Worksheets(1)
        With xlsheet
            .PageSetup.CenterHeader = pValue
        End With
    End Sub

    ''' <summary>
    ''' Failures such as overlapping merges are logged and swallowed, so callers get no signal.
    ''' </summary>
    Public Sub MergeCell(ByVal pCell As String)
        Try
            With oEXCEL
                .Range(pCell).Select()
                .Selection.Merge()
            End With
        Catch ex As Exception
            A_log("clsExcel: MergeCell: ExERROR:")
            A_log("", ex, True)
        End Try

    End Sub
    Public Sub SetColumnWidth(ByVal pColumn As String, ByVal pWidth As Double)
        With oEXCEL
            .Range(pColumn).Select()
            .Selection.ColumnWidth = pWidth
        End With
    End Sub
    ''' <summary>
    ''' Only contents are cleared; formatting and merges stay.
    ''' </summary>
    Public Sub DeleteCell(ByVal pCellRange As String)
        With oEXCEL
            .Range(pCellRange).Select()
            .Selection.ClearContents()
        End With
    End Sub
    ''' <summary>
    ''' Copies through the clipboard and the selection, so on return the target sheet is active and
    ''' the clipboard still holds the source range.
    ''' </summary>
    Public Sub CopyPasteCell(ByVal pSourceSheet As String, _
                             ByVal pSourceCellRange As String, _
                             ByVal pTargetSheet As String, _
                             ByVal pTargetCellRange As String)
        Try

            PlusLog("+TORRERO8:D:CE: CopyPasteCell:~")
            Clipboard.Clear()
            With oEXCEL
                .Sheets(pSourceSheet).Select()
                .Range(pSourceCellRange).Select()
                .Selection.Copy()
                .Sheets(pTargetSheet).Select()
                .Range(pTargetCellRange).Select()
                System.Threading.Thread.Sleep(100)
                .ActiveSheet.Paste()
            End With
            PlusLog("+TORRERO8:D:CE: CopyPasteCell:x")
        Catch ex As Exception
            ' A failure retries with the same arguments, but not from inside another retry. The
            ' failure is logged only after the retry returns.
            RetryOnce(Sub() CopyPasteCell(pSourceSheet, pSourceCellRange, pTargetSheet, pTargetCellRange))
            A_log("TORRERO8:CE:D: CopyPasteCell: EXError: ")
            A_log("", ex, True)

        End Try


    End Sub
    ''' <summary>
    ''' Pastes text through the clipboard into a cell of the active sheet; empty values are logged
    ''' and skipped before the clipboard is touched.
    ''' </summary>
    Public Sub PasteCell(ByVal pCell As String, ByVal pValue As Object)


        Try


            If pValue = "" Then
                A_log("TORRERO8:D: CE:PasteCell:2Argu:  Null value ")
                Exit Sub
            End If
            Clipboard.Clear()
            Clipboard.SetText(pValue)
            oEXCEL.Range(pCell).Select()
            System.Threading.Thread.Sleep(100)
            oEXCEL.ActiveSheet.Paste()
        Catch ex As Exception

            ' IndexOf(...) > 0 only matches when "failed" appears after the first character; a
            ' message starting with it falls through to the later branches.
            If ex.Message.ToLower.IndexOf("failed") > 0 Then
                RetryOnce(Sub() PasteCell(pCell, pValue))
                A_log("TORRERO8:D: CE:  PasteCell:2Argu: 1st", ex, True)
            ElseIf Not TypeOf ex Is System.Runtime.InteropServices.COMException OrElse CType(ex, System.Runtime.InteropServices.COMException).ErrorCode = -2146827284 Then
                Log("Error Paste Cell..." & ex.Message)
                A_log("TORRERO8:D:CE: PasteCell: 2Argu: 2nd")
                A_log("", ex, True)
                If ex.Message.ToLower.IndexOf("paste") > 0 Then
                    Log("Retrying..")
                    A_log("TORRERO8:D:CE: PasteCell: 2Argu: Retrying: 3rd bef")
                    RetryOnce(Sub() PasteCell(pCell, pValue))
                    A_log("TORRERO8:D:CE: PasteCell: 2Argu: Retrying: 3rd aft")
                    A_log("", ex, True)
                End If

            Else
                RetryOnce(Sub() PasteCell(pCell, pValue))
                PlusLog("TORRERO8:D:CE: PasteCell: 2Argu: lastelse" & pCell)
            End If


        End Try

    End Sub
    ' Runs a failed paste once more; a retry that fails again is not retried in turn.
    Private Sub RetryOnce(ByVal pPaste As Action)
        If mRetrying Then Exit Sub
        mRetrying = True
        Try
            pPaste()
        Finally
            mRetrying = False
        End Try
    End Sub
    ''' <summary>
    ''' Same as the two-argument overload, but selects pTargetSheet before pasting.
    ''' </summary>
    Public Sub PasteCell(ByVal pTargetSheet As String, ByVal pCell As String, ByVal pValue As Object)

        Try
            PlusLog("+TORRERO8:D: CE:PasteCell:3Argu:~" & pCell)
            If pValue = "" Then
                A_log("TORRERO8:D: CE: PasteCell:3Argu: Empty pvalue ")
                Exit Sub
            End If

            Clipboard.Clear()
            Clipboard.SetText(pValue)
            oEXCEL.Sheets(pTargetSheet).Select()
            oEXCEL.Range(pCell).Select()
            System.Threading.Thread.Sleep(100)
            oEXCEL.ActiveSheet.Paste()

            PlusLog("+TORRERO8:D: CE:PasteCell:3Argu:x")

        Catch ex As Exception

            If ex.Message.ToLower.IndexOf("failed") > 0 Then
                ' This fallback calls the two-argument overload directly, not through RetryOnce;
                ' that overload pastes into whatever sheet is active and has its own retry.
                PasteCell(pCell, pValue)
                A_log("TORRERO8:D: CE: PasteCell:3Argu", ex, True)
            ElseIf Not TypeOf ex Is System.Runtime.InteropServices.COMException OrElse CType(ex, System.Runtime.InteropServices.COMException).ErrorCode = -2146827284 Then
                Log("Error Paste Cell..." & ex.Message)
                A_log("TORRERO8:D: CE:PasteCell:3Argu: ", ex, True)
                If ex.Message.ToLower.IndexOf("paste") > 0 Then
                    Log("Retrying..")
                    A_log("TORRERO8:D: CE: PasteCell: 3Argu: retry:", ex, True)
                    PasteCell(pCell, pValue)
                End If

            Else
                RetryOnce(Sub() PasteCell(pTargetSheet, pCell, pValue))
                PlusLog("TORRERO8:D:CE: PasteCell: 3Argu: lastelse")
            End If

        End Try

    End Sub
    'pLoc- Left,Right or Center
    'pHdr- Header string
    Public Sub InsertHeader(ByVal pHdr As String, ByVal pLoc As String)
        ' Text starting with a digit gets a leading space; e.g. "2024 Report" becomes " 2024
        ' Report" after the size code.
        If pHdr <> "" AndAlso Char.IsDigit(pHdr(0)) Then pHdr = " " & pHdr
        With oEXCEL.ActiveSheet.PageSetup
            ' pLoc must be exactly "Left", "Center" or "Right", case included; any other value
            ' leaves the header unchanged.
            If pLoc = "Left" Then
                ' In Excel header codes, &"font,style" sets the font and &10 sets the size in
                ' points. Header text that begins with a digit gets a leading space so it is not
                ' read as part of that size.
                .LeftHeader = "&""Arial,Bold""&10" & pHdr
            ElseIf pLoc = "Center" Then
                ' The centre header uses 13 point, the side headers 10 point.
                .CenterHeader = "&""Arial,Bold""&13" & pHdr
            ElseIf pLoc = "Right" Then
                .RightHeader = "&""Arial,Bold""&10" & pHdr
            End If
        End With

    End Sub
    ''' <summary>
    ''' pHigh is passed straight to TopMargin, which Excel measures in points.
    ''' </summary>
    Public Sub SetTopMargin(ByVal pHigh As Double)

        With oEXCEL.ActiveSheet.PageSetup
            .TopMargin = pHigh
        End With

    End Sub
    'pLoc- Left,Right or Center
    'pFooter- Footer string
    Public Sub InsertFooter(ByVal pFooter As String, ByVal pLoc As String)
        ' Same digit guard as InsertHeader; all three footers use 9-point bold Arial.
        If pFooter <> "" AndAlso Char.IsDigit(pFooter(0)) Then pFooter = " " & pFooter

        With oEXCEL.ActiveSheet.PageSetup
            If pLoc = "Left" Then
                .LeftFooter = "&""Arial,Bold""&9" & pFooter
            ElseIf pLoc = "Center" Then
                .CenterFooter = "&""Arial,Bold""&9" & pFooter
            ElseIf pLoc = "Right" Then
                .RightFooter = "&""Arial,Bold""&9" & pFooter
            End If
        End With
    End Sub
    ' Function Name : InsertPageBreak
    ' Method        : Use to add page break in the spreadsheet
    ' Purpose       : Add Page Breaks     
    Public Sub InsertPageBreak(ByVal pCellRange As String)
        ' Adds a horizontal page break above the first row of pCellRange on the active sheet.
        With oEXCEL
            .ActiveSheet.HPageBreaks.Add(.Range(pCellRange))
        End With
    End Sub

    ''' <summary>
    ''' Does nothing, without any message, when the active sheet is not a worksheet or the file is
    ''' missing.
    ''' </summary>
    Public Sub InsertPicture(ByVal pCellRange As String, ByVal pFName As String, ByVal pRotation As String, ByVal pWidth As Integer, ByVal pHeight As Integer)
        With oEXCEL
            If TypeName(.ActiveSheet) = "Worksheet" Then
                If File.Exists(pFName) Then
                    Dim Sheet = .ActiveSheet.Shapes.AddPicture(Filename:=pFName, LinkToFile:=False, SaveWithDocument:=True, Left:=0, Top:=0, Width:=pWidth, Height:=pHeight)
                    With .Range(pCellRange)
                        Sheet.Top = .Top
                        ' The picture is aligned to the range's top and placed 2 points right of
                        ' its left edge.
                        Sheet.Left = .Left + 2
                    End With
                    If pRotation <> "" Then
                        ' Val reads the leading number, e.g. "90" gives 90 degrees; text that does
                        ' not start with a number gives 0.
                        Sheet.Rotation = Val(pRotation)
                    End If
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Autofits every column of the named sheet and leaves that sheet active with all cells
    ''' selected.
    ''' </summary>
    Public Sub AutoFitCell(ByVal pSheetName As String)
        With oEXCEL
            .Sheets(pSheetName).Select()
            .Cells.Select()
            .Cells.EntireColumn.AutoFit()
        End With
    End Sub
    ''' <summary>
    ''' intColorIdx is an index into the workbook palette, not an RGB value.
    ''' </summary>
    Public Sub SetCellFont(ByVal strCell As String, _
                           ByVal strFontName As String, _
                           ByVal intFontSize As Integer, _
                           ByVal blnBold As Boolean, _
                           ByVal intColorIdx As Integer)
        With oEXCEL
            .Range(strCell).Select()
            With .Selection.Font
                .Name = strFontName
                .Size = intFontSize
                .ColorIndex = intColorIdx
                .Bold = blnBold
            End With
        End With
    End Sub
    Public Sub SetCellAlignment(ByVal pCell As String, ByVal pAlignment As String)
        ' Starts with the value the "CENTER" case uses, so unrecognised text centres the cells;
        ' e.g. "r" becomes "R" and maps to the right-aligned value.
        Dim xlAlignment As Long = -4108
        Select Case pAlignment.ToUpper

            Case "LEFT", "L"
                xlAlignment = -4131
            Case "CENTER", "C"
                xlAlignment = -4108
            Case "RIGHT", "R"
                xlAlignment = -4152

        End Select

        With oEXCEL
            .Range(pCell).Select()
            .Selection.HorizontalAlignment = xlAlignment
        End With
    End Sub
    ''' <summary>
    ''' Both colours are Excel RGB values, red plus green*256 plus blue*65536, so 255 is pure red.
    ''' </summary>
    Public Sub SetCellColor(ByVal pCell As String, _
                            ByVal pForeColor As Integer, _
                            ByVal pBackColor As Integer)

        With oEXCEL
            .Range(pCell).Select()
            With .Selection.Font
                .Color = pForeColor
                .TintAndShade = 0
            End With
            With .Selection.Interior
                .Pattern = Excel.Constants.xlSolid
                .PatternColorIndex = Excel.Constants.xlAutomatic
                .Color = pBackColor
                .TintAndShade = 0
                .PatternTintAndShade = 0
            End With
        End With
    End Sub
    Public Sub SetSheetVisible(ByVal pSheetName As String, ByVal pShow As Boolean)

        With oEXCEL
            If pShow Then
                .Sheets(pSheetName).Visible = True
            Else
                ' Hiding goes through the selection so that ActiveWindow.SelectedSheets is only
                ' this sheet.
                .Sheets(pSheetName).Select()
                .ActiveWindow.SelectedSheets.Visible = False
            End If
        End With
    End Sub
    Public Sub SetRowHeight(ByVal pCell As String, ByVal pHeight As Double)

        With oEXCEL
            .Range(pCell).Select()
            .Selection.RowHeight = pHeight
        End With
    End Sub

    Public Sub AddChartTitle(ByVal pChartName As String, ByVal pTitle As String)
        ' Activating the named chart on the active sheet is what makes ActiveChart refer to it
        ' below.
        With oEXCEL.ActiveSheet.ChartObjects(pChartName)
            .Activate()
        End With

        oEXCEL.ActiveChart.ChartArea.Select()  ' select chart area
        With oEXCEL.ActiveChart
            .HasTitle = True
            .ChartTitle.Characters.Text = pTitle
        End With
    End Sub
    ''' <summary>
    ''' Opens the report in a fresh visible Excel instance, shows the print preview, then closes the
    ''' workbook without saving, quits and releases the instance.
    ''' </summary>
    Public Sub PreviewReport(ByVal pRptName As String, ByVal pSheetName As String)
        Dim xlsRptXL As New clsExcel
        Dim lCreated As Boolean = False

        Try

            PlusLog("+TORRERO8:D: PreviewReport:~ ")
            ' This replaces whatever oEXCEL held, and it is left Nothing afterwards, so no
            ' workbook opened earlier is reachable through it after this call.
            oEXCEL = CreateObject("Excel.Application")
            lCreated = True
            With oEXCEL
                PlusLog("+TORRERO8:D: PreviewReport: Middle 1")
                ' The helper instance works through the same oEXCEL, so it opens the workbook in
                ' the instance just created.
                If xlsRptXL.ExcelOpenWorkBook(pRptName) Then
                    PlusLog("+TORRERO8:D: PreviewReport: Middle 2")
                    If pSheetName <> "" Then
                        .Sheets(pSheetName).Select()
                    End If
                    .Visible = True
                    .WindowState = Excel.XlWindowState.xlMinimized
                    .WindowState = Excel.XlWindowState.xlMaximized 'Needed
                    .ActiveSheet.PrintPreview()
                End If
            End With
            With oEXCEL
                xlsRptXL.ExcelCloseWorkBookNoSave()
                .Quit()
            End With
            PlusLog("+TORRERO8:D: CE: PreviewReport: Middle 2 " & pRptName)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oEXCEL)
            oEXCEL = Nothing
            PlusLog("+TORRERO8:D: CE: PreviewReport:x " & pRptName)
        Catch ex As Exception
            Log("PreviewReport failure.." & ex.Message)
            A_log("TORRERO8:D:CE: PreviewReport: ExcepError")
            A_log("", ex, True)
            ' lCreated keeps cleanup from running when CreateObject itself failed; DisplayAlerts
            ' is turned off so closing does not prompt to save.
            If lCreated AndAlso oEXCEL IsNot Nothing Then
                Try
                    oEXCEL.DisplayAlerts = False
                    oEXCEL.Workbooks.Close()
                    oEXCEL.Quit()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(oEXCEL)
                Catch
                End Try
                oEXCEL = Nothing
            End If

        End Try

    End Sub

    Public Sub ExcelCloseWorkBookNoSave()
        oEXCEL.ActiveWorkbook.Close(savechanges:=False)
    End Sub

    ''' <summary>
    ''' Copies with Range.Copy and a destination range, so Excel writes the target directly; the
    ''' clipboard is cleared before and after, and the target sheet stays active.
    ''' </summary>
    Public Sub CopyPasteCellRange(ByVal strSourceSheet As String, _
                                  ByVal strSourceCellRange As String, _
                                  ByVal strTargetWorksheet As String, _
                                  ByVal strTargetCellRange As String)

        Dim xlSrcshet As Excel.Worksheet
        Dim xlSrcRange As Excel.Range
        Dim xlTargetShet As Excel.Worksheet
        Dim xlTargetRange As Excel.Range

        Try
            PlusLog("+TORRERO8:D: CE: CopyPasteCellRange~")
            Clipboard.Clear()
            oEXCEL.Sheets(strSourceSheet).Select()
            xlSrcshet = oEXCEL.ActiveSheet
            xlSrcRange = Nothing
            xlSrcRange = xlSrcshet.Range(strSourceCellRange)
            System.Threading.Thread.Sleep(100)
            oEXCEL.Sheets(strTargetWorksheet).Select()
            xlTargetShet = oEXCEL.ActiveSheet
            xlTargetRange = Nothing
            xlTargetRange = xlTargetShet.Range(strTargetCellRange)
            xlSrcRange.Copy(xlTargetRange)
            xlSrcshet = Nothing
            xlTargetShet = Nothing

            Clipboard.Clear()

            PlusLog("+TORRERO8:D: CE: CopyPasteCellRange:X")
        Catch ex As Exception
            ' As in CopyPasteCell, a failure retries with the same arguments, but not from inside
            ' another retry, and the error is logged after the retry returns.
            RetryOnce(Sub() CopyPasteCellRange(strSourceSheet, strSourceCellRange, strTargetWorksheet, strTargetCellRange))
            A_log("TORRERO8:D: CE: CopyPasteCellRange: EXError:")
            A_log("", ex, True)
        End Try
    End Sub

End Class
