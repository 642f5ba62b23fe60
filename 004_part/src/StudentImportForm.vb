''' <summary>
''' Lists STUDLIST rows for the current ClassType a page at a time in StudentListView, and loads new
''' rows from an Excel sheet. An import runs CheckDuplicate, then ValidateExcelFile, then the
''' row-by-row insert in ImportStudentListAll. Each of these starts its own Excel application in
''' MainModule.ExcelApp, opens the workbook through xlHelper and releases both at the end, so
''' xlHelper must be recreated between them. Paging state lives in CurrentPage, PageCount,
''' TotalRecords and pageSizeChanged, with PageSizeTextBox as the live page size and
''' OldPageSizeLabel as the last accepted one. MainModule.IsFirstRun is the shared flag that tells a
''' caller the data changed and the list must be reloaded.
''' </summary>
Public Class StudentImportForm
    ''' <summary>
    ''' Separates key from value in the column A header cells that ValidateExcelFile checks when
    ''' IsSessionImport is on.
    ''' </summary>
    Const CellInfoDelimiter = ":"

    Const CellsField = 1
    Const ClassField = 2
    Const StudTypeField = 3

    ''' <summary>
    ''' Created on load and again inside the import methods. CheckDuplicate and ValidateExcelFile
    ''' leave it Nothing, and so does ImportStudentListAll's cleanup once Excel was started, so code
    ''' that uses it checks for Nothing or recreates it first.
    ''' </summary>
    Dim xlHelper As ExcelHelper
    ' for Filter and Sorting in LVW
    Dim lvwColumnSorter As ListViewColumnSorter
    Public PageCount As Integer ' total no of page in the list
    Public CurrentPage As Integer ' selected page
    Public TotalRecords As Integer ' total no of records in the list
    ''' <summary>
    ''' Set when PageSizeTextBox gets a new numeric value, either on Enter or on leaving the box.
    ''' While it is True the paging buttons recompute PageCount, and only cbxPages_MouseClick clears
    ''' it again.
    ''' </summary>
    Dim pageSizeChanged As Boolean ' record new page size change

#Region " Main Menu "

    ''' <summary>
    ''' Order matters here: the columns must exist before any rows are added, and TotalRecords must
    ''' be counted before PageCount and the page list are built. Example: 120 records with a page
    ''' size of 50 give 120 / 50 = 2.4, rounded up to 3 pages. Rows are added by LoadLVWData, which
    ''' runs from cbxPages_SelectedIndexChanged and the refresh paths, not directly from here.
    ''' </summary>
    Private Sub frmImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        xlHelper = New ExcelHelper
        CurrentPage = 1
        cbxPages.Text = CurrentPage.ToString
        pageSizeChanged = False
        ' OldPageSizeLabel keeps the last accepted page size. Every page-size check restores
        ' PageSizeTextBox from it when the text is not numeric.
        PageSizeTextBox.Text = MainModule.Settings.StulstPageSize
        OldPageSizeLabel.Text = PageSizeTextBox.Text.Trim

        ' Setup Columns For ListView Control
        LoadLVWHeader()

        'Get total of Records ONCE only
        TotalRecords = getTotRecords()
        TotalRecordsLabel.Text = "Total No. of Student Record(s) : " & TotalRecords
        'Total pages in the list
        If TotalRecords > 0 Then
            PageCount = System.Convert.ToInt32(Math.Ceiling(TotalRecords / System.Convert.ToDouble(MainModule.Settings.StulstPageSize)))
        Else
            PageCount = 0
        End If

        ' load student list records into ListView
        loadStuLstPages(CurrentPage)

        enablePagination()
        ' The first row starts selected, so ClearStudentList has a selected row without a click.
        ' The guard is needed because Items(0) throws on an empty list.
        If StudentListView.Items.Count > 0 Then
            StudentListView.Items(0).Selected = True
        End If
    End Sub

    Private Sub frmImport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Only the reference is dropped here; the Excel application itself is released inside the
        ' import methods.
        xlHelper = Nothing
    End Sub

#End Region ' Main Menu

#Region " Import Class List "
    ''' <summary>
    ''' Runs the whole import for the chosen file and refreshes the view only when
    ''' ImportStudentListAll set MainModule.IsFirstRun. After a rejected file the flag keeps its
    ''' previous value. The string returned by ImportStudentListAll is not used.
    ''' </summary>
    Private Sub cmdIMPORT0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportButton.Click
        ' A blank path skips the import and only shows and logs a message.
        Dim strPath As String = MainModule.PickExcelFile(Application.StartupPath, 4)
        If strPath.Trim <> "" Then
            ' The import methods set xlHelper to Nothing when they finish, so a second import from
            ' the same form needs a new instance before ExcelAppsExist can be asked.
            If xlHelper Is Nothing Then
                xlHelper = New ExcelHelper
            End If
            If xlHelper.ExcelAppsExist Then
                ' ImpStudStartIndex is the first data row for the insert loop. CheckDuplicate and
                ' ValidateExcelFile read the same setting themselves rather than taking this
                ' argument.
                ImportStudentListAll(strPath, MainModule.Settings.ImpStudStartIndex)
                ' Refresh order: the recount comes first because LoadLVWData uses the count for
                ' its label and PageCount. PageCount must be current before loadStuLstPages
                ' rebuilds cbxPages and enablePagination sets the buttons. CurrentPage is kept, so
                ' the user stays on the same page number.
                If MainModule.IsFirstRun = True Then
                    ' to load import records
                    TotalRecords = getTotRecords()
                    LoadLVWData(TotalRecords)
                    loadStuLstPages(CurrentPage)
                    enablePagination()
                End If
            Else
                MsgBox("Excel Application Not Installed !!!", MsgBoxStyle.Exclamation)
                MainModule.LogMessage("MB:-Excel Application Not Installed !!!")
            End If
        Else
            MessageBox.Show("Excel File For Import Not Selected !!!", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            MainModule.LogMessage("MB:-Excel File For Import Not Selected !!!")
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected rows through ClearStudentList and reloads only when it reports a change
    ''' through MainModule.IsFirstRun. With nothing selected, ClearStudentList asks nothing and
    ''' leaves the flag as it was, so a True left from an earlier action still triggers the reload.
    ''' </summary>
    Private Sub cmdIMPORT1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteSelectedButton.Click
        ClearStudentList()
        If MainModule.IsFirstRun = True Then
            ' The list is cleared before reloading because LoadLVWData leaves existing items
            ' untouched when its page query returns no rows. Example: 51 records, page size 50, on
            ' page 2. Deleting its only row leaves 50 records, the page-2 query for rows 51 to 100
            ' is empty, and the list ends up empty rather than still showing the deleted row.
            StudentListView.Items.Clear()
            ' A fresh sorter drops any column sort chosen by clicking headers.
            lvwColumnSorter = New ListViewColumnSorter
            StudentListView.ListViewItemSorter = lvwColumnSorter
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            TotalRecords = getTotRecords()
            ' LoadLVWData recomputes PageCount, but cbxPages and the paging buttons are not
            ' rebuilt here.
            LoadLVWData(TotalRecords)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Close raises FormClosed, which drops xlHelper, before the form is disposed.
    ''' </summary>
    Private Sub cmdIMPORT2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Columns are added in the same order as the values LoadLVWData adds to each item, so a column
    ''' index from a header click is also the item's subitem index. The first column has width 0: it
    ''' holds RecNo, which stays hidden yet is what ClearStudentList reads to delete a row.
    ''' </summary>
    Private Sub LoadLVWHeader()
        ' Setup Columns For ListView Control
        Dim objCol As System.Windows.Forms.ListView.ColumnHeaderCollection = StudentListView.Columns
        objCol.Add("S/No.", 0)
        objCol.Add("Index No.", 110)
        objCol.Add("Name of School", 220)
        objCol.Add("ID/NRIC", 120)
        objCol.Add("Name of Student", 220)
        objCol.Add("Year", 60)
        objCol.Add("Level", 90)
        objCol.Add("Language", 120)
        objCol.Add("Class", 100)
        objCol.Add("Stream", 100)
        objCol.Add("Organization", 320)
        objCol.Add("Centre", 120)
        objCol.Add("Date/Time Recorded", 200)
    End Sub

    ' pick up records from STUDLIST and parse into listview
    Private Sub LoadLVWData(ByRef iTotRec As Integer)
        ' Fills the list with the current page. iTotRec is used only for the total label and
        ' PageCount, while the rows come from the query. The page size is read again from
        ' PageSizeTextBox on every call, so a new size takes effect on the next load.
        Dim rstTmp As ADODB.Recordset
        Dim strSQL As String
        Dim iPageSize As Integer = Val(PageSizeTextBox.Text.Trim())
        Dim iStartRec As Integer = CurrentPage
        Dim iEndRec As Integer = iStartRec + iPageSize
        ' These are the zero-based bounds of the page: the query keeps row numbers greater than
        ' iStartRec and up to iEndRec. Example: page size 50 on page 3 gives 50 × 2 = 100 and 150,
        ' so rows 101 to 150, and the label reads Record 101 to 150. The label uses iEndRec as
        ' computed, so with only 120 records it still reads 150 while rows 101 to 120 are shown.
        iStartRec = iPageSize * (CurrentPage - 1)
        iEndRec = iStartRec + iPageSize
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim strYr As String
        If MainModule.Settings.YearKeyField.Trim = "txtAcademicYr" Then
            strYr = MainModule.ClassInfo.Room.Trim
        Else
            strYr = MainModule.ClassInfo.SubjectCode.Trim
        End If

        ' Doubling single quotes keeps a quote inside ClassType within the SQL string literal.
        ' Every text value this form puts into SQL is escaped the same way.
        strSQL = "SELECT * FROM STUDLIST WHERE ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' "
        strSQL &= "ORDER BY StudIndexNo,Yr,StudLevel,LanguageCD "
        rstTmp = New ADODB.Recordset
        ' Numbers the filtered rows by RecNo: for each row, rwno counts the rows whose RecNo is
        ' less than or equal to its own. RecNo values 5, 9 and 12 get rwno 1, 2 and 3, and rows
        ' come back in RecNo order. The ORDER BY inside the subqueries does not change this
        ' numbering.
        strSQL = "select * from (select orig.*,(select count(recno) from (" & strSQL & ") as tmp where tmp.recno<=orig.recno) as rwno from (" & strSQL & ") as orig order by orig.recno) as lst where rwno>" & iStartRec & " And rwno<=" & iEndRec & " "
        ' The forward-only, read-only cursor means the rows are read once, from start to end.
        rstTmp.Open(strSQL, MainModule.MainDb, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' With no rows the existing items stay as they are. Callers that need an empty list clear
        ' it first.
        If rstTmp.EOF = False Then
            With StudentListView.Items
                .Clear()
                ' A new sorter per load resets any header-click sort.
                lvwColumnSorter = New ListViewColumnSorter
                StudentListView.ListViewItemSorter = lvwColumnSorter    ' sort the items by SubItems.Item(Column)

                While Not rstTmp.EOF
                    ' The item text is RecNo and goes in the hidden first column. The subitems
                    ' below must stay in the same order as the headers from LoadLVWHeader.
                    ' ToString on a DBNull field value gives an empty string.
                    .Add(rstTmp.Fields("RecNo").Value.ToString)
                    With .Item(.Count - 1)
                        .SubItems.Add(rstTmp.Fields("StudIndexNo").Value.ToString)
                        .SubItems.Add(rstTmp.Fields("SchoolName").Value.ToString)
                        .SubItems.Add(rstTmp.Fields("StudNRIC").Value.ToString)
                        .SubItems.Add(rstTmp.Fields("StudName").Value.ToString)
                        .SubItems.Add(rstTmp.Fields("Yr").Value.ToString)
                        .SubItems.Add(rstTmp.Fields("StudLevel").Value.ToString)
                        .SubItems.Add(rstTmp.Fields("LanguageCD").Value.ToString)
                        .SubItems.Add(rstTmp.Fields("StudClass").Value.ToString)

                        .SubItems.Add(rstTmp.Fields("Stream").Value.ToString)
                        .SubItems.Add(rstTmp.Fields("Org").Value.ToString)
                        .SubItems.Add(rstTmp.Fields("Centre").Value.ToString)
                        .SubItems.Add(rstTmp.Fields("DateRecorded").Value.ToString)
                    End With
                    rstTmp.MoveNext()
                End While
            End With
        End If
        TotalRecordsLabel.Text = "Total No. of Student Record(s) : " & iTotRec
        RecordRangeLabel.Text = "Record " & (iStartRec + 1).ToString & " to " & iEndRec.ToString

        ' to recalculate total number of page
        If iTotRec > 0 And iPageSize > 0 Then
            ' Example: 120 records with a page size of 50 give 3 pages. A size of 0 or no records
            ' gives 0 pages, which loadStuLstPages shows as a single page 1.
            PageCount = System.Convert.ToInt32(Math.Ceiling(iTotRec / System.Convert.ToDouble(iPageSize)))
        Else
            PageCount = 0
        End If

        rstTmp.Close()
        rstTmp = Nothing
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Imports the sheet only when CheckDuplicate finds nothing and ValidateExcelFile returns an
    ''' empty string. It then reads rows from importStartIndex up to 16000 and stops at the first
    ''' row whose index number is blank. Each row not already in STUDLIST for its index, year, level
    ''' and language is inserted at once, so rows written before a failure stay in the table. It
    ''' returns an empty string after a completed run, otherwise the message that stopped it.
    ''' </summary>
    Public Function ImportStudentListAll(ByVal selectedFile As String, ByVal importStartIndex As Integer) As String
        Dim ExcelFile As String        ' Excel Data Filename
        Dim strIndexNo As String = ""
        Dim strCandName As String = ""
        Dim intRow As Integer
        Dim strYr As String
        Dim strItemCD As String
        Dim strIC As String
        Dim strErrMsg As String
        Dim bolSuccess As Boolean = True
        Dim strCandCD As String = ""
        Dim strClass As String = ""
        Dim strYear As String = ""
        Dim strLevel As String = ""
        Dim strLang As String = ""
        Dim strSchool As String = ""
        Dim strStream As String = ""
        Dim strOrg As String = ""
        Dim strCentre As String = ""
        If MainModule.Settings.YearKeyField.Trim = "txtAcademicYr" Then
            strYr = MainModule.ClassInfo.Room.Trim
        Else
            strYr = MainModule.ClassInfo.SubjectCode.Trim
        End If

        strErrMsg = ""
        ExcelFile = selectedFile

        ' CheckDuplicate needs an existing xlHelper and leaves it Nothing. ValidateExcelFile makes
        ' its own and also leaves it Nothing, so yet another instance is needed before the import
        ' reads the file.
        xlHelper = New ExcelHelper
        ' strErrMsg is empty here, which CheckDuplicate relies on: it only assigns pErrMsg when a
        ' problem is found, and it tests pErrMsg for blank before each database check.
        If Not CheckDuplicate(strErrMsg, ExcelFile) Then
            ' ValidateExcelFile both returns and writes strErrMsg. On failure, strErrMsg therefore
            ' already holds every discrepancy for the message below.
            If ValidateExcelFile(strErrMsg, ExcelFile) = "" Then
                xlHelper = New ExcelHelper
                If bolSuccess = True Then
                    TotalRecordsLabel.Text = "Extracting Student List, Please Wait ...."
                    MainModule.LogMessage("MB:-Extracting Student List, Please Wait ....")
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                    Try
                        ' This phase starts its own Excel application as well. The Finally block
                        ' below releases it whether the loop ends, returns early or throws.
                        MainModule.ExcelApp = CreateObject("Excel.Application")
                        xlHelper.ExcelOpenWorkBook(ExcelFile)
                        Dim StartCell As String = ""
                        Dim EndCell As String = ""
                        Dim Cell As String = ""
                        Dim ColSchool As String = ""
                        Dim ColIC As String = ""
                        Dim bolCell As Boolean = True

                        ' 16000 is the upper row bound. The loop ends earlier, at the first row
                        ' whose index number is blank.
                        For intRow = importStartIndex To 16000
                            If MainModule.Settings.StudImpCellSeq.Trim <> "" Then
                                Try
                                    ' StudImpCellSeq is a "|"-separated list of column letters, and
                                    ' column A is always read as the item code. With four parts,
                                    ' they give the index no., name, candidate code and IC
                                    ' columns. With any other count only the first two are used,
                                    ' and fewer than two makes GetValue(1) throw, which aborts the
                                    ' import below.
                                    If MainModule.Settings.StudImpCellSeq.Trim.Split("|").Count = 4 Then
                                        StartCell = "A"
                                        EndCell = MainModule.Settings.StudImpCellSeq.Trim.Split("|").GetValue(0).ToString
                                        Cell = MainModule.Settings.StudImpCellSeq.Trim.Split("|").GetValue(1).ToString
                                        ColSchool = MainModule.Settings.StudImpCellSeq.Trim.Split("|").GetValue(2).ToString
                                        ColIC = MainModule.Settings.StudImpCellSeq.Trim.Split("|").GetValue(3).ToString
                                        strCandCD = CStr(xlHelper.ReadCell(ColSchool & intRow))
                                        ' "Institution Code"
                                        strIC = CStr(xlHelper.ReadCell(ColIC & intRow))
                                    Else
                                        StartCell = "A"
                                        EndCell = MainModule.Settings.StudImpCellSeq.Trim.Split("|").GetValue(0).ToString
                                        Cell = MainModule.Settings.StudImpCellSeq.Trim.Split("|").GetValue(1).ToString
                                    End If
                                    strItemCD = CStr(xlHelper.ReadCell(StartCell & intRow))
                                    strIndexNo = CStr(xlHelper.ReadCell(EndCell & intRow))
                                    strCandName = CStr(xlHelper.ReadCell(Cell & intRow))
                                    ' Year, level, language and class come from F to I, as
                                    ' without the setting.
                                    strYear = CStr(xlHelper.ReadCell("F" & intRow))
                                    strLevel = CStr(xlHelper.ReadCell("G" & intRow))
                                    strLang = CStr(xlHelper.ReadCell("H" & intRow))
                                    strClass = CStr(xlHelper.ReadCell("I" & intRow))
                                Catch ex As Exception
                                    MainModule.LogMessage("ImportStudentListAll ", ex, True)
                                    bolCell = False
                                End Try
                            Else
                                StartCell = "A"
                                EndCell = "B"
                                Cell = "E"
                                strItemCD = CStr(xlHelper.ReadCell(StartCell & intRow))
                                strIndexNo = CStr(xlHelper.ReadCell(EndCell & intRow))
                                strCandName = CStr(xlHelper.ReadCell(Cell & intRow))
                                strYear = CStr(xlHelper.ReadCell("F" & intRow))
                                strLevel = CStr(xlHelper.ReadCell("G" & intRow))
                                strLang = CStr(xlHelper.ReadCell("H" & intRow))
                                strClass = CStr(xlHelper.ReadCell("I" & intRow))

                                strSchool = CStr(xlHelper.ReadCell("C" & intRow))
                                strCandCD = CStr(xlHelper.ReadCell("D" & intRow))
                                strClass = CStr(xlHelper.ReadCell("I" & intRow))
                                strStream = CStr(xlHelper.ReadCell("J" & intRow))
                                strOrg = CStr(xlHelper.ReadCell("K" & intRow))
                                strCentre = CStr(xlHelper.ReadCell("L" & intRow))

                            End If

                            ' Checked before the blank-index test, so a failed read stops the
                            ' import instead of ending it as if the data ran out. Returning here
                            ' still passes through the Finally block, so Excel is released, and
                            ' rows inserted for earlier rows stay in STUDLIST.
                            If bolCell = False Then
                                MessageBox.Show("Import Student List Unsuccessful for cell read undefined. Please contact system administrator.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                MainModule.LogMessage("MB:- Import Student List Unsuccessful for cell read undefined. Please contact system administrator.")
                                Return "Import Student List Unsuccessful for cell read undefined. Please contact system administrator."
                            End If

                            ' A blank index number marks the end of the data; later rows are not
                            ' read.
                            If strIndexNo.Trim = "" Then
                                Exit For
                            End If

                            ' Quotes in the name are doubled here, once, so the INSERT below uses
                            ' strCandName as it is. Doubling again there would store two quotes
                            ' for each one in the sheet.
                            strCandName = strCandName.Replace("'", "''").Trim()
                            ' to conform to PDBCand
                            If MainModule.Settings.TrimNric = True Then
                                ' Keeps only the last four characters of the candidate code, so
                                ' ABC12345 becomes 2345. A code shorter than four characters is
                                ' kept whole.
                                strCandCD = Microsoft.VisualBasic.Right(strCandCD, 4).Trim   ' H35500
                            End If

                            ' ClassInfo supplies the ClassType stored with each row. getTotRecords
                            ' and LoadLVWData filter on the same value, so imported rows appear
                            ' under the current ClassType.
                            With MainModule.ClassInfo

                                ' insert student details into studlist
                                If MainModule.ScanControl.StudIDExist("STUDLIST", strIndexNo, strYear, strLevel, strLang) = False Then
                                    ' Rows already present are skipped and listed in strErrMsg,
                                    ' one line each, instead of stopping the import. That list is
                                    ' shown after the loop.
                                    Dim sqlInsert As String
                                    ' Yr stores the numeric value of the year and AcademicYr its
                                    ' trimmed text. Now() is turned into month-first invariant
                                    ' text and placed between # delimiters, which mark a date
                                    ' literal in Access SQL.
                                    sqlInsert = "INSERT INTO STUDLIST (ClassType,Yr,StudLevel,LanguageCD,StudIndexNo,StudName,StudNRIC,AcademicYr,SchoolName,StudClass,Stream,Org,Centre,DateRecorded) VALUES ('" & _
                                        Replace(.ClassType, "'", "''") & "'," & _
                                    Val(strYear) & ",'" & _
                                        Replace(strLevel, "'", "''") & "','" & _
                                        Replace(strLang, "'", "''") & "','" & _
                                        strIndexNo.Trim.Replace("'", "''") & "','" & _
                                        strCandName & "','" & _
                                        strCandCD.Trim.Replace("'", "''") & "','" & _
                                        strYear.Trim.Replace("'", "''") & "','" & _
                                        strSchool.Trim.Replace("'", "''") & "','" & _
                                        strClass.Trim.Replace("'", "''") & "','" & _
                                        strStream.Trim.Replace("'", "''") & "','" & _
                                        strOrg.Trim.Replace("'", "''") & "','" & _
                                        strCentre.Trim.Replace("'", "''") & "',#" & _
                                        Now().ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#) "
                                    ' Each row runs as its own statement, with no transaction
                                    ' around the loop. Yr takes Val of the year text, so 7 gives
                                    ' 7, 12A gives 12, and text with no leading digits gives 0.
                                    MainModule.MainDb.Execute(sqlInsert)
                                Else
                                    strErrMsg &= strIndexNo & " Student exists in database for " & strYear & "," & strLevel & "," & strLang & vbCrLf
                                End If
                            End With
                        Next intRow
                        ' Set only after the loop ends normally, which tells cmdIMPORT0_Click to
                        ' reload the list. It is not set on the early return or when an exception
                        ' leaves the loop, though rows may already have been inserted.
                        MainModule.IsFirstRun = True
                        ' The existing-student lines are shown in a modal dialog before the
                        ' completion message, and frm is disposed right after it closes.
                        If strErrMsg.Trim <> "" Then
                            Dim frm As New ScanErrorForm2
                            frm.StartPosition = FormStartPosition.CenterParent
                            frm.CaptionLabel.Text = "Student Import Errors :-"
                            frm.MessageBox.Text = "Import File : " & MainModule.GetFileName(ExcelFile) & vbCrLf & vbCrLf & "Encountered Following Errors For Your Notification." & vbCrLf & vbCrLf & strErrMsg
                            frm.ShowDialog(Me)
                            frm.Dispose()
                        End If

                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        MessageBox.Show("Import Student List Completed", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MainModule.LogMessage("MB:-ImportStudentListAll:   Import Student List Completed")
                        ' Cleared so a completed run returns an empty string even when some
                        ' students were skipped.
                        strErrMsg = ""

                    Catch ex As Exception
                        ' The exception text becomes the return value.
                        strErrMsg = ex.Message
                        MessageBox.Show("Import Student List Failed Due To The Following," & vbCrLf & strErrMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        MainModule.LogMessage("MB:- and ex:- Import Student List Failed Due To The Following," & strErrMsg, ex, True)
                    Finally
                        ' Cleanup order: close all workbooks, quit, release the COM reference,
                        ' then run a garbage collection. ExcelApp and xlHelper are set to Nothing
                        ' last, which is why callers create a new ExcelHelper before the next use.
                        If MainModule.ExcelApp Is Nothing = False Then
                            MainModule.ExcelApp.Workbooks.Close()
                            MainModule.ExcelApp.Quit()
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(MainModule.ExcelApp)
                            MainModule.WriteDebugLog("+ frmImportAll: ImportStudentListAll: bef_GC.Collect")
                            GC.Collect()
                            MainModule.WriteDebugLog("+ frmImportAll: ImportStudentListAll: aft_GC.Collect")
                            xlHelper = Nothing
                            MainModule.ExcelApp = Nothing
                        End If
                    End Try
                End If
            Else
                ' On a validation failure nothing has been inserted and IsFirstRun is left
                ' unchanged. strErrMsg still holds the discrepancies, which are also returned.
                MessageBox.Show("Import Student List Failed Due To The Following" & vbCrLf & "Discrepancies Found In The Excel File" & vbCrLf & vbCrLf & strErrMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                MainModule.LogMessage("MB:-Import Student List Failed Due To The FollowingDiscrepancies Found In The Excel File" & strErrMsg)
            End If
        Else
            ' CheckDuplicate found a repeated key, an existing row or an unusable layout. pErrMsg
            ' holds just that one message, and nothing is inserted.
            MessageBox.Show("Import Student List Failed Due To The Following" & vbCrLf & "Duplicate Found In The Excel File" & vbCrLf & vbCrLf & strErrMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            MainModule.LogMessage("MB:-Import Student List Failed Due To The Following. Duplicate Found In The Excel File" & strErrMsg)
        End If
        Return strErrMsg

    End Function

    ''' <summary>
    ''' Checks the whole sheet without writing anything and returns every problem found, one line
    ''' each, or an empty string when the sheet passes. strErrMsg receives the same text. Unlike
    ''' CheckDuplicate, it keeps going after a bad row, so the user sees all discrepancies at once.
    ''' It opens and releases its own Excel application and leaves xlHelper and ExcelApp as Nothing.
    ''' </summary>
    Private Function ValidateExcelFile(ByRef strErrMsg As String, ByVal pstrFile As String) As String
        Dim strIndexNo As String = ""
        Dim strName As String = ""
        Dim strClass As String = ""
        Dim strYr As String = ""
        Dim strLevel As String = ""
        Dim strLang As String = ""
        Dim strRegNo As String

        Dim strInfoKey As String = ""
        Dim strInfoValue As String = ""

        Dim intRow As Integer
        ' This is the first of the four header rows read when IsSessionImport is on.
        Dim intMaxRow As Integer = MainModule.Settings.SessionImpStartIndex

        MainModule.ExcelApp = CreateObject("Excel.Application")
        xlHelper = New ExcelHelper
        xlHelper.ExcelOpenWorkBook(pstrFile)
        strErrMsg = ""
        Dim StartCell As String = ""
        Dim EndCell As String = ""
        Dim Cell As String = ""
        Dim bolCell As Boolean = True

        ' Four header rows start at SessionImpStartIndex. Each column A cell is read as key and value
        ' around CellInfoDelimiter. The first row holds the year (up to 4 characters), the third
        ' the language, and the second and fourth are named by their own key (up to 50 characters
        ' each).
        If MainModule.Settings.IsSessionImport = True Then 'mainSheet
            ' Each pass matches exactly one of the four If blocks below, one per header row.
            For intRow = intMaxRow To intMaxRow + 3
                If intRow = intMaxRow Then
                    Dim strCellInfoAthrData As String = CStr(xlHelper.ReadCell("A" & intRow))
                    strInfoKey = MainModule.SplitAndGet(strCellInfoAthrData, CellInfoDelimiter, 0)
                    ' En dashes in the year become hyphens before the length test, so the
                    ' four-character limit applies to the replaced text.
                    strInfoValue = MainModule.SplitAndGet(strCellInfoAthrData, CellInfoDelimiter, 1).Replace("–", "-").Trim
                    If strInfoValue.Trim = "" Then
                        strErrMsg &= "Cell(A" & intRow & ")" & " - Year Is Missing" & vbCrLf
                    ElseIf strInfoValue.Trim.Length > 4 Then
                        strErrMsg &= "Cell(A" & intRow & ")" & " - Invalid Year Length" & vbCrLf
                    End If
                End If

                ' For the second and fourth rows, the cell's own key names the field in the
                ' message, so the sheet decides the wording.
                If intRow = intMaxRow + 1 Then
                    Dim strCellInfoAthrData As String = CStr(xlHelper.ReadCell("A" & intRow))
                    strInfoKey = MainModule.SplitAndGet(strCellInfoAthrData, CellInfoDelimiter, 0)
                    strInfoValue = MainModule.SplitAndGet(strCellInfoAthrData, CellInfoDelimiter, 1).Trim
                    If strInfoValue.Trim = "" Then
                        strErrMsg &= "Cell(A" & intRow & ")" & " - " & strInfoKey & " Is Missing" & vbCrLf
                    ElseIf strInfoValue.Trim.Length > 50 Then
                        strErrMsg &= "Cell(A" & intRow & ")" & " - Invalid " & strInfoKey & " Length" & vbCrLf
                    End If
                End If

                If intRow = intMaxRow + 2 Then
                    Dim strCellInfoAthrData As String = CStr(xlHelper.ReadCell("A" & intRow))
                    strInfoKey = MainModule.SplitAndGet(strCellInfoAthrData, CellInfoDelimiter, 0)
                    strInfoValue = MainModule.SplitAndGet(strCellInfoAthrData, CellInfoDelimiter, 1).Trim
                    If strInfoValue.Trim = "" Then
                        strErrMsg &= "Cell(A" & intRow & ")" & " - Language Is Missing" & vbCrLf
                    ElseIf strInfoValue.Trim.Length > 50 Then
                        strErrMsg &= "Cell(A" & intRow & ")" & " - Invalid Language Length" & vbCrLf
                    End If
                End If

                If intRow = intMaxRow + 3 Then
                    Dim strCellInfoAthrData As String = CStr(xlHelper.ReadCell("A" & intRow))
                    strInfoKey = MainModule.SplitAndGet(strCellInfoAthrData, CellInfoDelimiter, 0)
                    strInfoValue = MainModule.SplitAndGet(strCellInfoAthrData, CellInfoDelimiter, 1).Trim
                    If strInfoValue.Trim = "" Then
                        strErrMsg &= "Cell(A" & intRow & ")" & " - " & strInfoKey & " Is Missing" & vbCrLf
                    ElseIf strInfoValue.Trim.Length > 50 Then
                        strErrMsg &= "Cell(A" & intRow & ")" & " - Invalid " & strInfoKey & " Length" & vbCrLf
                    End If
                End If
            Next ' intRow = intMaxRow To intMaxRow + 3
        End If

        ' With StudImpCellSeq set, exactly three parts are needed: A is the registration no., then
        ' the index no. and name columns. Any other count stops validation. Year, level, language
        ' and class are then read from F to I, as without the setting.
        For intRow = MainModule.Settings.ImpStudStartIndex To 16000
            If MainModule.Settings.StudImpCellSeq.Trim <> "" Then
                Try
                    ' Three parts are required here, while ImportStudentListAll branches on four.
                    ' CheckDuplicate uses this same three-part rule and runs first.
                    If MainModule.Settings.StudImpCellSeq.Trim.Split("|").Count = 3 Then
                        StartCell = "A"
                        EndCell = MainModule.Settings.StudImpCellSeq.Trim.Split("|").GetValue(0).ToString
                        Cell = MainModule.Settings.StudImpCellSeq.Trim.Split("|").GetValue(1).ToString
                        strRegNo = CStr(xlHelper.ReadCell(StartCell & intRow))
                        strIndexNo = CStr(xlHelper.ReadCell(EndCell & intRow))
                        strName = CStr(xlHelper.ReadCell(Cell & intRow))
                        strYr = CStr(xlHelper.ReadCell("F" & intRow))
                        strLevel = CStr(xlHelper.ReadCell("G" & intRow))
                        strLang = CStr(xlHelper.ReadCell("H" & intRow))
                        strClass = CStr(xlHelper.ReadCell("I" & intRow))
                    Else
                        ' Any other part count ends validation at the first data row with the
                        ' single cell-read message.
                        bolCell = False
                    End If
                Catch ex As Exception
                    MainModule.LogMessage("ValidateExcelFile ", ex, True)
                    bolCell = False
                End Try
            Else
                StartCell = "A"
                EndCell = "B"
                Cell = "E"
                strRegNo = xlHelper.ReadCell(StartCell & intRow)
                strIndexNo = xlHelper.ReadCell(EndCell & intRow)
                strName = xlHelper.ReadCell(Cell & intRow)
                strYr = xlHelper.ReadCell("F" & intRow)
                strLevel = xlHelper.ReadCell("G" & intRow)
                strLang = xlHelper.ReadCell("H" & intRow)
                strClass = xlHelper.ReadCell("I" & intRow)
            End If

            ' The cell-read message replaces anything gathered from the header rows, so it is the
            ' only text returned.
            If bolCell = False Then
                strErrMsg = "Cell read undefined. Please contact system administrator."
                Exit For
            End If

            ' Check for missing info before end of data
            If (strYr = "" And strIndexNo = "" And strName = "") Then
                Exit For
            End If

            ' Each empty field adds one line naming its cell. With StudImpCellSeq set, the index
            ' and name cells use the configured column letters.
            If strIndexNo = "" Then strErrMsg &= "Cell(" & EndCell & intRow & ")" & " - Index No. Is Missing" & vbCrLf
            If strYr = "" Then strErrMsg &= "Cell(F" & intRow & ")" & " - Year Is Missing" & vbCrLf
            If strName = "" Then strErrMsg &= "Cell(" & Cell & intRow & ")" & " - Student Name Is Missing" & vbCrLf
            If strLevel = "" Then strErrMsg &= "Cell(G" & intRow & ")" & " - Level Is Missing" & vbCrLf
            If strLang = "" Then strErrMsg &= "Cell(H" & intRow & ")" & " - Language Is Missing" & vbCrLf
            If strClass = "" Then strErrMsg &= "Cell(I" & intRow & ")" & " - Class Is Missing" & vbCrLf

            ' Only the first failing rule in this chain is reported per row, and the name length
            ' is checked only when the index number passes. A missing index number is therefore
            ' reported twice, once by cell and once by line. Examples: 1234 is too short, and an
            ' 11-character value is too long. A value that passes both length checks then goes to
            ' MainModule.ContainsSpacePlain.
            If strIndexNo = "" Then
                strErrMsg &= "- Line " & intRow & " - Missing Index Number" & vbCrLf
            ElseIf strIndexNo.Length < 5 Then
                strErrMsg &= "- Line " & intRow & " - Index No. (" & strIndexNo & ") Is Incomplete 5 Characters" & vbCrLf
            ElseIf strIndexNo.Length > 10 Then
                strErrMsg &= "- Line " & intRow & " - Index No. " & strIndexNo & " Exceeded Maximum Length Of 10 Characters" & vbCrLf
            ElseIf MainModule.ContainsSpacePlain(strIndexNo) Then
                strErrMsg &= "- Line " & intRow & " - Index No. " & strIndexNo & " Is Incomplete" & vbCrLf
            ElseIf strName.Length > 50 Then
                strErrMsg &= "- Line " & intRow & " - Student Name " & strName & " Exceeded Maximum Length Of 50 Characters" & vbCrLf
            End If
        Next intRow

        ' Same release sequence as CheckDuplicate and the Finally block in ImportStudentListAll,
        ' except that this workbook is first closed by name.
        xlHelper.ExcelCloseWorkBook(pstrFile)
        MainModule.ExcelApp.Workbooks.Close()
        MainModule.ExcelApp.Quit()
        System.Runtime.InteropServices.Marshal.ReleaseComObject(MainModule.ExcelApp)
        MainModule.WriteDebugLog("+ frmImportAll: ValidateExcelFile: bef_GC.Collect")
        GC.Collect()
        MainModule.WriteDebugLog("+ frmImportAll: ValidateExcelFile: bef_GC.Collect")
        xlHelper = Nothing
        MainModule.ExcelApp = Nothing
        Return strErrMsg

    End Function

    ''' <summary>
    ''' Deletes the selected rows of the current page after a Yes/No prompt and reports the outcome
    ''' through MainModule.IsFirstRun. The flag is True after Yes, False after No, and untouched
    ''' when nothing is selected.
    ''' </summary>
    Private Sub ClearStudentList()
        Dim strYr As String
        If MainModule.Settings.YearKeyField.Trim = "txtAcademicYr" Then
            strYr = MainModule.ClassInfo.Room.Trim
        Else
            strYr = MainModule.ClassInfo.SubjectCode.Trim
        End If
        If StudentListView.SelectedItems.Count > 0 Then

            Dim objReply As DialogResult = MessageBox.Show("This Function Will Delete The Selected Record(s) In Student List. " & vbCrLf & vbCrLf & "Proceed?", _
           "Clear Student Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            MainModule.LogMessage("MB:-This Function Will Delete The Selected Record(s) In Student List. Proceed?  Classtype:-" & MainModule.ClassInfo.ClassType)
            If objReply = Windows.Forms.DialogResult.Yes Then
                TotalRecordsLabel.Text = "Deleting Selected Student Record(s), Please Wait ...."
                MainModule.LogMessage("MB:-Response >>Yes. Deleting Selected Student Record(s), Please Wait ....")
                Dim RecNo As Integer
                With StudentListView.Items
                    For i As Integer = 0 To .Count - 1
                        If .Item(i).Selected Then
                            ' RecNo comes from the hidden first column. Each delete is also
                            ' limited to the current ClassType and runs as its own statement, so
                            ' rows deleted before a failure stay deleted.
                            RecNo = Val(.Item(i).Text)
                            MainModule.MainDb.Execute("DELETE FROM STUDLIST WHERE RecNo = " & RecNo & " AND ClassType='" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "'")
                            MainModule.LogMessage("Recno > " & RecNo)
                        End If
                    Next
                End With
                MainModule.IsFirstRun = True
            Else
                MainModule.IsFirstRun = False
                MainModule.LogMessage("MB:->>No")
            End If
        End If
    End Sub

    ''' <summary>
    ''' StudentEditForm gets its mode from Tag and the group box caption. After the modal dialog
    ''' closes, IsFirstRun decides whether to recount and reload. The flag is then reset to False so
    ''' a later check does not reload again.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        Dim frmAdd As New StudentEditForm()
        With frmAdd
            .RecordGroupBox.Text = "[ Add Student Record ]"
            .Tag = New String("Add")
            .ShowDialog(Me)
        End With
        If MainModule.IsFirstRun = True Then
            TotalRecords = getTotRecords()
            TotalRecordsLabel.Text = "Total No. of Student Record(s) : " & TotalRecords
            LoadLVWData(TotalRecords)
            MainModule.IsFirstRun = False
        End If
        frmAdd.Dispose()
    End Sub

    ''' <summary>
    ''' Runs only when the list has rows. The edit form gets Edit in Tag and no record argument. The
    ''' refresh follows the same IsFirstRun rule as btnAdd_Click.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditButton.Click
        If StudentListView.Items.Count > 0 Then
            Dim frmAdd As New StudentEditForm()
            With frmAdd
                .RecordGroupBox.Text = "[ Edit Student Record ]"
                .Tag = New String("Edit")
                .ShowDialog(Me)
            End With

            If MainModule.IsFirstRun = True Then
                TotalRecords = getTotRecords()
                LoadLVWData(TotalRecords)
                MainModule.IsFirstRun = False
            End If
            frmAdd.Dispose()
        End If
    End Sub

#End Region ' Import Class List

    ''' <summary>
    ''' Returns True at the first key repeated within the file, the first row found in STUDLIST, or
    ''' an unusable StudImpCellSeq setting. pErrMsg then holds just that one message. xlHelper must
    ''' already exist on entry, and it is Nothing on exit.
    ''' </summary>
    Private Function CheckDuplicate(ByRef pErrMsg As String, ByVal pFile As String) As Boolean

        Dim strKey As String
        Dim strIndexNo As String
        Dim strYr As String
        Dim strCandCD As String = ""

        Dim strStream As String = ""
        Dim strSchool As String = ""
        Dim strIC As String = ""
        Dim strClass As String = ""

        Dim intRow As Integer
        ' Holds the keys seen so far in the sheet. Collection is 1-based, and each new key is
        ' compared against every earlier one, so checking n rows takes about n²/2 comparisons.
        Dim colKey As New Collection
        Dim ictr As Integer

        ' Uses the xlHelper created by the caller. The workbook is opened through it after a new
        ' Excel application is assigned to MainModule.ExcelApp.
        MainModule.ExcelApp = CreateObject("Excel.Application")
        xlHelper.ExcelOpenWorkBook(pFile)
        Dim bolExists As Boolean = False
        TotalRecordsLabel.Text = "Checking Duplicate Student Data, Please Wait ...."
        MainModule.LogMessage("MB:-Checking Duplicate Student Data, Please Wait ....")
        ' Refresh repaints the label at once, since the loop below keeps the UI thread busy.
        TotalRecordsLabel.Refresh()

        Dim StartCell As String = ""
        Dim EndCell As String = ""
        Dim Cell As String = ""
        Dim bolCell As Boolean = True

        ' Check for Duplicate in the Excel Data
        For intRow = MainModule.Settings.ImpStudStartIndex To 16000
            If MainModule.Settings.StudImpCellSeq.Trim <> "" Then
                Try
                    ' With the setting, A goes into strIndexNo, the first listed column into
                    ' strCandCD and the second into strYr. School, IC, class and stream stay
                    ' empty, so the key and the database check depend on the candidate code alone.
                    If MainModule.Settings.StudImpCellSeq.Trim.Split("|").Count = 3 Then
                        StartCell = "A"
                        EndCell = MainModule.Settings.StudImpCellSeq.Trim.Split("|").GetValue(0).ToString
                        Cell = MainModule.Settings.StudImpCellSeq.Trim.Split("|").GetValue(1).ToString
                        strIndexNo = CStr(xlHelper.ReadCell(StartCell & intRow))
                        strCandCD = CStr(xlHelper.ReadCell(EndCell & intRow))
                        strYr = CStr(xlHelper.ReadCell(Cell & intRow))
                    Else
                        bolCell = False
                    End If
                Catch ex As Exception
                    MainModule.LogMessage(" CheckDuplicate ", ex, True)
                    bolCell = False
                End Try
            Else
                StartCell = "A"
                EndCell = "B"
                Cell = "E"
                strCandCD = xlHelper.ReadCell("B" & intRow)
                strSchool = xlHelper.ReadCell("F" & intRow)
                strIC = xlHelper.ReadCell("G" & intRow)
                strClass = xlHelper.ReadCell("H" & intRow)
                strStream = xlHelper.ReadCell("I" & intRow)
            End If

            If bolCell = False Then
                pErrMsg = "Cell read undefined. Please contact system administrator."
                Exit For
            End If


            ' A blank candidate code ends the data, and the check stops there even if rows follow.
            If strCandCD = "" Then
                ' END of DATA
                Exit For
            Else
                strKey = strCandCD & "-" & strSchool & "-" & strIC & "-" & strClass & "-" & strStream & " **** Duplicate Within Import List"
                ' Check if the code is duplicate in the collection
                ictr = colKey.Count()
                bolExists = False
                For ix As Integer = 1 To ictr
                    If colKey.Item(ix) = strKey Then
                        bolExists = True
                        Exit For
                    End If
                Next
                If bolExists = True Then
                    pErrMsg = strKey
                    Exit For
                End If
                colKey.Add(strKey)
            End If

            ' pErrMsg is blank here only when the caller passed an empty string. A non-empty value
            ' on entry would skip every database check.
            If pErrMsg.Trim = "" Then ' else already duplicated before no need to check anymore
                ' In the default layout these are columns B, F, G and H. ImportStudentListAll
                ' passes the same cells to StudIDExist as index number, year, level and language.
                If MainModule.ScanControl.StudIDExist("STUDLIST", strCandCD, strSchool, strIC, strClass) = True Then
                    pErrMsg = strCandCD & "-" & strSchool & "-" & strIC & "-" & strClass & "-" & strStream & " **** Exist In Database"
                    Exit For
                End If
            End If

        Next intRow

        ' Same release sequence as ValidateExcelFile. xlHelper ends as Nothing, so
        ' ImportStudentListAll creates another before reading the file again.
        xlHelper.ExcelCloseWorkBook(pFile)
        MainModule.ExcelApp.Workbooks.Close()
        MainModule.ExcelApp.Quit()
        System.Runtime.InteropServices.Marshal.ReleaseComObject(MainModule.ExcelApp)
        MainModule.WriteDebugLog("+ frmImportAll: ImportStudentListAll: bef_GC.Collect")
        GC.Collect()
        MainModule.WriteDebugLog("+ frmImportAll: ImportStudentListAll: aft_GC.Collect")
        xlHelper = Nothing
        MainModule.ExcelApp = Nothing
        If pErrMsg.Trim <> "" Then
            Return True
        Else
            Return False
        End If

    End Function

#Region "Column Header Sort "
    ''' <summary>
    ''' Clicking the sorted column flips its order, and clicking another column sorts it ascending.
    ''' LoadLVWData replaces the sorter on every load, so a sort lasts only until the next page load
    ''' and orders only the rows of the current page.
    ''' </summary>
    Private Sub lvwImport_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles StudentListView.ColumnClick
        If lvwColumnSorter Is Nothing Then
            lvwColumnSorter = New ListViewColumnSorter
        End If
        If e.Column = lvwColumnSorter.SortColumn Then
            If lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending Then
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Descending
            Else
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
            End If
        Else
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
        End If
        StudentListView.ListViewItemSorter = lvwColumnSorter
        StudentListView.Sort()
    End Sub

#End Region

#Region " Pagination "
    ' To get the total records for the list
    Private Function getTotRecords() As Integer
        ' Counts STUDLIST rows for the current ClassType with the same filter as LoadLVWData, so
        ' TotalRecords and the page numbering cover the same rows. Val turns the count text into a
        ' number, and an empty text gives 0.
        Dim rstTmp As New ADODB.RecordsetClass
        Dim strSQL As String
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim iTot As Integer = 0
        Dim strYr As String
        If MainModule.Settings.YearKeyField.Trim = "txtAcademicYr" Then
            strYr = MainModule.ClassInfo.Room.Trim
        Else
            strYr = MainModule.ClassInfo.SubjectCode.Trim
        End If
        strSQL = "SELECT COUNT(*) FROM STUDLIST WHERE ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' "
        rstTmp.Open(strSQL, MainModule.MainDb, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        iTot = Val(rstTmp.Fields(0).Value.ToString)

        rstTmp.Close()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Return iTot
    End Function

    ''' <summary>
    ''' Rebuilds cbxPages with one item per page, 1 to PageCount, and shows curPage in its text.
    ''' Example: PageCount 3 gives items 1, 2 and 3, while PageCount 0 offers page 1 only. curPage
    ''' is not checked against PageCount. On an error, the failure is logged and the list stays as
    ''' far as it got.
    ''' </summary>
    Private Sub loadStuLstPages(ByVal curPage As Integer)
        Try
            Dim ictr As Integer = 0
            cbxPages.Items.Clear()
            If PageCount > 0 Then
                While ictr < PageCount
                    cbxPages.Items.Add(ictr + 1)
                    ictr += 1
                End While
                cbxPages.Text = curPage.ToString
            Else
                cbxPages.Items.Add(1)
                cbxPages.Text = "1"
            End If

        Catch ex As Exception
            MainModule.LogMessage("loadStuLstPages  ", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Button rules: all off when everything fits on one page; only Next and Last on page 1; only
    ''' First and Prev on the last page; otherwise all on. Example: 120 records, size 50, 3 pages.
    ''' Page 1 enables Next and Last, page 2 all four, page 3 First and Prev. The first test reads
    ''' the size from PageSizeTextBox, while PageCount may come from an earlier size.
    ''' </summary>
    Private Sub enablePagination()
        If TotalRecords = 0 Or TotalRecords <= Val(PageSizeTextBox.Text.Trim()) Then
            btnFirs.Enabled = False
            btnPrev.Enabled = False
            btnNext.Enabled = False
            btnLast.Enabled = False
        ElseIf CurrentPage = 1 And CurrentPage < PageCount Then
            btnFirs.Enabled = False
            btnPrev.Enabled = False
            btnNext.Enabled = True
            btnLast.Enabled = True
        ElseIf CurrentPage = PageCount Then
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
    ''' All four paging buttons follow one pattern. They check the page size text, recompute
    ''' PageCount and rebuild cbxPages while pageSizeChanged is True, then move CurrentPage and set
    ''' cbxPages.Text. They do not call LoadLVWData themselves. A non-numeric size restores the last
    ''' accepted one from OldPageSizeLabel and leaves the page unchanged.
    ''' </summary>
    Private Sub btnFirs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirs.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If MainModule.IsNumericText(PageSizeTextBox.Text.Trim()) Then    ' is number
            ' pageSizeChanged is not cleared here, so each paging click recomputes until
            ' cbxPages_MouseClick resets it. The If guards against a zero size, which yields 0
            ' pages.
            If pageSizeChanged = True Then
                ' need to recalculate if page size changed
                PageCount = If(Val(PageSizeTextBox.Text.Trim()) > 0, System.Convert.ToInt32(Math.Ceiling(TotalRecords / System.Convert.ToDouble(Val(PageSizeTextBox.Text.Trim())))), 0)
                loadStuLstPages(1)
            End If

            CurrentPage = 1
            cbxPages.Text = CurrentPage.ToString
            enablePagination()
        Else
            PageSizeTextBox.Text = OldPageSizeLabel.Text.Trim

            MessageBox.Show("Page size is not a number!", "Error")
            MainModule.LogMessage("MB:- btnFirs : Page size is not a number!")
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If MainModule.IsNumericText(PageSizeTextBox.Text.Trim()) Then    ' is number
            If pageSizeChanged = True Then
                ' need to recalculate if page size changed
                PageCount = If(Val(PageSizeTextBox.Text.Trim()) > 0, System.Convert.ToInt32(Math.Ceiling(TotalRecords / System.Convert.ToDouble(Val(PageSizeTextBox.Text.Trim())))), 0)
                loadStuLstPages(CurrentPage)
            End If

            ' There is no lower bound here. enablePagination keeps Prev disabled on page 1, which
            ' is what stops CurrentPage from reaching 0.
            CurrentPage = CurrentPage - 1
            cbxPages.Text = CurrentPage.ToString
            enablePagination()
        Else
            PageSizeTextBox.Text = OldPageSizeLabel.Text.Trim

            MessageBox.Show("Page size is not a number!", "Error")
            MainModule.LogMessage("MB:- btnPrev : Page size is not a number!")
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If MainModule.IsNumericText(PageSizeTextBox.Text.Trim()) Then    ' is number
            If pageSizeChanged = True Then
                ' need to recalculate if page size changed
                PageCount = If(Val(PageSizeTextBox.Text.Trim()) > 0, System.Convert.ToInt32(Math.Ceiling(TotalRecords / System.Convert.ToDouble(Val(PageSizeTextBox.Text.Trim())))), 0)
                loadStuLstPages(CurrentPage)
            End If

            ' Likewise relies on enablePagination disabling Next on the last page.
            CurrentPage = CurrentPage + 1
            cbxPages.Text = CurrentPage.ToString
            enablePagination()
        Else
            PageSizeTextBox.Text = OldPageSizeLabel.Text.Trim

            MessageBox.Show("Page size is not a number!", "Error")
            MainModule.LogMessage("MB:- btnNext : Page size is not a number!")
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' Last
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If MainModule.IsNumericText(PageSizeTextBox.Text.Trim()) Then    ' is number
            If pageSizeChanged = True Then
                ' need to recalculate if page size changed
                PageCount = If(Val(PageSizeTextBox.Text.Trim()) > 0, System.Convert.ToInt32(Math.Ceiling(TotalRecords / System.Convert.ToDouble(Val(PageSizeTextBox.Text.Trim())))), 0)
                ' The page list is rebuilt around the last page, which is then made current. With
                ' 0 pages, CurrentPage becomes 0.
                loadStuLstPages(PageCount)
            End If

            CurrentPage = PageCount
            cbxPages.Text = CurrentPage.ToString
            enablePagination()
        Else
            PageSizeTextBox.Text = OldPageSizeLabel.Text.Trim

            MessageBox.Show("Page size is not a number!", "Error")
            MainModule.LogMessage("MB:- btnLast : Page size is not a number!")
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' This is the handler that loads rows for a chosen page. It takes the page number from the
    ''' selected item, not from the text, and reloads with the stored TotalRecords, which is not
    ''' recounted.
    ''' </summary>
    Private Sub cbxPages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxPages.SelectedIndexChanged
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If MainModule.IsNumericText(PageSizeTextBox.Text.Trim()) Then    ' is number
            If cbxPages.SelectedIndex >= 0 Then
                ' The items are the integers added by loadStuLstPages, so converting their text
                ' back is exact.
                CurrentPage = System.Convert.ToInt32(cbxPages.Items(cbxPages.SelectedIndex).ToString)
                LoadLVWData(TotalRecords)
                enablePagination()
            End If
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Pressing Enter accepts a numeric size: it becomes the last accepted size, PageCount is
    ''' recomputed and cbxPages is rebuilt. Rows are not reloaded until a page is loaded again.
    ''' Example: 120 records with a size of 25 give 5 pages.
    ''' </summary>
    Private Sub txtPageSize_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PageSizeTextBox.KeyDown
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            If MainModule.IsNumericText(PageSizeTextBox.Text.Trim()) Then    ' is number
                Dim iPageSize As Integer = Val(PageSizeTextBox.Text.Trim())
                pageSizeChanged = True ' resets flag for cbxPages to recal pages

                OldPageSizeLabel.Text = PageSizeTextBox.Text.Trim
                If TotalRecords > 0 And iPageSize > 0 Then
                    PageCount = System.Convert.ToInt32(Math.Ceiling(TotalRecords / System.Convert.ToDouble(iPageSize)))
                Else
                    PageCount = 0
                End If

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' Val of the current page text keeps the same page number even if it now exceeds
                ' PageCount, and an empty text gives 0.
                loadStuLstPages(Val(cbxPages.Text.Trim()))
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Else

                PageSizeTextBox.Text = OldPageSizeLabel.Text.Trim

                MessageBox.Show("Page size is not a number!", "Error")
                MainModule.LogMessage("MB:- txtPageSize : Page size is not a number!")
            End If

        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Opening the page list after a size change first recomputes PageCount and rebuilds the items,
    ''' then clears pageSizeChanged. Unlike the other handlers, there is no zero guard here. A size
    ''' of 0 divides by zero, ToInt32 of the infinite or NaN result throws, the Catch logs it, and
    ''' the flag stays True.
    ''' </summary>
    Private Sub cbxPages_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cbxPages.MouseClick
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try
            If MainModule.IsNumericText(PageSizeTextBox.Text.Trim()) Then    ' is number
                If pageSizeChanged = True Then
                    ' need to recalculate if page size changed
                    PageCount = System.Convert.ToInt32(Math.Ceiling(TotalRecords / System.Convert.ToDouble(Val(PageSizeTextBox.Text.Trim()))))
                    loadStuLstPages(Val(cbxPages.Text.Trim()))
                    pageSizeChanged = False
                End If
            Else

                PageSizeTextBox.Text = OldPageSizeLabel.Text.Trim

                MessageBox.Show("Page size is not a number!", "Error")
                MainModule.LogMessage("MB:- cbxPages : Page size is not a number!")
            End If

        Catch ex As Exception
            MainModule.LogMessage("cbxPages_MouseClick ", ex, True)
        End Try

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub



#End Region
    ''' <summary>
    ''' Leaving the box with a new numeric size marks it changed and accepts it, like Enter but
    ''' without recomputing PageCount. A non-numeric entry is left in the box here and is caught by
    ''' the next paging action.
    ''' </summary>
    Private Sub txtPageSize_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSizeTextBox.Leave
        ' verify if new size = curr size
        If MainModule.IsNumericText(PageSizeTextBox.Text.Trim()) Then    ' is number
            If PageSizeTextBox.Text.Trim() <> OldPageSizeLabel.Text.Trim Then
                pageSizeChanged = True
                OldPageSizeLabel.Text = PageSizeTextBox.Text.Trim
            End If
        End If
    End Sub
End Class
