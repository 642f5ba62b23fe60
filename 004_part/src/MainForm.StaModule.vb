' Runs the session view of the main form. It fills the tree with sessions grouped by course type
' and fills the main list view from SCANDATA rows with per-question answers and scores. It also
' keeps ClassInfo and the status bar matched to the focused row, and opens reports, modal forms
' and the page viewer from menus and double-clicks. Data goes from ADODB recordsets into the list
' view. LoadLVDataSTA then calls RefreshDisplaySTA, which calls SetClipImagesToPointerSTA, and
' these copy the focused row's record, employee, form and page-image names into ClassInfo. The
' column order built by LoadLVHeaderSTA (seven leading columns, one per question, then two page
' columns) must match the subitem order LoadLVDataSTA writes, because deletion and image lookups
' find columns by MaxQuestionsPerForm offsets.
Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Values match the Windows MONITOR_DPI_TYPE constants (effective, angular, raw), so they can
    ''' be passed as an Integer to a monitor DPI query.
    ''' </summary>
    Public Enum MonitorDpiType As Integer
        MDT_EFFECTIVE_DPI = 0
        MDT_ANGULAR_DPI = 1
        MDT_RAW_DPI = 2
    End Enum
    Public Structure Pair
        Dim First As Integer
        Dim Second As Integer
    End Structure

    ''' <summary>
    ''' Does nothing unless status panel 0 has text; RefreshDisplaySTA fills that panel only when
    ''' ClassInfo.Total is above 0. Paired IDs (10/14, 11/15, 12/16) reach the same ReportWriter
    ''' method with the ID passed through, and 17 prints raw data. Any other ID just creates and
    ''' disposes the writer.
    ''' </summary>
    Private Sub GenerateRpt(ByVal intRptID As Integer)
        Dim objReports As ReportWriter = Nothing
        Try
            If Me.stbMAIN.Panels.Item(0).Text <> "" Then
                objReports = New ReportWriter
                With objReports
                    Select Case intRptID
                        Case 10, 14
                            ' Only the individual report is skipped on an empty list; the other
                            ' cases print regardless.
                            If Me.lvwMAIN.Items.Count > 0 Then
                                .PrintIndvReport(Me.lvwMAIN, intRptID)
                            End If
                        Case 11, 15
                            .PrintClassReport(Me.lvwMAIN, intRptID, Me)
                        Case 12, 16
                            .PrintIAReport(Me.lvwMAIN, intRptID)
                        Case 17
                            .PrintRawDataReport(Me.lvwMAIN)
                    End Select
                End With
                objReports.Dispose()
                objReports = Nothing
            End If

        Catch exc As Exception
            WriteSupportLog("frmMain InitialiseDB, " & exc.Message & ".." & exc.StackTrace.ToString)
            LogMessage("frmMain InitialiseDB, ", exc, True)
            ' The Dispose after the Select is skipped when a print call throws, so the writer is
            ' released here instead.
            If Not objReports Is Nothing Then
                objReports.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Acts only for module codes 8 and 10. It chooses the clip-image setter by code, reads
    ''' ClassInfo.Year from a column of the selected row, then shows the page viewer modally.
    ''' </summary>
    Private Sub lvwMAIN_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwMAIN.MouseDoubleClick
        Dim strDirBAK As String = Settings.ImageFolder
        If Settings.ModuleCode.Trim = "8" Or Settings.ModuleCode.Trim = "10" Then
            Try

                If Me.lvwMAIN.SelectedItems.Count = 0 Then
                    Exit Sub

                Else
                    If Settings.ModuleCode.Trim = "10" Then
                        SetClipImagesToPointerNEASEI()
                    Else
                        SetClipImagesToPointer()
                    End If

                    Dim strPL As String

                    If Settings.ModuleType.Trim = "Session" Then
                        ' Column choice: a Session module with theme 0 reads column 2, or column 3
                        ' when Priority is above 0. Any other theme reads column 3, and
                        ' non-Session modules always read column 3.
                        Dim intleft As Integer = 2

                        If Settings.MainLvwTheme = 0 Then
                            If ClassInfo.Priority > 0 Then intleft += 1
                            ClassInfo.Year = Me.lvwMAIN.SelectedItems.Item(0).SubItems(intleft).Text.Trim
                        Else

                            ClassInfo.Year = Me.lvwMAIN.SelectedItems.Item(0).SubItems(intleft + 1).Text.Trim
                        End If
                    Else
                        ClassInfo.Year = Me.lvwMAIN.SelectedItems.Item(0).SubItems(3).Text.Trim
                    End If

                    ' A Nothing in ExtraKeys(0) becomes "", and any other value is kept, so the
                    ' viewer never receives Nothing there; ExtraKeys(1) is always cleared.
                    strPL = ""
                    If ClassInfo.ExtraKeys(0) Is Nothing Then
                        strPL = ""
                    Else
                        strPL = ClassInfo.ExtraKeys(0)
                    End If
                    ClassInfo.ExtraKeys(0) = strPL
                    ClassInfo.ExtraKeys(1) = ""
                    My.Forms.PageViewerForm.ShowDialog(Me)
                End If

            Catch exc As Exception
                MessageBox.Show(exc.Message)
                WriteSupportLog("frmMain lvwMAIN_MouseDoubleClick, " & exc.Message & ".." & exc.StackTrace.ToString)
                LogMessage("MB:- FM ", exc, True)
            Finally
                ' The early Exit Sub on an empty selection also passes through here. Disposing the
                ' default instance and setting it to Nothing makes the next access build a fresh
                ' viewer form, and the shared keys and ImageFolder are put back.
                My.Forms.PageViewerForm.Dispose()
                My.Forms.PageViewerForm = Nothing

                ClassInfo.ExtraKeys(0) = ""
                ClassInfo.ExtraKeys(1) = ""

                Settings.ImageFolder = strDirBAK
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The image comes from Questions.Remark, not from the clicked row. For a Remark such as
    ''' C:\img\p1.jpg, ImageFolder becomes C:\img passed through EnsureTrailingSlash and
    ''' ExtraKeys(0) becomes p1.jpg, with Year cleared so the viewer uses the file name.
    ''' </summary>
    Private Sub lvwSUBMAIN_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwSUBMAIN.MouseDoubleClick
        Dim strDirBAK As String = Settings.ImageFolder
        ' Year is cleared below, so it is saved here for the Finally block to restore.
        Dim strCurBmp As String = ClassInfo.Year
        Try
            If Not Me.lvwSubMain.SelectedItems Is Nothing Then
                If Questions.Remark.Trim <> "" Then
                    Dim fi As New IO.FileInfo(Questions.Remark)
                    Settings.ImageFolder = EnsureTrailingSlash(fi.DirectoryName)
                    ClassInfo.Year = ""
                    ClassInfo.ExtraKeys(0) = fi.Name     'file name
                    ClassInfo.ExtraKeys(1) = ""
                    fi = Nothing
                    My.Forms.PageViewerForm.ShowDialog(Me)
                Else
                    MessageBox.Show("Image file path is blank.")
                    LogMessage("MB:-lvwSUBMAIN: Image file path is blank.")
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message)
            WriteSupportLog("frmMain lvwSUBMAIN_MouseDoubleClick, " & exc.Message & ".." & exc.StackTrace.ToString)
            LogMessage("MB: fM ", exc, True)
        Finally
            My.Forms.PageViewerForm.Dispose()
            My.Forms.PageViewerForm = Nothing
            WriteDebugLog("+ frmMain lvwSUBMAIN_MouseDoubleClick++++")
            ClassInfo.Year = strCurBmp             'cur. image

            ClassInfo.ExtraKeys(0) = ""
            ClassInfo.ExtraKeys(1) = ""
            Settings.ImageFolder = strDirBAK

        End Try
    End Sub

    Private Sub mnuSESSIONSTA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call LogMessage("frmMain: mnuSESSIONSTA_Click:~ ")
        Call LoadFormSessionSTA()
        Call LogMessage("frmMain: mnuSESSIONSTA_Click:X ")

    End Sub
    ''' <summary>
    ''' Shows the session form modally. When IsFirstRun is set afterwards, it rebuilds the session
    ''' tree and empties the list with a fresh sorter.
    ''' </summary>
    Private Sub LoadFormSessionSTA()
        Call LogMessage("frmMain: LoadFormSessionSTA:~")
        Dim frmSessionSTA As New SessionForm3
        frmSessionSTA.ShowDialog()
        If IsFirstRun Then
            Call LoadTVWContentSTA()
            Me.lvwMAIN.Items.Clear()
            columnSorter = New ListViewColumnSorter
            Me.lvwMAIN.ListViewItemSorter = columnSorter
        End If
        Call LogMessage("frmMain: LoadFormSessionSTA:X")
    End Sub
    ''' <summary>
    ''' Runs only when ClassInfo.Flag is 3. After the answer key form, the key is stored, then
    ''' column widths are adjusted before the rows are reloaded.
    ''' </summary>
    Private Sub mnuANSKEYSTA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call LogMessage("frmMain: mnuANSKEYSTA_Click:~")
        If ClassInfo.Flag = 3 Then
            Call ShowFormModal(AnswerKeyForm3)
            If IsFirstRun Then
                PrintEngineInstance.dBAssignAnsKey()
                Call AdjustLVHeaderSTA()
                Call LoadLVDataSTA()
            End If

        End If
        Call LogMessage("frmMain: mnuANSKEYSTA_Click: X")
    End Sub

    ''' <summary>
    ''' ClassInfo.Total is the session number used as SSID. Scanning is blocked until an answer key
    ''' exists for it, and the message pads it to three digits, e.g. 7 shows as 007.
    ''' </summary>
    Private Sub mnuFORMSCANSTA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call LogMessage("frmMain: mnuFORMSCANSTA_Click:~")
        If ClassInfo.Total > 0 Then
            If PrintEngineInstance.AnsKeyExist(Val(ClassInfo.Total)) Then
                ShowFormModal(ScanForm6)

                If IsFirstRun Then
                    Call LoadLVDataSTA()
                End If
            Else
                MsgBox("Answer Key Not Setup For Session " & Format(ClassInfo.Total, "000"), MsgBoxStyle.Exclamation)
                LogMessage("MB:- frmMain: mnuFORMSCANSTA_Click: Answer Key Not Setup For Session " & Format(ClassInfo.Total, "000"))
            End If

        End If
        Call LogMessage("frmMain: mnuFORMSCANSTA_Click:X")
    End Sub

    ''' <summary>
    ''' Reports can only be chosen while the list holds rows.
    ''' </summary>
    Private Sub mnuREPORTSTA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call LogMessage("frmMain: mnuREPORTSTA_Click:~")
        If Me.lvwMAIN.Items.Count > 0 Then
            ShowFormModal(ReportMenuForm2)
        End If

        Call LogMessage("frmMain: mnuREPORTSTA_Click:X")
    End Sub
    ''' <summary>
    ''' For each selected row, it deletes the database record keyed by the row text (RecNo, column
    ''' 0). Only when that delete succeeds does it remove that row's page-1 and page-2 images.
    ''' </summary>
    Private Sub DeleteRecordSTA()
        Call LogMessage("frmMain: DeleteRecordSTA:~")
        Dim lstLVItems As ListView.ListViewItemCollection = Me.lvwMAIN.Items
        If lstLVItems.Count > 0 Then
            ' Button1 (Yes) is the default button.
            If MessageBox.Show("Are You Sure You Want To Delete The Selected Record(s) ?", "Delete Record", _
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                           MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False) = DialogResult.Yes Then

                For i As Integer = 0 To lstLVItems.Count - 1
                    If lstLVItems(i).Selected Then
                        ' Delete data from db
                        If PrintEngineInstance.dBDeleteRecord(Val(lstLVItems(i).Text)) Then
                            ' Delete page images
                            For ii As Int16 = 1 To 2
                                ' ii + MaxQuestionsPerForm + 6 gives the Form Page 1 and 2
                                ' columns, since seven leading columns come before the Q columns.
                                If lstLVItems(i).SubItems(ii + Settings.MaxQuestionsPerForm + 6).Text.Trim.Length > 0 Then
                                    ' With MaxQuestionsPerForm 50, ii = 1 and 2 read columns 57
                                    ' and 58, and the file removed is ImageFolder plus that name
                                    ' plus .jpg.
                                    If File.Exists(Settings.ImageFolder & lstLVItems(i).SubItems(ii + Settings.MaxQuestionsPerForm + 6).Text.Trim & ".jpg") Then
                                        File.Delete(Settings.ImageFolder & lstLVItems(i).SubItems(ii + Settings.MaxQuestionsPerForm + 6).Text.Trim & ".jpg")
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
                ' Rows are not removed inside the loop, which indexes the live collection. The
                ' list is reloaded from the database afterwards instead.
                Call LoadLVDataSTA()
            End If
        End If
        lstLVItems = Nothing

        Call LogMessage("frmMain: DeleteRecordSTA:X")
    End Sub
    ''' <summary>
    ''' After the settings form, a first run reloads the tree through LoadTVWContent, not the STA
    ''' version, and restores the node only when Owner is set. Nodes are collapsed in every case.
    ''' </summary>
    Private Sub mnuSETTINGSTA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call LogMessage("frmMain: mnuSETTINGSTA:~~~~~~~~~~~~")
        ShowFormModal(SettingsForm4)
        If IsFirstRun Then
            Call LoadTVWContent()
            If ClassInfo.Owner <> "" Then ScanControl.SetNode(Me.tvwMAIN)
        End If
        WriteDebugLog("frmMain: mnuSETTINGSTA: bef CollapseNodes")
        Call CollapseNodes()
        Call LogMessage("frmMain: mnuSETTINGSTA:X")
    End Sub

    ''' <summary>
    ''' Builds three roots. The first letter of each root's text (T, B, S) is the CourseType it
    ''' lists, and each child reads SSID-CourseTitle-CourseDate, with the SSID padded so 7 becomes
    ''' 007.
    ''' </summary>
    Private Sub LoadTVWContentSTA()
        Dim lstNodes As TreeNodeCollection
        Dim rS As ADODB.Recordset
        Dim SQLStr As String

        Call LogMessage("frmMain: LoadTVWContentSTA:~")
        Me.lvwMAIN.Items.Clear()
        columnSorter = New ListViewColumnSorter
        Me.lvwMAIN.ListViewItemSorter = columnSorter
        tvwMAIN.Nodes.Clear()
        With tvwMAIN.Nodes
            .Add(New TreeNode("Type", 1, 1))
            .Item(.Count - 1).ForeColor = Color.BlueViolet
            .Add(New TreeNode("Basic", 1, 1))
            .Item(.Count - 1).ForeColor = Color.BlueViolet
            .Add(New TreeNode("Special", 1, 1))
            .Item(.Count - 1).ForeColor = Color.BlueViolet
        End With
        tvwMAIN.Refresh()
        For ipt As Integer = 0 To tvwMAIN.Nodes.Count - 1
            lstNodes = tvwMAIN.Nodes.Item(ipt).Nodes
            rS = New ADODB.Recordset
            ' Only the first character of the root text goes into the filter, so the root order
            ' and spelling decide which rows each group shows.
            SQLStr = "SELECT * FROM TSESSION WHERE CourseType = '" & Microsoft.VisualBasic.Left(Me.tvwMAIN.Nodes(ipt).Text, 1) & "' ORDER BY CourseTitle,CourseDate"

            If RunQuery(rS, SQLStr) Then
                Do Until rS.EOF
                    lstNodes.Add(New TreeNode(Format(rS.Fields("SSID").Value, "000") & "-" & rS.Fields("CourseTitle").Value.trim & "-" & rS.Fields("CourseDate").Value.trim, 3, 2))
                    rS.MoveNext()
                Loop
            End If
            rS.Close()
            lstNodes = Nothing
        Next
        ' Expands only the root whose letter matches Reference and collapses the other two. Any
        ' other non-empty value leaves expansion as it is.
        If Not ClassInfo.Reference = "" Then
            If ClassInfo.Reference = "T" Then
                Me.tvwMAIN.Nodes(0).Expand()
                Me.tvwMAIN.Nodes(1).Collapse()
                Me.tvwMAIN.Nodes(2).Collapse()
            ElseIf ClassInfo.Reference = "B" Then
                Me.tvwMAIN.Nodes(0).Collapse()
                Me.tvwMAIN.Nodes(1).Expand()
                Me.tvwMAIN.Nodes(2).Collapse()
            ElseIf ClassInfo.Reference = "S" Then
                Me.tvwMAIN.Nodes(0).Collapse()
                Me.tvwMAIN.Nodes(1).Collapse()
                Me.tvwMAIN.Nodes(2).Expand()
            End If
        End If
        rS = Nothing

        Call LogMessage("frmMain: LoadTVWContentSTA:X")
    End Sub
    ''' <summary>
    ''' Builds the fixed layout: seven leading columns at indexes 0 to 6, question columns at 7 to
    ''' MaxQuestionsPerForm + 6, then the two page columns. With 50 questions, Q1 is column 7, Q50
    ''' is 56, and the pages are 57 and 58.
    ''' </summary>
    Private Sub LoadLVHeaderSTA()
        Dim lstCol As System.Windows.Forms.ListView.ColumnHeaderCollection
        Dim intIcd As Int16

        Call LogMessage("frmMain: LoadLVHeaderSTA:~")
        Me.lvwMAIN.Items.Clear()
        columnSorter = New ListViewColumnSorter
        Me.lvwMAIN.ListViewItemSorter = columnSorter
        lstCol = Me.lvwMAIN.Columns
        lstCol.Clear()
        ' Width 0 hides the column but keeps the record number in the item text for deletion and
        ' ClassInfo.
        lstCol.Add("RecNo.", 0, HorizontalAlignment.Left)                          'hidden
        lstCol.Add("Employee No.", 110, HorizontalAlignment.Left)
        lstCol.Add("Foreign No.", 100, HorizontalAlignment.Left)
        lstCol.Add("Form No.", 85, HorizontalAlignment.Center)
        lstCol.Add("Date Scanned", 150, HorizontalAlignment.Center)
        lstCol.Add("Score ", 62, HorizontalAlignment.Right)
        lstCol.Add("Score(%)", 75, HorizontalAlignment.Right)

        For intIcd = 1 To Settings.MaxQuestionsPerForm
            lstCol.Add("Q" & CStr(intIcd), 35, HorizontalAlignment.Center)
        Next

        lstCol.Add("Form Page 1", 0, HorizontalAlignment.Center)
        lstCol.Add("Form Page 2", 0, HorizontalAlignment.Center)
        lstCol = Nothing

        Call LogMessage("frmMain: LoadLVHeaderSTA:X")
    End Sub
    ''' <summary>
    ''' Hides the list view while many widths change, so the resizing is not shown column by column.
    ''' </summary>
    Private Sub AdjustLVHeaderSTA()
        Call LogMessage("frmMain:  AdjustLVHeaderSTA:~")
        Me.lvwMAIN.Visible = False

        ' Only the first Pages question columns are shown. The rest get width 0, and all are
        ' hidden when there is no legend.
        If Questions.Pages > 0 Then
            For intIcd As Int16 = 1 To Settings.MaxQuestionsPerForm
                If intIcd <= Questions.Pages Then
                    ' Three-digit question numbers get a wider column. With 120 questions and
                    ' Pages 110, Q1 to Q99 get 45, Q100 to Q110 get 50, and Q111 to Q120 get 0.
                    If intIcd < 100 Then
                        Me.lvwMAIN.Columns.Item(intIcd + 6).Width = 45
                    Else
                        Me.lvwMAIN.Columns.Item(intIcd + 6).Width = 50
                    End If
                Else
                    Me.lvwMAIN.Columns.Item(intIcd + 6).Width = 0
                End If
            Next
        Else
            For intIcd As Int16 = 1 To Settings.MaxQuestionsPerForm
                Me.lvwMAIN.Columns.Item(intIcd + 6).Width = 0
            Next
        End If

        Me.lvwMAIN.Visible = True
        Call LogMessage("frmMain:  AdjustLVHeaderSTA:X")
    End Sub
    ''' <summary>
    ''' Loads the rows for session ClassInfo.Total ordered by EmployeeNo. Each row adds its subitems
    ''' in exactly the header's column order.
    ''' </summary>
    Private Sub LoadLVDataSTA()
        Dim rsxs As ADODB.Recordset
        Dim arrARes() As String
        Dim sngScore As Single = 0.0
        Dim strSQL As String = ""
        Dim lstItems As ListView.ListViewItemCollection

        Call LogMessage("frmMain:  LoadLVDataSTA:~")


        rsxs = New ADODB.Recordset

        strSQL = "SELECT * FROM SCANDATA WHERE SSID = " & ClassInfo.Total & " ORDER BY EmployeeNo"

        rsxs.Open(strSQL, MainDb, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        lstItems = Me.lvwMAIN.Items
        lstItems.Clear()
        columnSorter = New ListViewColumnSorter
        Me.lvwMAIN.ListViewItemSorter = columnSorter
        If rsxs.EOF = False Then

            Do Until rsxs.EOF
                sngScore = 0.0
                ' The item text is RecNo, the hidden column 0.
                lstItems.Add(rsxs.Fields("RecNo").Value)             'Record No
                With lstItems(lstItems.Count - 1)
                    'Employee No
                    .SubItems.Add(rsxs.Fields("EmployeeNo").Value & "")

                    'Foreign No
                    .SubItems.Add(rsxs.Fields("ForeignNo").Value & "")

                    'Form No
                    .SubItems.Add(Microsoft.VisualBasic.Format(rsxs.Fields("FormNo").Value, "00000000") & "")

                    'Date scanned
                    .SubItems.Add(Microsoft.VisualBasic.Format(rsxs.Fields("DateScanned").Value, "yyyyMMdd HHmmss") & "")

                    ' A null Responses is not trimmed and a blank one is not split: neither
                    ' holds answers to score.
                    If Not IsDBNull(rsxs.Fields("Responses").Value) AndAlso Microsoft.VisualBasic.Trim(rsxs.Fields("Responses").Value) <> "" Then
                        'convert string to arrays
                        arrARes = Microsoft.VisualBasic.Split(rsxs.Fields("Responses").Value, "|", -1, CompareMethod.Text)

                        For i As Short = 0 To Settings.MaxQuestionsPerForm - 1
                            ' GetScore takes the 1-based question number and the answer. The row
                            ' score is the sum over all questions.
                            sngScore += PrintEngineInstance.GetScore(i + 1, arrARes(i))
                        Next

                        .SubItems.Add(sngScore)
                        ' A zero score or a zero Average both show "0", so there is never a
                        ' division by zero.
                        If sngScore > 0.0 Then
                            If Questions.Average > 0.0 Then
                                ' Percent is score / Average × 100, formatted "###.0" and cut to a
                                ' whole number by Fix. For example, 33 / 40 gives 82.5, which
                                ' shows as 82.
                                .SubItems.Add(Fix(Format(sngScore / Questions.Average * 100, "###.0")) & "")
                            Else
                                .SubItems.Add("0")
                            End If
                        Else
                            .SubItems.Add("0")
                        End If

                        For ic As Short = 0 To Settings.MaxQuestionsPerForm - 1
                            .SubItems.Add(arrARes(ic) & "")
                        Next
                    Else
                        ' Such a row gets empty score, percent and Q cells, so its page names
                        ' still land after the Q columns.
                        For ic As Short = 1 To Settings.MaxQuestionsPerForm + 2
                            .SubItems.Add("")
                        Next
                    End If

                    .SubItems.Add(rsxs.Fields("FormPg1").Value & "")
                    .SubItems.Add(rsxs.Fields("FormPg2").Value & "")
                End With
                rsxs.MoveNext()
            Loop
            ' The first row is selected and focused so that RefreshDisplaySTA and
            ' SetClipImagesToPointerSTA have a FocusedItem to read. Seq holds the row count.
            lstItems.Item(0).Selected = True
            lstItems.Item(0).Focused = True
            ClassInfo.ClassName = lstItems.Item(0).Text
            ClassInfo.Seq = lstItems.Count
            Call SetClipImagesToPointerSTA()
        Else
            ' An empty session clears the ClassInfo fields that would otherwise keep the previous
            ' session's row and page names.
            With ClassInfo
                .Email = ""
                .ClassName = ""
                .Seq = 0
                .Columns(1) = ""
                .Columns(2) = ""
            End With
        End If

        lstItems = Nothing
        ' The status bar is refreshed both when rows exist and when the session is empty.
        Call RefreshDisplaySTA()

        rsxs.Close()
        rsxs = Nothing

        Call LogMessage("frmMain:  LoadLVDataSTA:X")
    End Sub
    ''' <summary>
    ''' Copies the focused row's page-1 and page-2 image names into ClassInfo.Columns(1) and (2). It
    ''' needs a focused item whenever the list has rows.
    ''' </summary>
    Private Sub SetClipImagesToPointerSTA()
        Dim lstvItem As ListView
        Dim lstItem As ListViewItem

        Call WriteDebugLog("frmMain:  SetClipImagesToPointerSTA:~")
        lstvItem = Me.lvwMAIN
        If lstvItem.Items.Count > 0 Then
            lstItem = lstvItem.FocusedItem
            ' The page columns follow the Q columns: page 1 sits at MaxQuestionsPerForm + 7.
            ClassInfo.Columns(1) = lstItem.SubItems(Settings.MaxQuestionsPerForm + 7).Text.Trim
            ClassInfo.Columns(2) = lstItem.SubItems(Settings.MaxQuestionsPerForm + 8).Text.Trim
            lstItem = Nothing
        End If
        lstvItem = Nothing

        Call WriteDebugLog("frmMain:  SetClipImagesToPointerSTA:X")
    End Sub

    ''' <summary>
    ''' Builds the paper label: code 1 or 2 gives "Paper 1" or "Paper 2", any other non-blank code
    ''' uses PaperNoText, and a blank code gives an empty label.
    ''' </summary>
    Private Sub RefreshDisplaySTA()
        Dim strPaper As String = ""

        Call WriteDebugLog("frmMain:  RefreshDisplaySTA:~")

        With ClassInfo
            If Not .Code.Trim = "" Then
                If .Code = "1" Or .Code = "2" Then
                    strPaper = "Paper " & .Code
                Else
                    strPaper = PrintEngineInstance.PaperNoText(.Code)
                End If
            End If

            Me.stbMAIN.Panels.Item(0).Text = ""
            If .Total > 0 Then
                ' For Total 5, panel 0 reads " 005-Location-Schedule  [ Paper 1 ]", with two
                ' spaces before the bracket.
                Me.stbMAIN.Panels.Item(0).Text = " " & Format(.Total, "000") & "-" & ClassInfo.Location & "-" & ClassInfo.Schedule & Space(2) & "[ " & strPaper & " ]"
            End If

            Me.stbMAIN.Panels.Item(1).Text = ""
            Me.stbMAIN.Panels.Item(2).Text = "Record Count : 0"

            ' Panels 1 and 2 were reset above, so an empty list shows a blank employee line and a
            ' count of 0.
            If Me.lvwMAIN.Items.Count > 0 Then
                .Email = Me.lvwMAIN.FocusedItem.SubItems.Item(1).Text      'Employee no
                .Phone = Me.lvwMAIN.FocusedItem.SubItems.Item(2).Text      'Foreign No
                .ClassName = Me.lvwMAIN.FocusedItem.Text                   'Record no
                .Term = Me.lvwMAIN.FocusedItem.SubItems.Item(3).Text       'Form No
                Me.stbMAIN.Panels.Item(1).Text = "Employee No. : " & .Email & "  |  Foreign No. : " & .Phone
                Me.stbMAIN.Panels.Item(2).Text = "Record Count : " & CStr(Me.lvwMAIN.Items.Count())
            End If

        End With
        Call SetClipImagesToPointerSTA()
        Call WriteDebugLog("frmMain:  RefreshDisplaySTA:X")
    End Sub

    ''' <summary>
    ''' Hides both list views and hands the width setup to treeController for Class modules or
    ''' currentSession for Session modules. Other module types leave the widths unchanged.
    ''' </summary>
    Public Sub InitColumnWidth()
        Try
            Me.lvwMAIN.Visible = False
            Me.lvwSubMain.Visible = False

            If Settings.ModuleType.Trim = "Class" Then

                treeController.initColumnWidth(Me)

            ElseIf Settings.ModuleType.Trim = "Session" Then

                currentSession.initColumnWidth(Me)

            End If

            Me.lvwMAIN.Visible = True
            Me.lvwSubMain.Visible = True


        Catch exc As Exception
            WriteSupportLog("frmMain InitColumnWidth, " & exc.Message & ".." & exc.StackTrace.ToString)
            LogMessage("frmMain InitColumnWidth, ", exc, True)

        End Try

    End Sub

    ''' <summary>
    ''' Opens UserGuide.pdf from the application folder with Process.Start, which hands the file to
    ''' whatever program is registered for it. The wait cursor is reset on the failure paths.
    ''' </summary>
    Private Sub btnUG_Click(sender As Object, e As System.EventArgs) Handles btnUG.Click
        Try
            Dim path As String = Application.StartupPath & "\UserGuide.pdf"

            Cursor.Current = Cursors.WaitCursor
            If IO.File.Exists(path) Then
                Diagnostics.Process.Start(path)

            Else
                Cursor.Current = Cursors.Default
                MsgBox("UserGuide Does Not Exist")
                LogMessage("frmMain:  btnUG_Click: UserGuide Does Not Exist ")
            End If

        Catch exc As Exception
            Cursor.Current = Cursors.Default
            MsgBox("Oops! UserGuide load Failed")
            LogMessage("frmMain:  btnUG_Click: ExERROR: UserGuide load Failed")
            LogMessage("", exc, True)
        End Try

    End Sub
End Class
