' Manages a paged grid of student records stored in the STUDLIST table for the current ClassType,
' and imports new records from an Excel workbook. An import makes three scans of the workbook in
' order. CheckDuplicate stops on a repeated or already stored key. ValidateExcelFile collects
' missing or malformed cells. Only when both pass does ImportStudentListAll read each row and
' insert the ones not already present. Each scan starts Excel into MainModule.ExcelApp, opens the
' file through objExcelRoles, then quits and releases both, so objExcelRoles must be recreated
' before the next scan. Paging state lives in TotalRecords, CurrentPage and PageCount; LoadLVWData
' fetches one page with a row-numbering query and enablePagination sets the navigation buttons
' from the same fields. MainModule.IsFirstRun works as the flag that tells a handler the table
' changed and the grid needs reloading.
Imports System.ComponentModel

Public Class ImportStudentForm
    ''' <summary>
    ''' Separator between the label and the value in the session header cells that ValidateExcelFile
    ''' checks.
    ''' </summary>
    Private Const pSplitChar = ":"

    Private Const cStudID = 1
    Private Const cStudName = 2
    Private Const cStudNRIC = 3
    Private objExcelRoles As ExcelHelper
    ''' <summary>
    ''' Keeps the last sorted column and its direction between header clicks, so a second click on
    ''' the same column can reverse it.
    ''' </summary>
    Private objListViewItemSorter As DataGridRowComparer

    '*** Declare variables to hold the number of records in the recordset. ***
    Public TotalRecords As Integer
    ''' <summary>
    ''' One-based number of the page shown in the grid; LoadLVWData derives its row window from it.
    ''' </summary>
    Public CurrentPage As Integer
    ''' <summary>
    ''' Number of pages for TotalRecords at the configured page size, or 0 when there are no
    ''' records.
    ''' </summary>
    Public PageCount As Integer

    ''' <summary>
    ''' Prepares the sorter and Excel helper, counts the records, works out the page count, builds
    ''' the grid columns, fills the page selector and sets the navigation buttons. The columns are
    ''' built before anything can add rows. Load itself does not call LoadLVWData.
    ''' </summary>
    Private Sub frmImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        objListViewItemSorter = New DataGridRowComparer
        objExcelRoles = New ExcelHelper

        CurrentPage = 1
        cbxPages.Text = CurrentPage.ToString

        TotalRecords = getTotRecords()
        MessageLabel.Text = "Total No. of Student Record(s) : " & TotalRecords

        ' Ceiling rounds a partial last page up. For example, 45 records with a page size of 20
        ' give 2.25, which becomes 3 pages.
        If TotalRecords > 0 Then
            '*** Calculating the total pages. ***
            PageCount = CInt(Math.Ceiling(TotalRecords / CDbl(MainModule.Settings.StulstPageSize)))
        Else
            PageCount = 0
        End If

        ' The columns must exist before any row is added, because LoadLVWData writes to cells 0 to
        ' 12 by index.
        LoadLVWHeader()

        ' Fills the selector with the numbers 1 to PageCount, or with a single 1 when there are no
        ' records.
        Call loadStuLstPages()

        Call enablePagination()

        ' Selects the first row only when the grid already holds rows, so an empty grid raises no
        ' index error.
        If ImportGrid.Rows.Count > 0 Then
            ImportGrid.Rows(0).Selected = True
        End If
    End Sub

    Private Sub frmImport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Drops the form's reference to the helper; Excel itself is released by each import scan.
        objExcelRoles = Nothing
    End Sub

    Private Sub cmdIMPORT0_Click(sender As Object, e As EventArgs) Handles ImportButton.Click
        ' A blank result means no file was chosen; in that case the message below is shown instead
        ' of importing.
        Dim strSelectedFile As String = MainModule.PickExcelFile(Application.StartupPath, 4)
        If strSelectedFile.Trim() <> "" Then
            ' ImportStudentListAll sets IsFirstRun once its insert loop completes. The reload
            ' below runs whenever the flag is set, and the flag is not reset in this handler.
            ImportStudentListAll(strSelectedFile, MainModule.Settings.ImpStudStartIndex)
            If MainModule.IsFirstRun Then
                TotalRecords = getTotRecords()
                ' Reloads the current page and then rebuilds the page list and button states from
                ' the new count.
                LoadLVWData(TotalRecords)
                Call loadStuLstPages()
                Call enablePagination()
            End If
            ' Skips the no-file message that follows.
            Exit Sub
        End If

        MessageBox.Show("Excel File For Import Not Selected !!!", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        MainModule.LogMessage("MB:- cmdIMPORT0: Excel File For Import Not Selected !!!")
    End Sub

    Private Sub cmdIMPORT1_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
        ' ClearStudentList deletes the selected rows and sets IsFirstRun only when the user
        ' confirms.
        ClearStudentList()

        If MainModule.IsFirstRun Then
            ' The rows are cleared first because LoadLVWData leaves the grid untouched when the
            ' page query returns nothing. Without this, deleting the last rows of a page would
            ' leave them on screen.
            ImportGrid.Rows.Clear()
            TotalRecords = getTotRecords()
            LoadLVWData(TotalRecords)
        End If
    End Sub

    Private Sub cmdIMPORT2_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Defines the 13 grid columns. Their positions are the cell indexes used by LoadLVWData, and
    ''' column 0 carries the RecNo that ClearStudentList reads.
    ''' </summary>
    Private Sub LoadLVWHeader()
        With ImportGrid
            .AutoGenerateColumns = False
            .AutoSize = False
            ' Setting ColumnCount on an unbound grid creates 13 plain text columns, indexed 0 to
            ' 12.
            .ColumnCount = 13

            Dim U As DataGridView = ImportGrid

            U.Columns(0).HeaderText = "S/No."
            ' The column stays in the grid, hidden, so its RecNo value remains readable.
            U.Columns(0).Visible = False

            U.Columns(1).HeaderText = "Index No."
            U.Columns(1).Width = 110
            U.Columns(2).HeaderText = "Name of School"
            U.Columns(2).Width = 220
            U.Columns(3).HeaderText = "ID/NRIC"
            U.Columns(3).Width = 120
            U.Columns(4).HeaderText = "Name of Student"
            U.Columns(4).Width = 220
            U.Columns(5).HeaderText = "Year"
            U.Columns(5).Width = 60
            U.Columns(6).HeaderText = "Level"
            U.Columns(6).Width = 90
            U.Columns(7).HeaderText = "Language"
            U.Columns(7).Width = 120
            U.Columns(8).HeaderText = "Class"
            U.Columns(8).Width = 100
            U.Columns(9).HeaderText = "Stream"
            U.Columns(9).Width = 100
            U.Columns(10).HeaderText = "Organization"
            U.Columns(10).Width = 320
            U.Columns(11).HeaderText = "Centre"
            U.Columns(11).Width = 120
            U.Columns(12).HeaderText = "Date/Time Recorded"
            U.Columns(12).Width = 200
        End With
    End Sub

    ''' <summary>
    ''' Fetches the rows of CurrentPage for the current ClassType and refreshes the label and
    ''' PageCount. iTotRec only feeds the label and the page count; the rows come from the page
    ''' query.
    ''' </summary>
    Private Sub LoadLVWData(ByRef iTotRec As Integer)
        '----------------------------------------------------------------------
        'Purpose: Display a page of data on the grid
        'Input  : Total number of records
        'Output : Page of data on the grid
        '----------------------------------------------------------------------
        Dim objRs As ADODB.Recordset
        Dim vSQL As String
        Dim x_lowerRowData As Integer = CurrentPage
        Dim x_upperRowData As Integer = x_lowerRowData + MainModule.Settings.StulstPageSize

        ' For example, a page size of 20 and CurrentPage 3 give a lower bound of 40 and an upper
        ' bound of 60, so rows numbered 41 to 60 are shown.
        x_lowerRowData = MainModule.Settings.StulstPageSize * (CurrentPage - 1)
        x_upperRowData = x_lowerRowData + MainModule.Settings.StulstPageSize

        Me.Cursor = Cursors.WaitCursor

        Dim strAcademicYr As String = If(MainModule.Settings.YearKeyField.Trim = "txtAcademicYr", MainModule.ClassInfo.Room.Trim, MainModule.ClassInfo.SubjectCode.Trim)

        ' ClassType is the only filter. The ORDER BY sits inside the derived tables built below
        ' and does not decide the row numbers.
        vSQL = "SELECT * FROM STUDLIST WHERE ClassType = ? "
        vSQL = vSQL & "ORDER BY StudIndexNo,Yr,StudLevel,LanguageCD "

        objRs = New ADODB.Recordset

        ' The base query appears twice, once as orig and once as tmp. Each row's rwno is the count
        ' of filtered rows whose RecNo is at or below its own, which numbers the rows 1, 2, 3 in
        ' RecNo order. The outer WHERE then keeps rwno above the lower bound and up to the upper
        ' bound. Both bounds are integers computed above, so they are concatenated as text.
        vSQL = "select * from (select orig.*,(select count(recno) from (" & vSQL & ") as tmp where tmp.recno<=orig.recno) as rwno from (" & vSQL & ") as orig order by orig.recno) as lst where rwno>" & x_lowerRowData & " And rwno<=" & x_upperRowData & " "

        Dim objCmd As ADODB.Command = NewCommand(vSQL)
        ' The base query with its one placeholder is embedded twice, so the command needs two
        ' ClassType parameters, bound in the order they appear.
        objCmd.Parameters.Append(TextParameter(objCmd, MainModule.ClassInfo.ClassType))
        objCmd.Parameters.Append(TextParameter(objCmd, MainModule.ClassInfo.ClassType))
        ' The recordset is opened through the command so the bound parameters apply.
        objRs.Open(objCmd, Type.Missing, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

        '*** Clear grid. ***
        If objRs.EOF = False Then

            ' The grid is cleared only when the page has rows; an empty result leaves the previous
            ' rows in place.
            ImportGrid.Rows.Clear()

            '*** Load new data from recordset. ***
            Dim iNdx As Integer
            iNdx = 0

            Do While objRs.EOF = False

                ' Rows.Add appends an empty row. Because the grid was emptied first, the new row
                ' is always at index iNdx.
                ImportGrid.Rows.Add()

                ' RecNo goes into hidden column 0, where ClearStudentList reads it back. A
                ' database Null turns into an empty string through ToString.
                ImportGrid.Rows(iNdx).Cells(0).Value = objRs.Fields("RecNo").Value.ToString()
                ImportGrid.Rows(iNdx).Cells(1).Value = objRs.Fields("StudIndexNo").Value.ToString()
                ImportGrid.Rows(iNdx).Cells(2).Value = objRs.Fields("SchoolName").Value.ToString()
                ImportGrid.Rows(iNdx).Cells(3).Value = objRs.Fields("StudNRIC").Value.ToString()
                ImportGrid.Rows(iNdx).Cells(4).Value = objRs.Fields("StudName").Value.ToString()
                ImportGrid.Rows(iNdx).Cells(5).Value = objRs.Fields("Yr").Value.ToString()
                ImportGrid.Rows(iNdx).Cells(6).Value = objRs.Fields("StudLevel").Value.ToString()
                ImportGrid.Rows(iNdx).Cells(7).Value = objRs.Fields("LanguageCD").Value.ToString()
                ImportGrid.Rows(iNdx).Cells(8).Value = objRs.Fields("StudClass").Value.ToString()
                ImportGrid.Rows(iNdx).Cells(9).Value = objRs.Fields("Stream").Value.ToString()
                ImportGrid.Rows(iNdx).Cells(10).Value = objRs.Fields("Org").Value.ToString()
                ImportGrid.Rows(iNdx).Cells(11).Value = objRs.Fields("Centre").Value.ToString()
                ImportGrid.Rows(iNdx).Cells(12).Value = objRs.Fields("DateRecorded").Value.ToString()

                iNdx = iNdx + 1
                objRs.MoveNext()
            Loop

        End If

        MessageLabel.Text = "Total No. of Student Record(s) : " & iTotRec

        ' Recomputes PageCount with the same rounding as Load, using the count passed in.
        If iTotRec > 0 Then
            '*** Calculating the total pages. ***
            PageCount = CInt(Math.Ceiling(iTotRec / CDbl(MainModule.Settings.StulstPageSize)))
        Else
            PageCount = 0
        End If

        objRs.Close()
        objRs = Nothing

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs the duplicate check, then validation, then the insert pass. It returns an empty string
    ''' after a completed import. When a check fails it returns that check's error text. It returns
    ''' the exception message when the import throws, and a fixed message when a configured cell
    ''' cannot be read.
    ''' </summary>
    Public Function ImportStudentListAll(selectedFile As String, importStartIndex As Integer) As String
        Dim iNdx As Integer
        Dim strSQL As String
        Dim strStudNRIC As String = ""
        Dim strStudName As String = ""
        Dim blnOk As Boolean = True

        Dim strNRIC As String = ""
        Dim strClass As String = ""
        Dim strYear As String = ""
        Dim strLevel As String = ""
        Dim strLanguage As String = ""
        Dim strSchool As String = ""
        Dim strStream As String = ""
        Dim strOrg As String = ""
        Dim strCentre As String = ""

        ' Default academic year from the class info; every row read below overwrites it.
        Dim strAcademicYr As String = If(MainModule.Settings.YearKeyField.Trim = "txtAcademicYr", MainModule.ClassInfo.Room.Trim, MainModule.ClassInfo.SubjectCode.Trim)

        Dim strAllErrorMsg As String = ""
        Dim strFile As String

        strFile = selectedFile

        ' CheckDuplicate opens the workbook through objExcelRoles without creating it, so a helper
        ' must exist before the call.
        objExcelRoles = New ExcelHelper
        ' CheckDuplicate returns True when it found a problem. ValidateExcelFile returns its error
        ' text, which is empty when the file passed.
        If Not (CheckDuplicate(strAllErrorMsg, strFile)) Then
            If ValidateExcelFile(strAllErrorMsg, strFile) = "" Then
                ' Both checks set objExcelRoles to Nothing after releasing Excel, so a fresh
                ' helper is needed for the insert pass.
                objExcelRoles = New ExcelHelper

                'Start inserting records
                If blnOk Then

                    MessageLabel.Text = "Extracting Student List, Please Wait ...."
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    Try
                        ' The Excel instance is held in MainModule.ExcelApp for the whole
                        ' import and is released in Finally.
                        MainModule.ExcelApp = CreateObject("Excel.Application")
                        objExcelRoles.ExcelOpenWorkBook(strFile)

                        Dim sChar As String = ""
                        Dim id_strChar As String = ""
                        Dim name_strChar As String = ""
                        Dim nric_strChar As String = ""
                        Dim hdr_strChar As String = ""

                        Dim blnReadCellSuccess As Boolean = True

                        ' Rows are read from the given start index up to a fixed limit of 16000.
                        ' The loop normally ends earlier, at the first row with a blank index
                        ' number.
                        For iNdx = importStartIndex To 16000
                            ' A non-blank StudImpCellSeq switches to configured columns. In that
                            ' layout school, stream, organisation and centre are never read and
                            ' stay empty for every row.
                            If MainModule.Settings.StudImpCellSeq.Trim() <> "" Then
                                Try
                                    ' The import loop treats StudImpCellSeq as a "|" separated list
                                    ' of column letters. With four entries it reads id, name, NRIC
                                    ' and a fourth column; otherwise it reads only the first two.
                                    If MainModule.Settings.StudImpCellSeq.Trim().Split("|").Count = 4 Then
                                        sChar = "A"
                                        id_strChar = MainModule.Settings.StudImpCellSeq.Trim().Split("|").GetValue(0).ToString
                                        name_strChar = MainModule.Settings.StudImpCellSeq.Trim().Split("|").GetValue(1).ToString
                                        nric_strChar = MainModule.Settings.StudImpCellSeq.Trim().Split("|").GetValue(2).ToString
                                        hdr_strChar = MainModule.Settings.StudImpCellSeq.Trim().Split("|").GetValue(3).ToString

                                        strNRIC = CStr(objExcelRoles.ReadCell(nric_strChar & iNdx))
                                        strAcademicYr = CStr(objExcelRoles.ReadCell(hdr_strChar & iNdx))
                                    Else
                                        sChar = "A"
                                        id_strChar = MainModule.Settings.StudImpCellSeq.Trim().Split("|").GetValue(0).ToString
                                        name_strChar = MainModule.Settings.StudImpCellSeq.Trim().Split("|").GetValue(1).ToString
                                        'read current value of academic year
                                        strAcademicYr = CStr(objExcelRoles.ReadCell(sChar & iNdx))
                                    End If

                                    'read index no. and student name
                                    strStudNRIC = CStr(objExcelRoles.ReadCell(id_strChar & iNdx))
                                    strStudName = CStr(objExcelRoles.ReadCell(name_strChar & iNdx))
                                    ' Year, level, language and class come from F to I, as without
                                    ' configured columns.
                                    strYear = CStr(objExcelRoles.ReadCell("F" & iNdx))
                                    strLevel = CStr(objExcelRoles.ReadCell("G" & iNdx))
                                    strLanguage = CStr(objExcelRoles.ReadCell("H" & iNdx))
                                    strClass = CStr(objExcelRoles.ReadCell("I" & iNdx))

                                Catch ex As Exception
                                    ' A read failure here only sets the flag; the check after the
                                    ' branch ends the import.
                                    blnReadCellSuccess = False
                                End Try
                            Else
                                sChar = "A"
                                id_strChar = "B"
                                name_strChar = "E"
                                'read current value of academic year
                                strAcademicYr = CStr(objExcelRoles.ReadCell(sChar & iNdx))
                                'read index no. and student name
                                strStudNRIC = CStr(objExcelRoles.ReadCell(id_strChar & iNdx))
                                strStudName = CStr(objExcelRoles.ReadCell(name_strChar & iNdx))
                                strYear = CStr(objExcelRoles.ReadCell("F" & iNdx))
                                strLevel = CStr(objExcelRoles.ReadCell("G" & iNdx))
                                strLanguage = CStr(objExcelRoles.ReadCell("H" & iNdx))
                                strClass = CStr(objExcelRoles.ReadCell("I" & iNdx))
                                strSchool = CStr(objExcelRoles.ReadCell("C" & iNdx))
                                strNRIC = CStr(objExcelRoles.ReadCell("D" & iNdx))
                                strClass = CStr(objExcelRoles.ReadCell("I" & iNdx))
                                strStream = CStr(objExcelRoles.ReadCell("J" & iNdx))
                                strOrg = CStr(objExcelRoles.ReadCell("K" & iNdx))
                                strCentre = CStr(objExcelRoles.ReadCell("L" & iNdx))
                            End If

                            ' Returning from inside the Try still runs the Finally block, so Excel
                            ' is quit and released. Rows already inserted before the failure stay
                            ' in the table.
                            If blnReadCellSuccess = False Then
                                MainModule.LogMessage("MB:- ImportStudentListAll: Import Student List Unsuccessful for cell read undefined. Please contact system administrator.")
                                MessageBox.Show("Import Student List Unsuccessful for cell read undefined. Please contact system administrator.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return "Import Student List Unsuccessful for cell read undefined. Please contact system administrator."
                            End If

                            'stop at the first row without an index no.
                            If strStudNRIC.Trim = "" Then
                                Exit For
                            End If

                            ' TrimNric keeps only the last four characters, so "ABCDEFGH" becomes
                            ' "EFGH". A value shorter than four characters is kept whole.
                            If MainModule.Settings.TrimNric Then
                                strNRIC = Strings.Right(strNRIC, 4).Trim
                            End If

                            With MainModule.ClassInfo
                                ' A row is inserted only when no STUDLIST row matches its index
                                ' no., year, level and language. A match adds a line to
                                ' strAllErrorMsg instead of stopping the import.
                                If Not (MainModule.ScanControl.StudIDExist("STUDLIST", strStudNRIC, strYear, strLevel, strLanguage)) Then
                                    ' The parameters are positional, so the Append order below
                                    ' must follow this column list, from ClassType first to
                                    ' DateRecorded last.
                                    strSQL = "INSERT INTO STUDLIST " & _
                                        "(ClassType,Yr,StudLevel,LanguageCD,StudIndexNo,StudName,StudNRIC,AcademicYr,SchoolName,StudClass,Stream,Org,Centre,DateRecorded) " & _
                                        "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?) "
                                    Dim objCmd As ADODB.Command = NewCommand(strSQL)
                                    objCmd.Parameters.Append(TextParameter(objCmd, .ClassType))
                                    ' Year is stored as a Double through Val, which reads leading
                                    ' digits: "2024" and "2024a" both give 2024, and a non-numeric
                                    ' cell gives 0.
                                    objCmd.Parameters.Append(objCmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, Val(strYear)))
                                    objCmd.Parameters.Append(TextParameter(objCmd, strLevel))
                                    objCmd.Parameters.Append(TextParameter(objCmd, strLanguage))
                                    objCmd.Parameters.Append(TextParameter(objCmd, strStudNRIC.Trim))
                                    objCmd.Parameters.Append(TextParameter(objCmd, strStudName.Trim))
                                    objCmd.Parameters.Append(TextParameter(objCmd, strNRIC.Trim))
                                    ' AcademicYr takes the academic year read for the row.
                                    objCmd.Parameters.Append(TextParameter(objCmd, strAcademicYr.Trim))
                                    objCmd.Parameters.Append(TextParameter(objCmd, strSchool.Trim))
                                    objCmd.Parameters.Append(TextParameter(objCmd, strClass.Trim))
                                    objCmd.Parameters.Append(TextParameter(objCmd, strStream.Trim))
                                    objCmd.Parameters.Append(TextParameter(objCmd, strOrg.Trim))
                                    objCmd.Parameters.Append(TextParameter(objCmd, strCentre.Trim))
                                    ' DateRecorded is the time of the insert, not a value taken
                                    ' from the sheet.
                                    objCmd.Parameters.Append(objCmd.CreateParameter("", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, Now))
                                    objCmd.Execute()
                                Else
                                    strAllErrorMsg = strAllErrorMsg & strStudNRIC & " Student exists in database for " & strYear & "," & strLevel & "," & strLanguage & vbNewLine
                                End If
                            End With
                        Next

                        ' Tells the caller to reload the grid. It is set even when every row was
                        ' skipped as already existing.
                        MainModule.IsFirstRun = True

                        ' Rows skipped as already stored are listed in a modal dialog before the
                        ' completion message.
                        If strAllErrorMsg.Trim <> "" Then
                            Dim frm_Dup_Record_ErrMsg As New ScanErrorForm2
                            frm_Dup_Record_ErrMsg.StartPosition = FormStartPosition.CenterParent
                            frm_Dup_Record_ErrMsg.CaptionLabel.Text = "Student Import Errors :-"
                            frm_Dup_Record_ErrMsg.MessageBox.Text = "Import File : " & MainModule.GetFileName(strFile) & vbNewLine & vbNewLine & "Encountered Following Errors For Your Notification." & vbNewLine & vbNewLine & strAllErrorMsg
                            frm_Dup_Record_ErrMsg.ShowDialog(Me)
                            frm_Dup_Record_ErrMsg.Dispose()
                        End If

                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        ' Shown after any completed loop, including one where some rows were
                        ' skipped.
                        MessageBox.Show("Import Student List Completed Successfully", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MainModule.LogMessage("MB:- Import Student List Completed Successfully")

                        ' Cleared so that a completed import returns an empty string to the
                        ' caller.
                        strAllErrorMsg = ""

                    Catch ex As Exception
                        ' The exception message becomes the return value; rows inserted before the
                        ' exception remain.
                        strAllErrorMsg = ex.Message
                        MessageBox.Show("Import Student List Failed Due To The Following," & vbNewLine & strAllErrorMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        MainModule.LogMessage("MB:-Import Student List Failed Due To The Following," & strAllErrorMsg)
                        MainModule.LogMessage("ImportStudentListAll", ex, True)
                    Finally
                        ' Closes the workbooks, quits Excel and releases its COM object.
                        ' GC.Collect then finalizes leftover runtime callable wrappers so the
                        ' Excel process can end.
                        If MainModule.ExcelApp IsNot Nothing Then
                            MainModule.ExcelApp.Workbooks.Close()
                            MainModule.ExcelApp.Quit()
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(MainModule.ExcelApp)
                            MainModule.WriteDebugLog("+ frmImport:ValidateExcelFile: bef_GC.Collect")
                            GC.Collect()
                            MainModule.WriteDebugLog("+ frmImport:ValidateExcelFile: aft_GC.Collect")
                            objExcelRoles = Nothing
                            MainModule.ExcelApp = Nothing
                        End If
                    End Try
                End If
            Else
                MessageBox.Show("Import Student List Failed Due To The Following" & vbNewLine & "Discrepancies Found In The Excel File" & vbNewLine & vbNewLine & strAllErrorMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                MainModule.LogMessage("MB:_Import Student List Failed Due To The Following. Discrepancies Found In The Excel File" & strAllErrorMsg)
            End If
        Else
            MessageBox.Show("Import Student List Failed Due To The Following" & vbNewLine & "Duplicate Found In The Excel File" & vbNewLine & vbNewLine & strAllErrorMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            MainModule.LogMessage("MB:-Import Student List Failed Due To The Following. Duplicate Found In The Excel File" & strAllErrorMsg)
        End If

        ' After a failed check this still holds the duplicate or validation text.
        Return strAllErrorMsg
    End Function

    ''' <summary>
    ''' Checks the optional session header and every detail row, appending one line per problem and
    ''' continuing past problem rows. Only an unreadable configured layout stops the scan early. It
    ''' returns the collected text, which is empty when the file passes, and strErrMsg holds the
    ''' same text for the caller.
    ''' </summary>
    Private Function ValidateExcelFile(ByRef strErrMsg As String, ByVal pstrFile As String) As String
        Dim iNdx As Integer

        Dim strYear As String = ""
        Dim strLevel As String = ""
        Dim strLanguage As String = ""
        Dim strClass As String = ""

        ' This is the first header row, used only by the session header check.
        Dim intMaxRows As Integer = MainModule.Settings.SessionImpStartIndex

        ' Starts its own Excel instance and helper, separate from the ones CheckDuplicate already
        ' released.
        MainModule.ExcelApp = CreateObject("Excel.Application")
        objExcelRoles = New ExcelHelper
        objExcelRoles.ExcelOpenWorkBook(pstrFile)

        ' Starts from an empty message so earlier text from the caller is not carried into the
        ' result.
        strErrMsg = ""

        Dim sChar As String = ""
        Dim hdr_strChar As String = ""
        Dim det_strChar As String = ""
        Dim strCellValue As String = ""
        Dim blnReadCellSuccess As Boolean = True
        Dim strArg1 As String = ""
        Dim strArg2 As String = ""

        ' The header occupies four rows in column A starting at SessionImpStartIndex, each written as "Label:
        ' value" and split on pSplitChar. For example, "Year: 2024" gives the value "2024".
        If MainModule.Settings.IsSessionImport Then
            'Check the header section
            For i As Integer = intMaxRows To intMaxRows + 3
                If i = intMaxRows Then
                    'first header line contains "Year:" text and "yyyy" value.
                    strCellValue = CStr(objExcelRoles.ReadCell("A" & i))
                    strArg1 = MainModule.SplitAndGet(strCellValue, pSplitChar, 0)
                    ' An en dash is turned into a hyphen before the length check. The year must be
                    ' 1 to 4 characters, so "2024" passes and "2024-25", at 7 characters, is
                    ' rejected.
                    strArg2 = MainModule.SplitAndGet(strCellValue, pSplitChar, 1).Replace("–", "-")
                    strArg2 = strArg2.Trim

                    If strArg2.Trim = "" Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Year Is Missing" & vbNewLine
                    ElseIf strArg2.Trim.Length > 4 Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Invalid Year Length" & vbNewLine
                    End If
                End If

                If i = intMaxRows + 1 Then
                    'second header line contains "Level:" text and its value.
                    strCellValue = CStr(objExcelRoles.ReadCell("A" & i))
                    strArg1 = MainModule.SplitAndGet(strCellValue, pSplitChar, 0)
                    strArg2 = MainModule.SplitAndGet(strCellValue, pSplitChar, 1)
                    strArg2 = strArg2.Trim

                    If strArg2.Trim = "" Then
                        ' The message uses the label text before the separator, so it names
                        ' whatever the sheet calls that line.
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - " & strArg1 & " Is Missing" & vbNewLine
                    ElseIf strArg2.Trim.Length > 50 Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Invalid " & strArg1 & " Length" & vbNewLine
                    End If
                End If

                If i = intMaxRows + 2 Then
                    'third header line contains "Language:" text and its value.
                    strCellValue = CStr(objExcelRoles.ReadCell("A" & i))
                    strArg1 = MainModule.SplitAndGet(strCellValue, pSplitChar, 0)
                    strArg2 = MainModule.SplitAndGet(strCellValue, pSplitChar, 1)
                    strArg2 = strArg2.Trim

                    If strArg2.Trim = "" Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Language Is Missing" & vbNewLine
                    ElseIf strArg2.Trim.Length > 50 Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Invalid Language Length" & vbNewLine
                    End If
                End If

                If i = intMaxRows + 3 Then
                    'fourth header line contains "Class:" text and its value.
                    strCellValue = CStr(objExcelRoles.ReadCell("A" & i))
                    strArg1 = MainModule.SplitAndGet(strCellValue, pSplitChar, 0)
                    strArg2 = MainModule.SplitAndGet(strCellValue, pSplitChar, 1)
                    strArg2 = strArg2.Trim

                    If strArg2.Trim = "" Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - " & strArg1 & " Is Missing" & vbNewLine
                    ElseIf strArg2.Trim.Length > 50 Then
                        strErrMsg = strErrMsg & "Cell(A" & i & ") - Invalid " & strArg1 & " Length" & vbNewLine
                    End If
                End If
            Next
        End If

        Dim strStudID As String = ""
        Dim strStudName As String = ""
        Dim strStudNRIC As String = ""

        'Check the detail rows
        For iNdx = MainModule.Settings.ImpStudStartIndex To 16000
            If MainModule.Settings.StudImpCellSeq.Trim() <> "" Then
                Try
                    ' Here StudImpCellSeq must have exactly three entries. Any other count stops
                    ' validation with the cell-read message. The entries place index no. and name;
                    ' year, level, language and class are read from F to I as without them.
                    If MainModule.Settings.StudImpCellSeq.Trim().Split("|").Count = 3 Then
                        sChar = "A"
                        hdr_strChar = MainModule.Settings.StudImpCellSeq.Trim().Split("|").GetValue(0).ToString
                        det_strChar = MainModule.Settings.StudImpCellSeq.Trim().Split("|").GetValue(1).ToString

                        strYear = CStr(objExcelRoles.ReadCell(sChar & iNdx))
                        strStudID = CStr(objExcelRoles.ReadCell(hdr_strChar & iNdx))
                        strStudName = CStr(objExcelRoles.ReadCell(det_strChar & iNdx))
                        ' Column F is held in strStudNRIC here and is reported as the year in the
                        ' messages below.
                        strStudNRIC = CStr(objExcelRoles.ReadCell("F" & iNdx))
                        strLevel = CStr(objExcelRoles.ReadCell("G" & iNdx))
                        strLanguage = CStr(objExcelRoles.ReadCell("H" & iNdx))
                        strClass = CStr(objExcelRoles.ReadCell("I" & iNdx))
                    Else
                        blnReadCellSuccess = False
                    End If
                Catch ex As Exception
                    blnReadCellSuccess = False
                End Try
            Else
                sChar = "A"
                hdr_strChar = "B"
                det_strChar = "E"
                strYear = CStr(objExcelRoles.ReadCell(sChar & iNdx))
                strStudID = CStr(objExcelRoles.ReadCell(hdr_strChar & iNdx))
                strStudName = CStr(objExcelRoles.ReadCell(det_strChar & iNdx))

                strStudNRIC = CStr(objExcelRoles.ReadCell("F" & iNdx))
                strLevel = CStr(objExcelRoles.ReadCell("G" & iNdx))
                strLanguage = CStr(objExcelRoles.ReadCell("H" & iNdx))
                strClass = CStr(objExcelRoles.ReadCell("I" & iNdx))
            End If

            'check based on all cell values [index no, year, student name]
            If blnReadCellSuccess = False Then
                ' The error text is replaced rather than appended, so only this message is
                ' returned, and scanning stops.
                strErrMsg = "Cell read undefined. Please contact system administrator."
                Exit For
            Else
                ' A row whose F, index no. and name cells are all empty ends the detail section.
                If strStudNRIC = "" And strStudID = "" And strStudName = "" Then
                    Exit For
                Else
                    ' Each empty field adds its own line, so a single row can report several
                    ' missing cells.
                    If strStudID = "" Then
                        strErrMsg = strErrMsg & "Cell(" & hdr_strChar & iNdx & ") - Index No. Is Missing" & vbNewLine
                    End If
                    If strStudNRIC = "" Then
                        strErrMsg = strErrMsg & "Cell(F" & iNdx & ") - Year Is Missing" & vbNewLine
                    End If
                    If strStudName = "" Then
                        strErrMsg = strErrMsg & "Cell(" & det_strChar & iNdx & ") - Student Name Is Missing" & vbNewLine
                    End If
                    If strLevel = "" Then
                        strErrMsg = strErrMsg & "Cell(G" & iNdx & ") - Level Is Missing" & vbNewLine
                    End If
                    If strLanguage = "" Then
                        strErrMsg = strErrMsg & "Cell(H" & iNdx & ") - Language Is Missing" & vbNewLine
                    End If
                    If strClass = "" Then
                        strErrMsg = strErrMsg & "Cell(I" & iNdx & ") - Class Is Missing" & vbNewLine
                    End If

                    ' Only the first failing rule in this chain is reported for a row. For
                    ' example, "1234" is reported as incomplete because it is under 5 characters,
                    ' and "12345678901" as too long because it is over 10. The 50-character name
                    ' limit is checked only when the index no. passes every earlier rule.
                    If strStudID = "" Then
                        strErrMsg = strErrMsg & "- Line " & iNdx & " - Missing Index Number" & vbNewLine
                    ElseIf strStudID.Length < 5 Then
                        strErrMsg = strErrMsg & "- Line " & iNdx & " - Index No. (" & strStudID & ") Is Incomplete 5 Characters" & vbNewLine
                    ElseIf strStudID.Length > 10 Then
                        strErrMsg = strErrMsg & "- Line " & iNdx & " - Index No. " & strStudID & " Exceeded Maximum Length Of 10 Characters" & vbNewLine
                    ElseIf MainModule.ContainsSpacePlain(strStudID) = True Then
                        strErrMsg = strErrMsg & "- Line " & iNdx & " - Index No. " & strStudID & " Is Incomplete" & vbNewLine
                    ElseIf strStudName.Length > 50 Then
                        strErrMsg = strErrMsg & "- Line " & iNdx & " - Student Name " & strStudName & " Exceeded Maximum Length Of 50 Characters" & vbNewLine
                    End If
                End If
            End If
        Next

        ' Closes the workbook, quits and releases Excel and drops the helper. A new ExcelHelper is
        ' needed before the file is read again.
        objExcelRoles.ExcelCloseWorkBook(pstrFile)
        MainModule.ExcelApp.Workbooks.Close()
        MainModule.ExcelApp.Quit()
        System.Runtime.InteropServices.Marshal.ReleaseComObject(MainModule.ExcelApp)
        MainModule.WriteDebugLog("+ frmImport:ValidateExcelFile: bef_GC.Collect")
        GC.Collect()
        MainModule.WriteDebugLog("+ frmImport:ValidateExcelFile: aft_GC.Collect")
        objExcelRoles = Nothing
        MainModule.ExcelApp = Nothing
        Return strErrMsg
    End Function

    ''' <summary>
    ''' Deletes each selected grid row from STUDLIST after a Yes/No confirmation. It does nothing
    ''' when no row is selected or the user answers No.
    ''' </summary>
    Private Sub ClearStudentList()
        Dim intRecNo As Integer

        Dim strAcademicYr As String = If(MainModule.Settings.YearKeyField.Trim = "txtAcademicYr", MainModule.ClassInfo.Room.Trim, MainModule.ClassInfo.SubjectCode.Trim)
        If ImportGrid.SelectedRows.Count > 0 Then
            Dim dlgResult As System.Windows.Forms.DialogResult = MessageBox.Show("This Function Will Delete The Selected Record(s) In Student List. " & vbNewLine & vbNewLine & "Proceed?", "Clear Student Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            MainModule.LogMessage("MB:-This Function Will Delete The Selected Record(s) In Student List. Proceed?")
            If dlgResult = System.Windows.Forms.DialogResult.Yes Then
                MessageLabel.Text = "Deleting Selected Student Record(s), Please Wait ...."

                Dim index As Integer = 0

                With ImportGrid.SelectedRows
                    While index < .Count
                        ' RecNo comes from hidden column 0, and Val with CInt turn it into an
                        ' integer, so only a number enters the SQL text. ClassType is bound as a
                        ' parameter and limits the delete to the current class type.
                        intRecNo = CInt(Val(.Item(index).Cells(0).Value.ToString()))
                        Dim objCmd As ADODB.Command = NewCommand("DELETE FROM STUDLIST WHERE RecNo = " & intRecNo & " AND ClassType=?")
                        objCmd.Parameters.Append(TextParameter(objCmd, MainModule.ClassInfo.ClassType))
                        objCmd.Execute()
                        index = index + 1
                    End While
                End With
                ' Tells the Clear handler to reload the grid; it is set only after a confirmed
                ' delete.
                MainModule.IsFirstRun = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens StudentEditForm in add mode, marked by its Tag. If IsFirstRun is set when the dialog
    ''' closes, only the count and label are refreshed, and the grid rows are not reloaded in this
    ''' handler.
    ''' </summary>
    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles AddButton.Click
        Dim addfrm As New StudentEditForm
        With addfrm
            .RecordGroupBox.Text = "[ Add Student Record ]"
            .Tag = New String("Add")
        End With

        addfrm.ShowDialog(Me)

        If MainModule.IsFirstRun Then
            TotalRecords = getTotRecords()
            MessageLabel.Text = "Total No. of Student Record(s) : " & TotalRecords

            If ImportGrid.Rows.Count > 0 Then
                ' Selects the last row currently in the grid.
                ImportGrid.Rows(ImportGrid.Rows.Count - 1).Selected = True
            End If
            ' Resets the flag so later handlers do not refresh again for the same change.
            MainModule.IsFirstRun = False
        End If

        addfrm.Dispose()
    End Sub

    ''' <summary>
    ''' Opens StudentEditForm in edit mode only when the grid has rows. It reloads the current page
    ''' when IsFirstRun is set afterwards.
    ''' </summary>
    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles EditButton.Click
        If ImportGrid.Rows.Count > 0 Then
            Dim frmEdit As New StudentEditForm
            With frmEdit
                .RecordGroupBox.Text = "[ Edit Student Record ]"
                .Tag = New String("Edit")
            End With

            frmEdit.ShowDialog(Me)

            If MainModule.IsFirstRun Then

                TotalRecords = getTotRecords()
                ' The count is fetched first so the label and page count match the table after the
                ' edit.
                LoadLVWData(TotalRecords)
                MainModule.IsFirstRun = False
            End If

            frmEdit.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Scans the detail rows and stops at the first key that repeats within the file or already
    ''' exists in the database. The key text goes into pErrMsg. It returns True when pErrMsg is
    ''' non-empty, which tells the caller to abort.
    ''' </summary>
    Private Function CheckDuplicate(ByRef pErrMsg As String, ByVal pFile As String) As Boolean
        Dim ai_StudNRIC As String = ""
        Dim ai_StudName As String = ""
        Dim ai_StudID As String = ""
        Dim ai_StudClass As String = ""
        Dim ai_Year As String = ""
        Dim ai_Level As String = ""
        Dim ai_Language As String = ""
        Dim ei_strChar As String = ""
        Dim si_strChar As String = ""
        Dim nm_strChar As String = ""
        Dim blnCheckDupSuccess As Boolean = True

        Dim ExcelStr As String
        Dim ExcelStrCol As New Collection
        Dim ExcelStrFound As Boolean
        Dim iNdx_a, ColCount As Integer

        Dim iNdx As Integer

        MainModule.ExcelApp = CreateObject("Excel.Application")
        ' Uses the objExcelRoles the caller created; this function never creates one itself.
        objExcelRoles.ExcelOpenWorkBook(pFile)

        ExcelStrFound = False

        ' Shows the progress text before the long scan starts.
        lblMsgRefresh()
        For iNdx = MainModule.Settings.ImpStudStartIndex To 16000
            If MainModule.Settings.StudImpCellSeq.Trim() <> "" Then
                Try
                    ' The configured layout needs exactly three entries; any other count ends the
                    ' scan with the cell-read message. This branch reads only column A and the two
                    ' configured columns. Year, level, language and class stay empty, so the keys
                    ' built below hold empty values for them.
                    If MainModule.Settings.StudImpCellSeq.Trim().Split("|").Count = 3 Then
                        si_strChar = "A"
                        nm_strChar = MainModule.Settings.StudImpCellSeq.Trim().Split("|").GetValue(0).ToString
                        ei_strChar = MainModule.Settings.StudImpCellSeq.Trim().Split("|").GetValue(1).ToString

                        ai_StudNRIC = CStr(objExcelRoles.ReadCell(si_strChar & iNdx))
                        ai_StudID = CStr(objExcelRoles.ReadCell(nm_strChar & iNdx))
                        ai_StudName = CStr(objExcelRoles.ReadCell(ei_strChar & iNdx))
                    Else
                        blnCheckDupSuccess = False
                    End If
                Catch ex As Exception
                    blnCheckDupSuccess = False
                End Try
            Else
                si_strChar = "A"
                nm_strChar = "B"
                ei_strChar = "E"

                ai_StudID = CStr(objExcelRoles.ReadCell("B" & iNdx))
                ai_Year = CStr(objExcelRoles.ReadCell("F" & iNdx))
                ai_Level = CStr(objExcelRoles.ReadCell("G" & iNdx))
                ai_Language = CStr(objExcelRoles.ReadCell("H" & iNdx))
                ai_StudClass = CStr(objExcelRoles.ReadCell("I" & iNdx))
            End If

            If blnCheckDupSuccess = False Then
                pErrMsg = "Cell read undefined. Please contact system administrator."
                Exit For
            Else
                ' A blank index no. ends the scan, as it does in the other passes.
                If ai_StudID = "" Then
                    Exit For
                Else
                    ' For example, index 10001, year 3, level X, language Y and class Z give
                    ' "10001-3-X-Y-Z **** Duplicate Within Import List". The suffix is part of the
                    ' stored key, so a match can be returned as the message directly.
                    ExcelStr = ai_StudID & "-" & ai_Year & "-" & ai_Level & "-" & ai_Language & "-" & ai_StudClass & " **** Duplicate Within Import List"

                    ColCount = ExcelStrCol.Count
                    ExcelStrFound = False
                    ' A VB Collection is one-based. Every earlier key is searched linearly, so the
                    ' cost grows with the square of the row count.
                    For iNdx_a = 1 To ColCount
                        If ExcelStrCol.Item(iNdx_a) = ExcelStr Then
                            ExcelStrFound = True
                            Exit For
                        End If
                    Next

                    ' The first repeat ends the scan, and only that key is reported.
                    If ExcelStrFound Then
                        pErrMsg = ExcelStr
                        Exit For
                    Else
                        ExcelStrCol.Add(ExcelStr)
                    End If

                    ' A row that is unique within the file is still checked against STUDLIST with
                    ' the same four fields used by the insert pass.
                    If pErrMsg.Trim = "" Then
                        If (MainModule.ScanControl.StudIDExist("STUDLIST", ai_StudID, ai_Year, ai_Level, ai_Language)) Then
                            pErrMsg = ai_StudID & "-" & ai_Year & "-" & ai_Level & "-" & ai_Language & "-" & ai_StudClass & " **** Exist In Database"
                            Exit For
                        End If
                    End If
                End If
            End If
        Next

        ' Same release sequence as ValidateExcelFile; the caller must recreate objExcelRoles
        ' afterwards.
        objExcelRoles.ExcelCloseWorkBook(pFile)
        MainModule.ExcelApp.Workbooks.Close()
        MainModule.ExcelApp.Quit()
        System.Runtime.InteropServices.Marshal.ReleaseComObject(MainModule.ExcelApp)
        MainModule.WriteDebugLog("+ frmImport:ValidateExcelFile: bef_GC.Collect")
        GC.Collect()
        MainModule.WriteDebugLog("+ frmImport:ValidateExcelFile: aft_GC.Collect")
        objExcelRoles = Nothing
        MainModule.ExcelApp = Nothing

        ' True means a duplicate or read problem was found and the import should stop.
        If pErrMsg.Trim <> "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Refresh repaints the label at once, because the scan that follows runs on the UI thread and
    ''' would otherwise delay the paint until it finishes.
    ''' </summary>
    Private Sub lblMsgRefresh()
        MessageLabel.Text = "Checking Duplicate Student Data, Please Wait ...."
        MessageLabel.Refresh()
    End Sub

    ''' <summary>
    ''' Reverses the direction on a repeated column, starts a new column ascending, then sorts with
    ''' objListViewItemSorter as the row comparer.
    ''' </summary>
    Private Sub lvwImport_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs)

        If (e.Column = objListViewItemSorter.SortColumn) Then
            If (objListViewItemSorter.Order = System.ComponentModel.ListSortDirection.Ascending) Then
                objListViewItemSorter.Order = System.ComponentModel.ListSortDirection.Descending
            Else
                objListViewItemSorter.Order = System.ComponentModel.ListSortDirection.Ascending
            End If
        Else
            objListViewItemSorter.SortColumn = e.Column
            objListViewItemSorter.Order = System.ComponentModel.ListSortDirection.Ascending
        End If
        ImportGrid.Sort(objListViewItemSorter)

    End Sub

    ''' <summary>
    ''' Counts STUDLIST rows for the current ClassType. Val turns the count into a number, giving 0
    ''' for an empty or non-numeric value.
    ''' </summary>
    Private Function getTotRecords() As Integer
        Dim iTotRec As Integer
        Dim vSQL As String
        Dim objRs As New ADODB.Recordset

        Me.Cursor = Cursors.WaitCursor
        iTotRec = 0
        Dim strAcademicYr As String = If(MainModule.Settings.YearKeyField.Trim = "txtAcademicYr", MainModule.ClassInfo.Room.Trim, MainModule.ClassInfo.SubjectCode.Trim)
        vSQL = "SELECT COUNT(*) FROM STUDLIST WHERE ClassType = ? "
        Dim objCmd As ADODB.Command = NewCommand(vSQL)
        objCmd.Parameters.Append(TextParameter(objCmd, MainModule.ClassInfo.ClassType))
        objRs.Open(objCmd, Type.Missing, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        iTotRec = CInt(Val(objRs.Fields(0).Value.ToString()))

        objRs.Close()
        Me.Cursor = Cursors.Default

        Return iTotRec
    End Function

    ''' <summary>
    ''' Binds the command to the shared MainModule.MainDb connection. Callers append parameters in
    ''' the order of the placeholders.
    ''' </summary>
    Private Shared Function NewCommand(ByVal strSQL As String) As ADODB.Command
        Dim objCmd As New ADODB.Command
        objCmd.ActiveConnection = MainModule.MainDb
        objCmd.CommandText = strSQL
        Return objCmd
    End Function

    ''' <summary>
    ''' Turns Nothing into an empty string. The size is kept at 1 or more, so an empty value still
    ''' gets a positive length.
    ''' </summary>
    Private Shared Function TextParameter(ByVal objCmd As ADODB.Command, ByVal strValue As String) As ADODB.Parameter
        If strValue Is Nothing Then
            strValue = ""
        End If
        Return objCmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, strValue.Length), strValue)
    End Function

    ''' <summary>
    ''' For example, PageCount 3 gives the items 1, 2 and 3. With no records a single item 1 is
    ''' added, so the selector is never empty. The text is reset to page 1 in both cases.
    ''' </summary>
    Private Sub loadStuLstPages()

        Try
            Dim iNdx As Integer = 0

            cbxPages.Items.Clear()

            If (PageCount > 0) Then
                While (iNdx < PageCount)
                    cbxPages.Items.Add(iNdx + 1)
                    iNdx = iNdx + 1
                End While

                cbxPages.Text = "1"
            Else
                cbxPages.Items.Add(1)
                cbxPages.Text = "1"
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            MainModule.LogMessage("loadStuLstPages", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Example with a page size of 20 and 45 records, which is 3 pages: page 1 enables only Next
    ''' and Last, page 3 only First and Previous, and page 2 all four. With 20 or fewer records all
    ''' four buttons are disabled.
    ''' </summary>
    Private Sub enablePagination()
        '*** Enable and disable pagination buttons. ***
        If (TotalRecords = 0 Or TotalRecords <= MainModule.Settings.StulstPageSize) Then
            btnFirs.Enabled = False
            btnPrev.Enabled = False

            btnNext.Enabled = False
            btnLast.Enabled = False


        ElseIf (CurrentPage = 1 And CurrentPage < PageCount) Then

            btnFirs.Enabled = False
            btnPrev.Enabled = False

            btnNext.Enabled = True
            btnLast.Enabled = True

        ElseIf (CurrentPage = PageCount) Then

            btnFirs.Enabled = True
            btnPrev.Enabled = True

            btnNext.Enabled = False
            btnLast.Enabled = False

        Else

            btnFirs.Enabled = True
            btnPrev.Enabled = True

            btnNext.Enabled = True
            btnLast.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' The navigation handlers change CurrentPage and the selector text and update the buttons.
    ''' They do not call LoadLVWData themselves.
    ''' </summary>
    Private Sub btnFirs_Click(sender As Object, e As EventArgs) Handles btnFirs.Click

        '*** Go to the first page in the grid. ***

        Me.Cursor = Cursors.WaitCursor

        CurrentPage = 1
        cbxPages.Text = CurrentPage.ToString

        enablePagination()


        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        '*** Go to the previous page in the grid. ***

        Me.Cursor = Cursors.WaitCursor

        ' There is no bound check here; enablePagination disables Previous on page 1.
        CurrentPage = CurrentPage - 1
        cbxPages.Text = CurrentPage.ToString


        enablePagination()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        '*** Go to the next page in the grid. ***

        Me.Cursor = Cursors.WaitCursor

        ' Next is disabled on the last page, so this does not go past PageCount through the
        ' button.
        CurrentPage = CurrentPage + 1
        cbxPages.Text = CurrentPage.ToString
        enablePagination()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnLast_Click(sender As Object, e As EventArgs) Handles btnLast.Click
        '*** Go to the last page in the grid. ***

        Me.Cursor = Cursors.WaitCursor

        ' PageCount is 0 when there are no records, but Last is disabled in that case.
        CurrentPage = PageCount
        cbxPages.Text = CurrentPage.ToString

        enablePagination()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cbxPages_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxPages.SelectedIndexChanged

        '*** Jump to the selected page in the grid. ***

        If (cbxPages.SelectedIndex >= 0) Then
            Me.Cursor = Cursors.WaitCursor


            ' The items hold the page numbers 1 to PageCount, so the selected item's text is the
            ' page number. The page is then loaded with the stored TotalRecords.
            CurrentPage = Convert.ToInt32(cbxPages.Items(cbxPages.SelectedIndex).ToString)
            LoadLVWData(TotalRecords)
            enablePagination()

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Unlike lvwImport_ColumnClick, a new column starts descending here. The grid's own sort is
    ''' used with the direction stored in objListViewItemSorter, and it reorders only the rows of
    ''' the loaded page.
    ''' </summary>
    Private Sub lvwImport_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles ImportGrid.ColumnHeaderMouseClick
        '----------------------------------------------------------------------
        'Purpose: Sort data on the grid by column
        'Input  : Column number to sort
        'Output : Sorted data on the grid
        '----------------------------------------------------------------------
        Dim lnum As Integer = e.ColumnIndex

        If (lnum = objListViewItemSorter.SortColumn) Then
            'Reverse the current sort direction.
            If (objListViewItemSorter.Order = ListSortDirection.Ascending) Then
                objListViewItemSorter.Order = ListSortDirection.Descending
            Else
                objListViewItemSorter.Order = ListSortDirection.Ascending
            End If
        Else
            'Set the column number that is to be sorted; default to descending.
            objListViewItemSorter.SortColumn = lnum
            objListViewItemSorter.Order = ListSortDirection.Descending
        End If

        'Perform the sort with these new sort options.
        ImportGrid.Sort(ImportGrid.Columns(e.ColumnIndex), objListViewItemSorter.Order)

    End Sub
End Class
