' Drives the session view of the main window, from the session tree down to the saved scan and
' answer-key rows. loadTVForYear fills the tree from TSESSION. When a session node is selected,
' TVAfterSelectEvent loads that session into the shared ClassInfo and Questions objects, and
' loadLVData then fills the student list from SCANFORM and an answer-key summary in the sub list.
' Other methods open the answer-key dialogs, validate and save scanned sheets and keys into
' SCANFORM, ANSWERKEY and TSESSION, delete records and pass report requests to report writers.
' Most methods share state through the global objects ClassInfo, Questions, Answers, Settings and
' ExamDetails rather than through arguments, so call order matters. SSID and the year must be set
' before loadLVData runs, and loadLVHeaders must store column widths in Answers.Codes before
' ResetColumnWidth reads them.
Imports ADODB

' Session Level Code
Public Class SessionController
    Implements IDisposable, IClassUi

    ''' <summary>
    ''' Backing field for sYear. TVAfterSelectEvent copies this value into ClassInfo.SubjectCode on
    ''' each session selection. From there it becomes the numeric Yr used by the list, the save
    ''' methods and the class-report queries, so it must be set before a session is picked.
    ''' </summary>
    Private strYear As String
    Public Property sYear() As String Implements IClassUi.sYear
        Get
            Return strYear
        End Get
        Set(ByVal AutoPropertyValue As String)
            strYear = AutoPropertyValue
        End Set
    End Property

    Private strClassType As String
    ''' <summary>
    ''' The tree, list, QnExist and IsDBTableEmpty queries filter on this value as ClassType =
    ''' '...'. It is read from ClassInfo at construction and copied back into ClassInfo.ClassType on
    ''' each tree selection. That keeps QnExist, which filters on this property, in step with the
    ''' save methods, which write ClassInfo.ClassType.
    ''' </summary>
    Public Property ClassType() As String Implements IClassUi.ClassType
        Get
            Return strClassType
        End Get
        Set(ByVal value As String)
            strClassType = value
        End Set
    End Property

    Private strScanMenuTag As String
    ''' <summary>
    ''' The two menu tags hold the menu-item names declared as constants below. LoadAnswerKey
    ''' compares the name it receives against those constants, not against these properties, so
    ''' changing a tag value alone does not change the dispatch.
    ''' </summary>
    Public Property ScanMenuTag() As String Implements IClassUi.ScanMenuTag
        Get
            Return strScanMenuTag
        End Get
        Set(ByVal value As String)
            strScanMenuTag = value
        End Set
    End Property

    Private strModifyMenuTag As String
    Public Property ModifyMenuTag() As String Implements IClassUi.ModifyMenuTag
        Get
            Return strModifyMenuTag
        End Get
        Set(ByVal value As String)
            strModifyMenuTag = value
        End Set
    End Property

    Private strSummaryReportProc As String
    ''' <summary>
    ''' The report procedure names are plain strings. generateRpt matches its sRptProcName argument
    ''' against these properties in a Select Case, so a request reaches a report only when its name
    ''' equals one of them exactly. If two properties held the same text, only the first matching
    ''' Case would run.
    ''' </summary>
    Public Property SummaryReportProc() As String Implements IClassUi.SummaryReportProc
        Get
            Return strSummaryReportProc
        End Get
        Set(ByVal value As String)
            strSummaryReportProc = value
        End Set
    End Property

    Private strIndividualReportProc As String
    Public Property IndividualReportProc() As String Implements IClassUi.IndividualReportProc
        Get
            Return strIndividualReportProc
        End Get
        Set(ByVal value As String)
            strIndividualReportProc = value
        End Set
    End Property

    Private strClassReportProc As String
    Public Property ClassReportProc() As String Implements IClassUi.ClassReportProc
        Get
            Return strClassReportProc
        End Get
        Set(ByVal value As String)
            strClassReportProc = value
        End Set
    End Property

    Private strIAReportProc As String
    Public Property IAReportProc() As String Implements IClassUi.IAReportProc
        Get
            Return strIAReportProc
        End Get
        Set(ByVal value As String)
            strIAReportProc = value
        End Set
    End Property

    Private strExportRawDataProc As String
    Public Property ExportRawDataProc() As String Implements IClassUi.ExportRawDataProc
        Get
            Return strExportRawDataProc
        End Get
        Set(ByVal value As String)
            strExportRawDataProc = value
        End Set
    End Property

    Private strExportScoreProc As String
    Public Property ExportScoreProc() As String Implements IClassUi.ExportScoreProc
        Get
            Return strExportScoreProc
        End Get
        Set(ByVal value As String)
            strExportScoreProc = value
        End Set
    End Property

    ' Print Form Score by Student Group
    Private strIAGroupReportProc As String
    Public Property IAGroupReportProc() As String Implements IClassUi.IAGroupReportProc
        Get
            Return strIAGroupReportProc
        End Get
        Set(ByVal value As String)
            strIAGroupReportProc = value
        End Set
    End Property

    ' Print Form Score Summary by Student Group
    Private strSummaryGroupReportProc As String
    Public Property SummaryGroupReportProc() As String Implements IClassUi.SummaryGroupReportProc
        Get
            Return strSummaryGroupReportProc
        End Get
        Set(ByVal value As String)
            strSummaryGroupReportProc = value
        End Set
    End Property


    ''' <summary>
    ''' Names of the two drop-down items under the SessionAnsKeys toolbar button. LoadAnswerKey
    ''' dispatches on these names, and TVAfterSelectEvent looks up the weightage item by this key to
    ''' enable or disable it.
    ''' </summary>
    Const KeyMnuName As String = "mnuSESSANSKEY"
    Const WeightageMnuName As String = "mnuEDITWEIGHTAGE"

    ''' <summary>
    ''' Both list views are taken from the main form when a node is selected; refreshStatusBar also
    ''' resets lvwMainListView. loadLVData and ResetColumnWidth work through these fields rather
    ''' than through the form, so they assume a selection has already happened. Until then both
    ''' fields are Nothing.
    ''' </summary>
    Private lvwMainListView As ListView
    Private lvwSubListView As ListView

    ''' <summary>
    ''' A fresh sorter is created and attached each time the list is cleared or reloaded, so a sort
    ''' column chosen for one session does not carry over to the next.
    ''' </summary>
    Private oListColumnSorter As ListViewColumnSorter

    ' Set once the section row space has been given to the sub list
    Private booSectionRowSized As Boolean

    ' Report Form Object
    Public ReportForm As ReportMenuForm

    Private frmScheme As OmrFormProcessor

    ' To detect redundant calls
    Private disposedValue As Boolean

    Public Enum StudentIdMode As Integer
        MatricNo = 0
        IndexNoClass = 1
    End Enum

    '   Interface Method
    Public Sub New()
        ' Fixes the menu tags and report names for the lifetime of the object and creates the
        ' column sorter. ClassType is copied from ClassInfo at this moment, so ClassInfo must
        ' already be configured. If the value is still blank, loadTVForYear later reloads the
        ' module configuration and copies it again.
        ScanMenuTag = KeyMnuName
        ModifyMenuTag = WeightageMnuName
        SummaryReportProc = "PrintSummReport"
        IndividualReportProc = "PrintIndividualReport"
        ClassReportProc = "PrintClassReport"
        IAReportProc = "PrintIAReport"
        ExportRawDataProc = "ExportRDReport"
        ExportScoreProc = "ExportStudScore"

        ' Print Form Score by Student Group
        IAGroupReportProc = "PrintIAWGrpReport"
        SummaryGroupReportProc = "PrintSummWGrpReport"

        Me.oListColumnSorter = New ListViewColumnSorter()
        Me.frmScheme = New OmrFormProcessor

        Me.ClassType = ClassInfo.ClassType
    End Sub

    ''' <summary>
    ''' Only sets disposedValue. The disposing argument makes no difference, and a second call
    ''' changes nothing further.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub


#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Runs the overridable Dispose(True) first, then tells the garbage collector not to run a
        ' finalizer for this instance.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Public Sub loadMainFrmEvtHandler(ByVal fMain As MainForm) Implements IClassUi.loadMainFrmEvtHandler

        If Not fMain.tvwMain Is Nothing Then
            ' Each call adds one more subscription, so calling this twice for the same form runs
            ' TVAfterSelectEvent twice per selection. A form without a tree gets no handler.
            AddHandler fMain.tvwMain.AfterSelect, New System.Windows.Forms.TreeViewEventHandler(AddressOf TVAfterSelectEvent)
        End If

    End Sub

    ' Tree View After Select Event
    Public Sub TVAfterSelectEvent(ByVal sender As Object, ByVal e As TreeViewEventArgs) Implements IClassUi.TVAfterSelectEvent

        ' View Student Group Report
        If Not (Settings.ModuleCode.Trim = "10" _
                Or Settings.ModuleCode.Trim = "11" _
                Or Settings.ModuleCode.Trim = "12") Then

            ' Selections are handled only when the trimmed Settings.ModuleCode is not 10, 11 or
            ' 12; for those codes the handler does nothing. The sender must be the TreeView, and
            ' its form must be a MainForm or the cast throws. A tree that is not on any form gives
            ' Nothing and is skipped.
            Dim fMain As MainForm = CType(CType(sender, TreeView).FindForm, MainForm)

            If Not fMain Is Nothing Then

                ' There is no Try in this handler, so an exception from any loader below leaves
                ' the form showing the wait cursor.
                fMain.Cursor = Cursors.WaitCursor

                ' Both list fields are refreshed from this form on every selection. Later calls to
                ' loadLVData and ResetColumnWidth depend on this.
                Me.lvwMainListView = fMain.lvwMain
                Me.lvwSubListView = fMain.lvwSubMain

                Dim tbMain As ToolBar = fMain.tbrMain
                Dim stbMain As StatusBar = fMain.stbMain

                With ClassInfo

                    ' The node's image index is stored as ClassInfo.Flag, and setGuideLabel picks
                    ' its text for Flag 0, Flag 8 or any other value. Nodes built by loadTVForYear
                    ' all use image 3.
                    .Flag = e.Node.ImageIndex

                    ' SESSION is the text of the single root node that loadTVForYear builds when
                    ' Master Session is off. Selecting it clears the session state in the outer
                    ' Else branch.
                    If e.Node.Text <> "SESSION" Then

                        ' This status text only carries the dash test below. The dash branch then
                        ' replaces it with session details, and the other branch blanks it.
                        stbMain.Panels(0).Text = " " & e.Node.Text

                        ' The leading space added above shifts the node text one place right, so
                        ' position 5 tests the fourth character of the node text. Node
                        ' "012-Algebra" gives " 012-Algebra", position 5 is "-", and Substring(0,
                        ' 3) then yields SSID 12. The first three characters must be digits or the
                        ' conversion throws. A node without a dash there takes the reset branch.
                        If Mid(stbMain.Panels(0).Text, 5, 1) = "-" Then
                            ' Get SSID and ClassType
                            .SSID = CType(e.Node.Text.Substring(0, 3), Integer)
                            .ClassType = Me.ClassType
                            ' SubjectCode receives the year, as in ClassTreeController, and is later
                            ' used as the numeric year in loadLVData and in the save methods.
                            .SubjectCode = Me.sYear
                            ' These calls keep a fixed order. The student list and session
                            ' properties load first, .Label is tested only after them, and
                            ' dBAssignAnsKey runs last. As a result, Questions.Pages and
                            ' Questions.Average read further down reflect the key just assigned.
                            Call ScanControl.LoadStudentList()
                            Call ScanControl.AssignSessionProperties()

                            ' If is A scheme then load Scheme Grade
                            '   and assign the Scheme Grade when load Answer Key
                            If .Label = "A" Then
                                ' LoadScheme chooses P4SCHEME or SCHEME from ClassInfo.LevelCode
                                ' and fills ScoreData per question.
                                LoadScheme()
                            End If
                            Call ScanControl.dBAssignAnsKey()
                            ' Widths are reset here and reset again inside loadLVData after the
                            ' headers have been rebuilt.
                            fMain.ResetColumnWidth()
                            ' Enable/Disable Session Level Answer Key Menu
                            If tbMain.Buttons.ContainsKey("SessionAnsKeys") Then
                                ' Each level is checked before indexing, because the toolbar
                                ' button, its drop-down and the weightage item may each be
                                ' missing, and indexing a missing key would throw. The weightage
                                ' item is enabled only when the assigned key has at least one
                                ' question.
                                If Not tbMain.Buttons("SessionAnsKeys").DropDownMenu Is Nothing Then
                                    If tbMain.Buttons("SessionAnsKeys").DropDownMenu.MenuItems.ContainsKey(WeightageMnuName) Then
                                        If Questions.Pages = 0 Then
                                            tbMain.Buttons("SessionAnsKeys").DropDownMenu.MenuItems(WeightageMnuName).Enabled = False
                                        Else
                                            tbMain.Buttons("SessionAnsKeys").DropDownMenu.MenuItems(WeightageMnuName).Enabled = True
                                        End If
                                    End If
                                End If

                            End If
                            ' Display the total Max Score on the Status Bar
                            If Settings.NoOfChoice = 1 Then
                                ' With one choice per question, the panel shows the session's
                                ' identity. For example, SSID 12 gives "012-" followed by
                                ' LevelCode, Remarks, the year in brackets and KeyOne, joined by
                                ' the dashes shown.
                                stbMain.Panels(0).Text = Format(.SSID, "000") & "-" & .LevelCode _
                                                        & "-" & .Remarks & " (" & .SubjectCode & ") - " _
                                                        & .KeyOne
                            Else
                                ' Otherwise the panel shows the key's totals. Pages 40, Average 50
                                ' and PageCount 100 give "Max Qns : 40 | Max Score : 50 | Base
                                ' Percentage : 100%".
                                stbMain.Panels(0).Text = "Max Qns : " & Questions.Pages _
                                                        & " | Max Score : " & Questions.Average _
                                                        & " | Base Percentage : " & ClassInfo.PageCount & "%"
                            End If
                            ' Load Student List
                            loadLVData(fMain)
                            ' When rows exist, loadLVData selects and focuses the first one, so
                            ' this call records that row in ClassInfo. With an empty list,
                            ' lvwMain_Click leaves ClassInfo unchanged.
                            lvwMain_Click(lvwMainListView)

                        Else
                            stbMain.Panels(0).Text = ""

                            .ClassType = Me.ClassType
                            ' SSID 0 marks that no session is selected. refreshStatusBar shows
                            ' student detail only when SSID is above 0.
                            .SSID = 0
                            ' Unlike the reset in the root-node branch, this reset also clears
                            ' KeyOne.
                            .LevelCode = ""
                            .KeyOne = ""
                            .Remarks = ""
                            .Label = ""
                            .Priority = 0

                            ' InitColumnWidth and the new sorter leave the emptied list ready for
                            ' the next selection, without the previous session's widths or sort.
                            fMain.InitColumnWidth()

                            lvwMainListView.Items.Clear()

                            oListColumnSorter = New ListViewColumnSorter()

                            lvwMainListView.ListViewItemSorter = oListColumnSorter

                        End If

                        ' Load record count
                        stbMain.Panels(1).Text = "Record Count : " & lvwMainListView.Items.Count

                    Else

                        ' No data selected
                        Dim iCount As Integer

                        ' Only panels 0 and 1 are blanked. Panel 2, where refreshStatusBar writes
                        ' the paper number, keeps its text.
                        For iCount = 0 To 1
                            stbMain.Panels(iCount).Text = ""
                        Next

                        .ClassType = Me.ClassType
                        .SSID = 0
                        .LevelCode = ""
                        .Remarks = ""
                        .Label = ""
                        .Priority = 0

                        fMain.InitColumnWidth()

                        lvwMainListView.Items.Clear()

                        oListColumnSorter = New ListViewColumnSorter()

                        lvwMainListView.ListViewItemSorter = oListColumnSorter

                    End If

                End With

                fMain.Cursor = Cursors.Default

            End If

        End If

    End Sub

    '   Load Tree View Data
    Public Sub loadTVForYear(ByVal tvwMAIN As TreeView) Implements IClassUi.loadTVForYear

        ' Builds the session tree in one of two shapes. With Settings.MasterSession on, each
        ' distinct year value becomes a top node holding that year's session names. Otherwise a
        ' single SESSION root holds every session, each name prefixed with its padded SSID. The
        ' tree must sit on a MainForm, because that form's year combo and image list are read.
        Dim strSQL As String
        Dim rs As Recordset
        Dim nRecordCount As Collection
        Dim i As Integer

        Dim strCriteria As String = ""
        Dim strSortBy As String = ""
        Dim booIsNumeric As Boolean = True

        Dim strFldName As String = ""
        Dim strSortBy1 As String = ""

        Dim fMain As MainForm = CType(tvwMAIN.FindForm, MainForm)

        ' Get Class Type
        If Me.ClassType.Trim = "" Then
            ' If ClassType is still blank, the module configuration is loaded for
            ' Settings.ModuleCode and the value is copied again from ClassInfo.
            Call LoadModuleConfig(Settings.ModuleCode)
            Me.ClassType = ClassInfo.ClassType
        End If

        ' Get the selected year
        If Settings.YearKeyField.Trim = "txtAcademicYr" Then
            ' The year filter uses one of two columns. When YearKeyField is txtAcademicYr, it
            ' compares the text column AcademicYr with the trimmed ClassInfo.Room in quotes.
            ' Otherwise it compares the numeric Yr with Val of the year combo text, so "24" gives
            ' Yr = 24 and non-numeric text gives Yr = 0.
            strFldName = "AcademicYr"
            strCriteria = "AcademicYr"
            If Not ClassInfo.Room Is Nothing Then
                strSortBy = ClassInfo.Room.Trim
            End If
            booIsNumeric = False
        Else
            strFldName = "Yr"
            strCriteria = "Yr"
            strSortBy = fMain.cboYear.Text.Trim
        End If

        If Settings.MasterSession Then

            Dim tvNode As TreeNode
            Dim tvSNode As TreeNode
            Dim rsName As Recordset = New Recordset
            Dim rsMaster As Recordset = New Recordset

            strSQL = "SELECT " & strFldName _
                       & " FROM TSESSION WHERE ClassType = '" & SqlText(Me.ClassType) & "' "

            If Settings.OperatedByYear Then
                ' The year clause is added only when Settings.OperatedByYear is on; without it,
                ' sessions of every year are listed. IIf evaluates both of its branches, but only
                ' the chosen one ends up in the SQL.
                strSQL = strSQL & "AND " & strCriteria & " = " & IIf(booIsNumeric, Val(strSortBy), "'" & SqlText(strSortBy) & "'") & " "
            End If

            With tvwMAIN.Nodes

                tvwMAIN.ImageList = fMain.ImageList2

                .Clear()
                ' GROUP BY on the year column yields one row per distinct year, in ascending
                ' order, so each year appears as a single top node.
                If RunQuery(rsName, strSQL & "GROUP BY " & strFldName & " ORDER BY " & strFldName & " ") Then
                    Do Until rsName.EOF
                        ' Image indices 3 and 2 are the normal and selected images from
                        ' ImageList2. TVAfterSelectEvent stores the normal index, 3, in
                        ' ClassInfo.Flag.
                        tvNode = New TreeNode(rsName.Fields(strFldName).Value.ToString.Trim, 3, 2)
                        ' The child query reuses the node text as the year value. That text was
                        ' trimmed when the node was made, so text years are matched in trimmed
                        ' form.
                        strSQL = "SELECT SessionName FROM TSESSION WHERE ClassType = '" & SqlText(Me.ClassType) & "' " _
                                & "AND " & strFldName & " = " & IIf(booIsNumeric, Val(tvNode.Text), "'" & SqlText(tvNode.Text) & "'") & " "

                        ' With one choice per question, the sessions under each year are ordered
                        ' by StudLevel and then LanguageCD; otherwise they are ordered by SSID.
                        If Settings.NoOfChoice = 1 Then
                            strSortBy1 = "ORDER BY StudLevel,LanguageCD"
                        Else
                            strSortBy1 = "ORDER BY SSID"
                        End If

                        If RunQuery(rsMaster, strSQL & strSortBy1) Then
                            Do Until rsMaster.EOF
                                tvSNode = New TreeNode(rsMaster.Fields("SessionName").Value.ToString.Trim, 3, 2)
                                tvNode.Nodes.Add(tvSNode)
                                ' EnsureVisible expands the parent, so every child shows as soon
                                ' as it is added.
                                tvNode.Nodes(tvNode.Nodes.Count - 1).EnsureVisible()
                                rsMaster.MoveNext()
                            Loop
                        End If
                        ' rsMaster is reused for every year node and is closed after each one, so
                        ' the next RunQuery can open it again.
                        rsMaster.Close()
                        .Add(tvNode)
                        .Item(.Count - 1).EnsureVisible()
                        rsName.MoveNext()
                    Loop
                End If
            End With
            rsName.Close()
            rsName = Nothing
            rsMaster = Nothing

        Else

            rs = New Recordset

            strSQL = "SELECT SSID,SessionName" _
                   & " FROM TSESSION WHERE ClassType = '" & SqlText(Me.ClassType) & "' "

            If Settings.OperatedByYear Then
                strSQL = strSQL & "AND " & strCriteria & " = " & IIf(booIsNumeric, Val(strSortBy), "'" & SqlText(strSortBy) & "'") & " "
            End If

            strSQL = strSQL & "ORDER BY SSID,SessionName "

            ' The query returns SSID as field 0 and SessionName as field 1, which the loop below
            ' reads by position.
            rs.Open(strSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            ' Record the session names so that only 1 root
            ' node appears if no matched record found.
            nRecordCount = New Collection()

            ' List all Session for the selected Year
            Do Until rs.EOF
                ' Display session name
                If Left(CStr(rs.Fields(1).Value), 3) <> Format(Val(rs.Fields(0).Value), "000") Then
                    ' A name that already starts with the SSID padded to three digits is kept as
                    ' it is. Otherwise the padded SSID and a dash are prefixed, so SSID 7 named
                    ' Algebra becomes 007-Algebra. TVAfterSelectEvent reads this prefix back with
                    ' its dash check and Substring(0, 3).
                    nRecordCount.Add(Format(rs.Fields(0).Value, "000") & "-" & rs.Fields(1).Value.ToString)
                Else
                    nRecordCount.Add(rs.Fields(1).Value.ToString)
                End If
                rs.MoveNext()
            Loop

            With tvwMAIN

                ' Display high resolution table
                .ImageList = fMain.ImageList2

                ' Create only 1 root node when record found
                .Nodes.Clear()
                ' The root gets the key Root and the text SESSION. TVAfterSelectEvent,
                ' initColumnWidth and ResetColumnWidth all recognise the root by that text.
                .Nodes.Add("Root", "SESSION", 3, 2)
                ' change style for root node
                With .Nodes.Item(.Nodes.Count - 1)
                    .NodeFont = New Font("Courier New", 8.25!, FontStyle.Bold)
                    .Tag = "Root"
                    .ForeColor = Color.Blue
                End With

                ' Add child node
                For i = 1 To nRecordCount.Count
                    ' Child keys run K1, K2 and so on from the one-based Collection index. Nodes
                    ' is zero-based, so the node just added is reached with i - 1.
                    .Nodes(0).Nodes.Add("K" & CType(i, String), CType(nRecordCount.Item(i), String), 3, 2)
                    .Nodes(0).Nodes(i - 1).EnsureVisible()
                    ' change style for node
                    .Nodes(0).Nodes(i - 1).NodeFont = New Font("Courier New", 8.25!)
                Next

                'Set focus
                .Focus()
            End With

            rs.Close()
            rs = Nothing
        End If

        fMain.tbrMAIN.Tag = CShort(5)

    End Sub

    ''' <summary>
    ''' Picks guidance text from the tree and ClassInfo. An empty tree gives no text, and a tree
    ''' holding only an empty root asks for an import. Otherwise Flag and ClassType choose the
    ''' message; Flag 8 with a class type other than C or S leaves the label as it was.
    ''' </summary>
    Public Sub setGuideLabel(ByVal tvwMAIN As TreeView, ByVal lblGUIDE As Label) Implements IClassUi.setGuideLabel

        If Not lblGUIDE Is Nothing Then

            With ClassInfo

                If tvwMAIN.Nodes.Count = 0 Then
                    lblGUIDE.Text = ""
                ElseIf tvwMAIN.Nodes.Count = 1 And tvwMAIN.Nodes(0).Nodes.Count = 0 Then
                    lblGUIDE.Text = "To Start, click on <Session> to import your Student file first"

                Else
                    If .Flag = 0 Then
                        If .ClassType = "C" Then
                            lblGUIDE.Text = "1. Expand Level to view the list of Class" & vbNewLine _
                                & "2.  You may click on <Answer Key> menu to scan your Level Answer Key"
                        ElseIf .ClassType = "V" Then
                            lblGUIDE.Text = "Expand Level to view the list of Virtual Class"
                        ElseIf .ClassType = "S" Then
                            lblGUIDE.Text = "Expand Level to view the list of Enhanced Virtual Class"
                        Else
                            lblGUIDE.Text = "1. Click on Session name to view the list of student answer record" & vbNewLine _
                                & "2.  You may click on <Answer Key> menu to scan your Session Answer Key"
                        End If

                    ElseIf .Flag = 8 Then
                        If .ClassType = "C" Then
                            lblGUIDE.Text = "You may click on <Answer Key> menu to scan your Class Answer key"
                        ElseIf .ClassType = "S" Then
                            lblGUIDE.Text = "Expand Level to view the list of Class"
                        End If
                    Else
                        lblGUIDE.Text = "You may," & vbNewLine _
                            & "1. click <Form Scan> to scan your forms" & vbNewLine _
                            & "2. click <Report> to generate report files" & vbNewLine _
                            & "3. click <Answer Key> to scan or replace your answer key"
                    End If

                End If

            End With
        End If

    End Sub

    ''' <summary>
    ''' Recomputes the student part of ClassInfo and the status panels from the main list. ClassInfo
    ''' fields are reset first, so with no form or no rows, ClassName is "0", Year is blank, Batch
    ''' is "I" and Seq is 0. An exception, such as a list with rows but no focused item, is logged,
    ''' and any panel not yet written keeps its old text.
    ''' </summary>
    Public Sub refreshStatusBar(ByVal stbMAIN As StatusBar) Implements IClassUi.refreshStatusBar

        Dim fMain As MainForm = CType(stbMAIN.FindForm, MainForm)

        Try

            With ClassInfo

                .ClassName = CStr(0)
                .Year = ""
                .Stream = ""
                .Term = ""
                .Batch = "I"
                .Seq = 0

                If Not fMain Is Nothing Then

                    lvwMainListView = fMain.lvwMain

                    ' Seq becomes the row count. ClassInfo.Year is then overwritten with the
                    ' focused row's student number, not with a year.
                    If lvwMainListView.Items.Count > 0 Then
                        .Seq = lvwMainListView.Items.Count
                        If Settings.NoOfChoice = 1 Then
                            ' In the one-choice layout, sub-item 3 is the Index No. column. The
                            ' student detail is added to the panel only while a session is
                            ' selected, meaning SSID is above 0.
                            .Year = lvwMainListView.FocusedItem.SubItems(3).Text
                            ' Record Count and DBCnt
                            If ClassInfo.SSID > 0 Then
                                stbMAIN.Panels(1).Text = "Record Count : " & .Seq _
                                            & "     Student : " & ClassInfo.Year _
                                            & " - " & lvwMainListView.FocusedItem.SubItems(2).Text
                            Else
                                stbMAIN.Panels(1).Text = "Record Count : " & .Seq
                            End If
                        Else
                            Dim iSeq As Integer = 0
                            ' When Priority is above 0, a RecNo column comes first and pushes the
                            ' student number from sub-item 2 to sub-item 3.
                            If ClassInfo.Priority > 0 Then iSeq = 1
                            .Year = lvwMainListView.FocusedItem.SubItems(2 + iSeq).Text
                            stbMAIN.Panels(1).Text = "Record Count : " & .Seq
                        End If
                    Else
                        stbMAIN.Panels(1).Text = "Record Count : " & CStr(0)
                    End If
                Else
                    stbMAIN.Panels(1).Text = "Record Count : " & CStr(0)
                End If

                If Settings.NoOfChoice = 1 Then
                    ' Get Student Level
                    Dim oStud As New ExamDatabase

                    ' The paper number shown follows the scheme returned by GetScheme: A gives
                    ' paper 2, B gives paper 3, and anything else gives a dash. The scheme is also
                    ' kept in ClassInfo.Label.
                    ClassInfo.Label = oStud.GetScheme()

                    If ClassInfo.Label = "A" Then
                        stbMAIN.Panels(2).Text = "Paper : 2"
                    ElseIf ClassInfo.Label = "B" Then
                        stbMAIN.Panels(2).Text = "Paper : 3"
                    Else
                        stbMAIN.Panels(2).Text = "Paper : -"
                    End If
                    oStud = Nothing
                End If
            End With

        Catch ex As Exception
            WriteSupportLog("refreshStatusBar:" & ex.Message & ".." & ex.StackTrace.ToString)
        End Try

    End Sub

    '   Load Header
    Public Sub loadLVHeaders(ByVal lvwMAIN As ListView, ByVal lvwSUBMAIN As ListView) Implements IClassUi.loadLVHeaders

        ' The list is hidden while its columns are rebuilt. Column order here must match the order
        ' in which loadLVData adds sub-items, because cells are filled by position. A column of
        ' width 0 is hidden but still holds its cell data.
        lvwMAIN.Visible = False

        Dim iCount As Integer

        ' Get Column Header Collection
        Dim hdrListCollection As ListView.ColumnHeaderCollection

        hdrListCollection = lvwMAIN.Columns

        ' Clear Current Columns
        hdrListCollection.Clear()

        ' The one-choice layout has seven fixed columns: RecNo, Group, Name, Index No., Class,
        ' Date and Total Score. Question 1 therefore lands at index 7, the offset loadLVData uses
        ' when colouring answers.
        If Settings.NoOfChoice = 1 Then
            hdrListCollection.Add("RecNo.", 0, HorizontalAlignment.Left)
            ' The Group column gets a visible width only when Settings.SubGroupCellColumn names a
            ' column; otherwise it exists at width 0.
            If Settings.SubGroupCellColumn.Trim = "" Then
                hdrListCollection.Add("Group", 0, HorizontalAlignment.Center)
            Else
                hdrListCollection.Add("Group", 70, HorizontalAlignment.Center)
            End If
            hdrListCollection.Add("Name", 250, HorizontalAlignment.Left)
            hdrListCollection.Add("Index No.", 120, HorizontalAlignment.Left)
            hdrListCollection.Add("Class", 60, HorizontalAlignment.Left)
            hdrListCollection.Add("Date & Time Scanned", 150, HorizontalAlignment.Center)
            hdrListCollection.Add("Total Score", 90, HorizontalAlignment.Right)
            lvwMAIN.MultiSelect = True
        Else
            ' In the other layout, a RecNo column is added first only when Priority is above 0,
            ' which shifts every later column one place. refreshStatusBar and deleteRecord adjust
            ' their sub-item indices for this shift.
            If ClassInfo.Priority > 0 Then
                hdrListCollection.Add("RecNo.", 0, HorizontalAlignment.Left)
            End If
            If Settings.SubGroupCellColumn.Trim = "" Then
                hdrListCollection.Add("Group", 0, HorizontalAlignment.Center)
            Else
                hdrListCollection.Add("Group", 70, HorizontalAlignment.Center)
            End If
            hdrListCollection.Add("Student Name", 0, HorizontalAlignment.Left)
            If ClassInfo.Priority > 0 Then
                hdrListCollection.Add("S/No.", 89, HorizontalAlignment.Left)
            Else
                hdrListCollection.Add("Student No.", 89, HorizontalAlignment.Left)
            End If
            hdrListCollection.Add("Date & Time Scanned", 150, HorizontalAlignment.Center)
            hdrListCollection.Add("Score", 50, HorizontalAlignment.Right)
            hdrListCollection.Add("Mark(%)", 88, HorizontalAlignment.Right)
            lvwMAIN.MultiSelect = False
        End If

        Dim intQnColWidth, sCol, iQn As Short

        ' When Priority is above 0, one question column is made for every question on the form,
        ' not just for the key's questions. Columns from Q100 onward are 40 wide instead of 33.
        ' Otherwise only Questions.Pages question columns are made.
        If ClassInfo.Priority > 0 Then

            intQnColWidth = 33

            sCol = Settings.MaxQuestionsPerForm

            For iQn = 1 To sCol
                If iQn > 99 Then
                    intQnColWidth = 40
                End If
                hdrListCollection.Add("Q" & CStr(iQn), intQnColWidth, HorizontalAlignment.Center)
            Next

            ' Additional Field in the List View for Form Page 1 & 2
            hdrListCollection.Add("Form Page 1", 0, HorizontalAlignment.Center)
            hdrListCollection.Add("Form Page 2", 0, HorizontalAlignment.Center)

            ' Required to be included in List View
            hdrListCollection.Add("Dummy", 0, HorizontalAlignment.Center)
            ' The hidden trailing columns line up with the six cells that loadLVData appends after
            ' the answers in this mode: the two form pages, an empty cell, the student number
            ' type, and two more empty cells.
            hdrListCollection.Add("Key Type.", 0, HorizontalAlignment.Left)
            hdrListCollection.Add("RecNo.", 0, HorizontalAlignment.Left)
            hdrListCollection.Add("RecSRC", 0, HorizontalAlignment.Left)
        Else
            ' Add data header using Max No Qns only
            For iCount = 1 To Questions.Pages
                hdrListCollection.Add("Q" & CStr(iCount), 40, HorizontalAlignment.Center)
            Next
            hdrListCollection.Add("Form Page 1", 0, HorizontalAlignment.Center)
            hdrListCollection.Add("Form Page 2", 0, HorizontalAlignment.Center)
        End If

        hdrListCollection = Nothing

        ' Store Info
        With Answers
            Dim i As Short
            ' The widths of every column except the last are stored in Answers.Codes, indexed like
            ' the columns; with 10 columns, indices 0 to 8 are stored. IsMarked is cleared for
            ' columns 0 and 4 and set for all the rest, and ResetColumnWidth later reads both
            ' arrays.
            Dim intView As Short = CShort(lvwMAIN.Columns.Count - 2)
            For i = 0 To intView
                .Codes(i) = CShort(lvwMAIN.Columns.Item(i).Width)

                If i = 4 Then
                    '   Student Name Column
                    .IsMarked(i) = False
                ElseIf i = 0 Then
                    .IsMarked(i) = False
                Else
                    .IsMarked(i) = True
                End If
            Next
        End With

        lvwMAIN.Visible = True

        ' Load Item Analysis
        ' Get Column Header Collection
        Dim hdrListCollectionIA As ListView.ColumnHeaderCollection

        hdrListCollectionIA = lvwSUBMAIN.Columns

        ' Clear Current Columns
        hdrListCollectionIA.Clear()

        If Settings.NoOfChoice = 1 Then
            hdrListCollectionIA.Add("RecNo.", 0, HorizontalAlignment.Left)
            ' The sub list's leading columns take the widths just stored, so they sit under the
            ' main list's columns. In the one-choice layout, Max Score is twice Codes(6), the
            ' Total Score width.
            hdrListCollectionIA.Add("", Answers.Codes(3), HorizontalAlignment.Right)
            hdrListCollectionIA.Add("", Answers.Codes(4), HorizontalAlignment.Right)
            hdrListCollectionIA.Add("Max Score", Answers.Codes(6) + Answers.Codes(6), HorizontalAlignment.Center)
            ' The loop runs from 0 to MaxQuestionsPerForm inclusive, so a 60-question form gives
            ' Q1 to Q61. Each pass sets Answers.Codes(i + 7) to 40, replacing any width stored
            ' above at that index.
            For i As Short = 0 To Settings.MaxQuestionsPerForm
                Answers.Codes(i + 6 + 1) = 40
                hdrListCollectionIA.Add("Q" & (i + 1), Answers.Codes(i + 6 + 1), HorizontalAlignment.Center)
            Next
        Else
            ' Load Qns Header
            hdrListCollectionIA.Add("RecNo.", 0, HorizontalAlignment.Left)
            hdrListCollectionIA.Add("", Answers.Codes(2), HorizontalAlignment.Right)
            hdrListCollectionIA.Add("", Answers.Codes(4), HorizontalAlignment.Right)
            hdrListCollectionIA.Add("Max Score", Answers.Codes(4) + Answers.Codes(5), HorizontalAlignment.Center)
            For i As Short = 0 To Settings.MaxQuestionsPerForm
                Answers.Codes(i + 6 + 1) = 40
                ' Here Codes(i + 7) is set to 40, but the column takes Codes(i + 6). Q1 therefore
                ' uses the width stored at index 6 from the main list, and each later question
                ' uses the 40 set on the previous pass.
                hdrListCollectionIA.Add("Q" & (i + 1), Answers.Codes(i + 6), HorizontalAlignment.Center)
            Next
        End If

        hdrListCollectionIA = Nothing

    End Sub

    '   Load Student List
    Public Sub loadLVData(ByVal fMain As MainForm) Implements IClassUi.loadLVData

        ' Reloads both lists for the selected session. It reads the SCANFORM rows for
        ' ClassInfo.SSID and ClassType, rebuilds headers and widths, and adds one row per sheet
        ' with its scored total. It then fills the sub list with the key's answer and score rows,
        ' plus a section row in the one-choice layout. It depends on the list fields and ClassInfo
        ' set by TVAfterSelectEvent and on the key held in Questions.
        Dim rs As Recordset
        Dim strSQL As String
        Dim arrReps() As String
        Dim sngTotalScore As Single

        Dim bytColNo As Long
        Dim intCount As Integer

        ' ExamDatabase4 supplies the student names for the name column.
        Dim oUtil As New ExamDatabase4

        Dim strFldName As String = ""
        Dim strSortBy As String = ""
        Dim booIsNumeric As Boolean = True

        If Settings.YearKeyField.Trim = "txtAcademicYr" Then
            strFldName = "AcademicYr"
            If Not ClassInfo.Room Is Nothing Then
                strSortBy = ClassInfo.Room.Trim
            End If
            booIsNumeric = False
        Else
            strFldName = "Yr"
            strSortBy = ClassInfo.SubjectCode.Trim
        End If

        rs = New Recordset

        strSQL = "SELECT * FROM SCANFORM" _
               & " WHERE SSID = " & ClassInfo.SSID _
               & " AND ClassType = '" & SqlText(Me.ClassType) & "' "

        ' Multi year database
        If Settings.OperatedByYear Then
            strSQL = strSQL & "AND " & strFldName & " = " & IIf(booIsNumeric, Val(strSortBy), "'" & SqlText(strSortBy) & "'") & " "
        End If

        If Settings.RoundScan Then
            ' With round scanning on, ClassInfo.Pages serves as the round number. Otherwise only
            ' round 1 is listed, together with rows that have no RoundNo, so rows saved without a
            ' round still show.
            strSQL = strSQL & "AND RoundNo = " & Val(ClassInfo.Pages) & " "
        Else
            strSQL = strSQL & "AND (RoundNo = 1 OR RoundNo IS NULL) "
        End If

        strSQL = strSQL & "ORDER BY StudentNo "

        ' The recordset is opened outside the Try, so a failing query propagates to the caller. It
        ' is closed after the Try even when filling the list fails.
        rs.Open(strSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        ' Load Columns
        loadLVHeaders(fMain.lvwMain, fMain.lvwSubMain)

        ' Load Column Width
        fMain.ResetColumnWidth()

        ' Headers were built before any row because rows fill cells by position, and
        ' ResetColumnWidth reads the widths loadLVHeaders stored in Answers.Codes. Any exception
        ' in this block is logged, and the list then stays hidden and partly filled.
        Try
            With lvwMainListView.Items

                ' De-activate visible
                lvwMainListView.Visible = False
                ' Clearing the list and attaching a new sorter before any row goes in removes the
                ' previous session's rows and sort.
                .Clear()

                ' Reseting the last sort
                oListColumnSorter = New ListViewColumnSorter()

                ' Assign the new sorter to the ListView
                lvwMainListView.ListViewItemSorter = oListColumnSorter

                If Not rs.EOF Then
                    Do While Not rs.EOF
                        If Settings.NoOfChoice = 1 Then
                            ' Each added sub-item takes the next column, so the order RecNo,
                            ' Group, Name, Index No., Class, Date must match the one-choice
                            ' headers.
                            .Add(rs.Fields("RecNo").Value.ToString) ' SeqNo in ListView
                            With .Item(.Count - 1)
                                .UseItemStyleForSubItems = False
                                .SubItems.Add(rs.Fields("GroupNo").Value.ToString)
                                .SubItems.Add(oUtil.GetStudentName(rs.Fields("StudentNo").Value.ToString, "I", ClassInfo.SubjectCode & "|" & ClassInfo.ClassType))
                                .SubItems.Add(rs.Fields("StudentNo").Value.ToString)
                                .SubItems(3).Font = New Font(lvwMainListView.Font, FontStyle.Bold)
                                .SubItems.Add(rs.Fields("StudClass").Value.ToString)
                                .SubItems.Add(Convert.ToDateTime(rs.Fields("DateScanned").Value).ToString("dd/MM/yyyy hh:mm:ss"))

                                ' read first multiple choice data
                                sngTotalScore = 0
                                ' Responses holds one value per question, separated by "|". For
                                ' example, "A|C||B" is four questions with the third blank. It
                                ' needs at least Pages entries, or indexing throws.
                                arrReps = rs.Fields("Responses").Value.Split("|")

                                ' Total score based on theoretical point
                                bytColNo = Questions.Pages - 1
                                ' With Pages 0 the upper bound is -1 and both loops do nothing, so
                                ' the total is 0.00 and no question cells are added.
                                For intCount = 0 To bytColNo
                                    ' Each response is scored by ScanControl.GetScore using its
                                    ' one-based question number, and the scores are summed. A
                                    ' sheet scoring 2, 0 and 1 on three questions shows 3.00.
                                    sngTotalScore += Val(ScanControl.GetScore(intCount + 1, arrReps(intCount)))
                                Next
                                .SubItems.Add(Format(sngTotalScore, "0.00"))
                                ' Sub-item 6 is Total Score in this layout. Because
                                ' UseItemStyleForSubItems was turned off, this bold font and the
                                ' answer colours apply cell by cell.
                                .SubItems(6).Font = New Font(lvwMainListView.Font, FontStyle.Bold)
                                For intCount = 0 To bytColNo
                                    .SubItems.Add(arrReps(intCount))

                                    ' Wrong answer in different color
                                    If arrReps(intCount).Trim = Questions.LabelList(intCount + 1).Trim Then
                                        ' Question Pages + 1 sits at column Pages + 7 in
                                        ' this layout, after RecNo, Group, Name, Index No., Class,
                                        ' Date and Total Score. Both sides of the comparison are
                                        ' trimmed, so a blank response against a blank key counts
                                        ' as a match and stays black.
                                        lvwMainListView.Items(lvwMainListView.Items.Count - 1).SubItems(intCount + 7).ForeColor = Color.Black
                                    Else
                                        lvwMainListView.Items(lvwMainListView.Items.Count - 1).SubItems(intCount + 7).ForeColor = Color.Red
                                    End If
                                Next
                                .SubItems.Add(rs.Fields("FormPg1").Value.ToString)
                                .SubItems.Add(rs.Fields("FormPg2").Value.ToString)
                            End With
                        Else

                            ' Adding SEQ No
                            If ClassInfo.Priority > 0 Then
                                ' The item text is RecNo or GroupNo, so column 0 holds what its
                                ' header says for the current Priority.
                                .Add(rs.Fields("RecNo").Value.ToString)
                            Else
                                .Add(rs.Fields("GroupNo").Value.ToString)
                            End If
                            With .Item(.Count - 1)

                                ' Do not add Group value for Survey
                                ' if the Survey SEQ is required
                                If ClassInfo.Priority > 0 Then
                                    .SubItems.Add(rs.Fields("GroupNo").Value.ToString)
                                End If

                                .SubItems.Add(oUtil.GetStudentName(rs.Fields("StudentNo").Value.ToString, "I", ClassInfo.SubjectCode & "|" & ClassInfo.ClassType))
                                .SubItems.Add(rs.Fields("StudentNo").Value.ToString)
                                .SubItems.Add(Convert.ToDateTime(rs.Fields("DateScanned").Value).ToString("dd/MM/yyyy hh:mm:ss"))

                                ' read first multiple choice data
                                sngTotalScore = 0
                                arrReps = rs.Fields("Responses").Value.Split("|")

                                ' Total score based on theoretical point
                                bytColNo = Questions.Pages - 1
                                For intCount = 0 To bytColNo
                                    sngTotalScore += Val(ScanControl.GetScore(intCount + 1, arrReps(intCount)))
                                Next
                                ' The raw Single is added here without formatting, unlike the
                                ' two-decimal Total Score of the one-choice layout.
                                .SubItems.Add(sngTotalScore)
                                ' Prevent divide by zero error
                                If Questions.Average > 0 Then
                                    ' The mark is the total scaled by the session's base
                                    ' percentage. 18 out of Average 25 gives 72.00 with PageCount
                                    ' 100 and 36.00 with PageCount 50.
                                    .SubItems.Add(Format((sngTotalScore / Questions.Average) * ClassInfo.PageCount, "0.00"))
                                Else
                                    .SubItems.Add("0.00")
                                End If

                                ' Adding SEQ No
                                If ClassInfo.Priority > 0 Then
                                    ' Every form question gets a cell, so the cells line up with
                                    ' the Priority headers. A response that is present gives its
                                    ' value or an empty cell, and positions past the end of
                                    ' Responses get a dash. With five form questions, "A||C" fills
                                    ' A, empty, C, -, -.
                                    For intCount = 0 To Settings.MaxQuestionsPerForm - 1
                                        If intCount < arrReps.Length Then
                                            If arrReps(intCount).Trim <> "" Then
                                                .SubItems.Add(arrReps(intCount).ToString)
                                            Else
                                                .SubItems.Add("")
                                            End If
                                        Else
                                            .SubItems.Add("-")
                                        End If
                                    Next

                                    ' Form Page 1 & Form Page 2
                                    .SubItems.Add(rs.Fields("FormPg1").Value.ToString)
                                    .SubItems.Add(rs.Fields("FormPg2").Value.ToString)
                                    .SubItems.Add("")

                                    .SubItems.Add(rs.Fields("StudentNoType").Value.ToString)
                                    .SubItems.Add("")

                                    ' Add RecSRC into Listview for Group Detail Report Printing
                                    .SubItems.Add("")
                                Else

                                    ' Only Pages answer cells are added here, matching the Pages
                                    ' question headers of this layout.
                                    For intCount = 0 To bytColNo
                                        .SubItems.Add(arrReps(intCount))
                                    Next

                                    ' Form Page 1 & Form Page 2
                                    .SubItems.Add(rs.Fields("FormPg1").Value.ToString)
                                    .SubItems.Add(rs.Fields("FormPg2").Value.ToString)
                                End If


                            End With


                            If ClassInfo.Priority > 0 Then
                                ' Entries gains one pipe-joined line per sheet: the student number
                                ' three times, an empty field, then the class, as in
                                ' S1|S1|S1||3A|. GenerateRptStd later copies these lines into the
                                ' report parameters.
                                ClassInfo.Entries.Add(rs.Fields("StudentNo").Value & "|" _
                                                        & rs.Fields("StudentNo").Value & "|" _
                                                        & rs.Fields("StudentNo").Value & "|" _
                                                        & "" & "|" _
                                                        & rs.Fields("StudClass").Value & "|")
                            End If
                        End If

                        rs.MoveNext()
                    Loop
                    ' Selecting and focusing the first row gives refreshStatusBar and
                    ' lvwMain_Click a FocusedItem to read.
                    .Item(0).Selected = True
                    .Item(0).Focused = True
                Else
                    lvwMainListView.Items.Clear()
                    oListColumnSorter = New ListViewColumnSorter()

                    ' Assign the new sorter to the ListView
                    lvwMainListView.ListViewItemSorter = oListColumnSorter
                End If

            End With
            ' De-activate visible
            fMain.OptionsPanel.Visible = False
            fMain.MergeButton.Visible = False

            ' Setting Checked to a different value raises CheckedChanged. Toggling twice therefore
            ' runs the checkbox's change handling against the new rows and leaves the box in the
            ' state it started in.
            If fMain.ShowStudentNameCheck.Checked = True Then
                ' Checkbox cannot be unchecked after refreshing(F5) data
                fMain.ShowStudentNameCheck.Checked = False
                fMain.ShowStudentNameCheck.Checked = True
            Else
                fMain.ShowStudentNameCheck.Checked = True
                fMain.ShowStudentNameCheck.Checked = False
            End If

            ' This runs after the rows exist, so Seq and the focused student are current.
            refreshStatusBar(fMain.stbMain)

            ' Load Item Analysis
            ' Sub Listview
            lvwSubListView.Visible = False

            Dim listItemCollection As ListView.ListViewItemCollection = lvwSubListView.Items

            ' Reset the Sub Listview
            listItemCollection.Clear()

            ' Answer Key
            listItemCollection.Add("1")
            With listItemCollection.Item(listItemCollection.Count - 1)
                .SubItems.Add("Answer >")
                ' Sub-list rows are built by position under its columns. Column 1 holds a caption,
                ' column 2 a filler of 20 Chr(143) characters, column 3 Max Score, and the
                ' following columns one cell per form question. The answer row puts
                ' Questions.Average under Max Score.
                .SubItems.Add(StrDup(20, Chr(143)))
                .SubItems.Add(Questions.Average)
                ' Every key row has one cell per question on the form: empty past Pages, and "-"
                ' where the key has no answer.
                For intCount = 1 To Settings.MaxQuestionsPerForm
                    If intCount > Questions.Pages Then
                        .SubItems.Add("")
                    Else
                        If Questions.LabelList(intCount).Trim <> "" Then
                            .SubItems.Add(Questions.LabelList(intCount))
                        Else
                            .SubItems.Add("-")
                        End If
                    End If
                Next
            End With

            ' Correct
            listItemCollection.Add("2")
            With listItemCollection.Item(listItemCollection.Count - 1)
                ' Rows 2 to 5 show ScoreA, ScoreB, ScoreC and ScoreD for each question, under the
                ' captions Correct, Wrong, Multiple and Blank.
                .SubItems.Add("Weightage >")
                .SubItems.Add(StrDup(20, Chr(143)))
                .SubItems.Add("   Correct >")
                For intCount = 1 To Settings.MaxQuestionsPerForm
                    If intCount > Questions.Pages Then
                        .SubItems.Add("")
                    Else
                        If Questions.LabelList(intCount).Trim <> "" Then
                            .SubItems.Add(Questions.ScoreA(intCount))
                        Else
                            .SubItems.Add("-")
                        End If
                    End If
                Next
            End With

            ' Wrong
            listItemCollection.Add("3")
            With listItemCollection.Item(listItemCollection.Count - 1)
                .SubItems.Add(StrDup(25, Chr(143)))
                .SubItems.Add(StrDup(20, Chr(143)))
                .SubItems.Add("     Wrong >")
                For intCount = 1 To Settings.MaxQuestionsPerForm
                    If intCount > Questions.Pages Then
                        .SubItems.Add("")
                    Else
                        If Questions.LabelList(intCount).Trim <> "" Then
                            .SubItems.Add(Questions.ScoreB(intCount))
                        Else
                            .SubItems.Add("-")
                        End If
                    End If
                Next
            End With

            ' Multiple
            listItemCollection.Add("4")
            With listItemCollection.Item(listItemCollection.Count - 1)
                .SubItems.Add(StrDup(25, Chr(143)))
                .SubItems.Add(StrDup(20, Chr(143)))
                .SubItems.Add("  Multiple >")
                For intCount = 1 To Settings.MaxQuestionsPerForm
                    If intCount > Questions.Pages Then
                        .SubItems.Add("")
                    Else
                        If Questions.LabelList(intCount).Trim <> "" Then
                            .SubItems.Add(Questions.ScoreC(intCount))
                        Else
                            .SubItems.Add("-")
                        End If
                    End If
                Next
            End With

            ' Blank
            listItemCollection.Add("5")
            With listItemCollection.Item(listItemCollection.Count - 1)
                .SubItems.Add(StrDup(25, Chr(143)))
                .SubItems.Add(StrDup(20, Chr(143)))
                .SubItems.Add("     Blank >")
                For intCount = 1 To Settings.MaxQuestionsPerForm
                    If intCount > Questions.Pages Then
                        .SubItems.Add("")
                    Else
                        If Questions.LabelList(intCount).Trim <> "" Then
                            .SubItems.Add(Questions.ScoreD(intCount))
                        Else
                            .SubItems.Add("-")
                        End If
                    End If
                Next
            End With

            ' Section row display
            If Settings.NoOfChoice = 1 Then

                ' The main list gives 50 pixels of height to the sub list once per instance, so
                ' the extra section row fits. The flag stops later reloads from shrinking the main
                ' list again, and nothing in this class gives the height back.
                If Not booSectionRowSized Then
                    lvwMainListView.Height = lvwMainListView.Height - 50
                    lvwSubListView.Height = lvwSubListView.Height + 50
                    booSectionRowSized = True
                End If
                ' Sub Total
                listItemCollection.Add("6")
                With listItemCollection.Item(listItemCollection.Count - 1)
                    .SubItems.Add(StrDup(25, Chr(143)))
                    .SubItems.Add(StrDup(20, Chr(143)))
                    .SubItems.Add("   Section >")
                    For intCount = 1 To Settings.MaxQuestionsPerForm
                        If intCount > Questions.Pages Then
                            .SubItems.Add("")
                        Else
                            If Questions.LabelList(intCount).Trim <> "" Then
                                ' Row 6 shows Questions.Keys, the section of each question, and it
                                ' exists only in the one-choice layout.
                                .SubItems.Add(Questions.Keys(intCount))
                            Else
                                .SubItems.Add("-")
                            End If
                        End If
                    Next
                End With
            End If
            listItemCollection = Nothing

            If Not lvwMainListView Is Nothing Then
                ' Activate Visible
                lvwMainListView.Visible = True
            End If
            lvwSubListView.Visible = True
            lvwSubListView.Refresh()

        Catch ex As Exception
            WriteSupportLog("loadLVData:" & ex.Message & ".." & ex.StackTrace.ToString)
        End Try

        rs.Close()
        rs = Nothing
    End Sub

    ' Set the Selected indexes for clicking a specific item
    Private Sub lvwMain_Click(ByVal lvwMain As ListView)
        ' Records the focused row for reports: its index goes to ClassInfo.Venue and sub-item 2 to
        ' ClassInfo.Year. Sub-item 2 is the student number only in the layout without RecNo and
        ' without one choice per question; in the other layouts it is the name. In the one-choice
        ' layout, ClassName also takes the RecNo text.
        If lvwMain.Items.Count > 0 Then
            With lvwMain.FocusedItem
                ClassInfo.Venue = CStr(.Index)
                ' .Subitems(2) is the Matric No
                '   for Normal Student Report
                ClassInfo.Year = .SubItems(2).Text
                If Settings.NoOfChoice = 1 Then
                    ' .Subitems(0) is the Seq No
                    '   used for Subject Report
                    ClassInfo.ClassName = .SubItems(0).Text
                End If
            End With

        End If

    End Sub


    ' Form Code - Session
    Public Sub LoadFormSession(ByVal frmMain As MainForm) Implements IClassUi.LoadFormSession

        ' Opens the session setup dialog modally over the list. IsFirstRun is a shared flag, also
        ' set by the scheme save methods in this class, that marks a change in session data. When
        ' it is set, the year list and tree are rebuilt and the session part of ClassInfo is reset
        ' to no session, base percentage 100 and round 1.
        Dim oForm As New SurveySessionForm

        If Not frmMain Is Nothing Then
            oForm.ShowDialog(frmMain.lvwMain)
            ' If a new session is set up
            '   then refresh the treeview
            If IsFirstRun = True Then
                ' Refresh the year list and the treeview for new year
                ScanControl.LoadYearList(frmMain.cboYEAR)
                ' The year list is reloaded before the tree because loadTVForYear reads the year
                ' combo text.
                loadTVForYear(frmMain.tvwMain)
                ' Clear the listview
                frmMain.lvwMain.Items.Clear()
                ClassInfo.ClassType = Me.ClassType
                ClassInfo.SSID = 0
                ClassInfo.ClassSuffix = ""
                ClassInfo.PageCount = 100
                ClassInfo.Pages = 1
                ' Clear status bar
                frmMain.stbMain.Panels(0).Text = ""
            End If
        End If

        oForm.Close()
        oForm = Nothing

    End Sub

    ''' <summary>
    ''' Same steps as LoadFormSession.
    ''' </summary>
    Public Sub LoadFormSessionLevel(ByVal frmMain As MainForm) Implements IClassUi.LoadFormSessionLevel

        ' Opens the same dialog and performs the same reset as LoadFormSession, except that
        ' cboYEAR is not reloaded and keeps its current entries.
        Dim oForm As New SurveySessionForm

        If Not frmMain Is Nothing Then
            oForm.ShowDialog(frmMain.lvwMain)
            ' If a new session is set up
            '   then refresh the treeview
            If IsFirstRun = True Then
                ' Refresh treeview for new year
                loadTVForYear(frmMain.tvwMain)
                ' Clear the listview
                frmMain.lvwMain.Items.Clear()
                ClassInfo.ClassType = Me.ClassType
                ClassInfo.SSID = 0
                ClassInfo.ClassSuffix = ""
                ClassInfo.PageCount = 100
                ClassInfo.Pages = 1
                ' Clear status bar
                frmMain.stbMain.Panels(0).Text = ""
            End If
        End If

        oForm.Close()
        oForm = Nothing

    End Sub

    Public Sub LoadFormSessionSurvey(ByVal frmMain As MainForm) Implements IClassUi.LoadFormSessionSurvey

        ' Works the same way as LoadFormSessionLevel: after a change only the tree is rebuilt, not
        ' the year list.
        Dim oForm As New SurveySessionForm

        If Not frmMain Is Nothing Then
            oForm.ShowDialog(frmMain.lvwMain)
            ' If a new session is set up
            '   then refresh the treeview
            If IsFirstRun = True Then
                ' Refresh treeview for new year
                loadTVForYear(frmMain.tvwMain)
                ' Clear the listview
                frmMain.lvwMain.Items.Clear()
                ClassInfo.ClassType = Me.ClassType
                ClassInfo.SSID = 0
                ClassInfo.ClassSuffix = ""
                ClassInfo.PageCount = 100
                ClassInfo.Pages = 1
                ' Clear status bar
                frmMain.stbMain.Panels(0).Text = ""
            End If
        End If

        oForm.Close()
        oForm = Nothing

    End Sub

    Public Sub LoadAnswerKey(ByVal sName As String) Implements IClassUi.LoadAnswerKey

        ' The trimmed menu name picks the dialog mode. The weightage item opens view and modify,
        ' the scan item opens scanning, and any other name, including an empty one, opens full
        ' setup.
        If sName.Trim = WeightageMnuName Then
            Call ModifyAnsKey()
        ElseIf sName.Trim = KeyMnuName Then
            Call ScanAnsKey()
        Else
            Call NormalAnsKey()
        End If

    End Sub

    Private Sub ScanAnsKey()
        ' Opens the key dialog for scanning. SaveSessionAnsKey tests for the title "Scan Answer
        ' Keys" to decide whether to delete the session's old key rows before saving, so the title
        ' and that test must change together. Save and all score editing start disabled; answer
        ' editing is enabled only if the key list already has rows when the dialog is set up.
        Dim objForm As New ScanAnsKeyForm
        With objForm
            .Text = "Scan Answer Keys"
            .WeightageGroup.Enabled = True
            .BlankCheck.Enabled = False
            .MultipleCheck.Enabled = False
            .FromQuestionBox.Enabled = False
            .ToQuestionBox.Enabled = False
            .FromQuestionLabel.Enabled = False
            .ToQuestionLabel.Enabled = False
            .BasePercentBox.Enabled = True

            ' Shows the padded SSID and a dash unless the suffix already starts with the SSID.
            ' SSID 7 with "Algebra" shows "007-Algebra".
            If Left(ClassInfo.ClassSuffix, 3) = Format(Val(ClassInfo.SSID), "000") Then
                .SessionLabel.Text = ClassInfo.ClassSuffix
            Else
                .SessionLabel.Text = Format(Val(ClassInfo.SSID), "000") & "-" & ClassInfo.ClassSuffix
            End If
            .ScanButton.Enabled = True
            .SaveButton.Enabled = False
            .AnswerHeaderLabel.Enabled = False
            If objForm.AnswerKeyList.Items.Count > 0 Then
                .AnswerBox.Enabled = True
                .SetAnswerButton.Enabled = True
            Else
                .AnswerBox.Enabled = False
                .SetAnswerButton.Enabled = False
            End If
            .CorrectLabel.Enabled = False
            .CorrectScoreBox.Enabled = False
            .SetCorrectButton.Enabled = False
            .WrongLabel.Enabled = False
            .WrongScoreBox.Enabled = False
            .SetWrongButton.Enabled = False
            .MultipleLabel.Enabled = False
            .MultipleScoreBox.Enabled = False
            .SetMultipleButton.Enabled = False
            .BlankLabel.Enabled = False
            .BlankScoreBox.Enabled = False
            .SetBlankButton.Enabled = False
            .ShowDialog()
        End With

    End Sub

    ''' <summary>
    ''' Full setup mode, with scanning, saving and every score control enabled. With
    ''' Settings.DefWeightage on, the answer box is always editable; otherwise it is editable only
    ''' when the key list already has rows. Saving from this title writes rows without first
    ''' deleting the old key.
    ''' </summary>
    Private Sub NormalAnsKey()
        Dim objForm As New ScanAnsKeyForm
        With objForm
            .Text = "Answer Key Setup"
            .WeightageGroup.Enabled = True
            .BlankCheck.Enabled = True
            .MultipleCheck.Enabled = True
            .FromQuestionBox.Enabled = True
            .ToQuestionBox.Enabled = True
            .FromQuestionLabel.Enabled = True
            .ToQuestionLabel.Enabled = True
            .BasePercentBox.Enabled = True

            If Left(ClassInfo.ClassSuffix, 3) = Format(Val(ClassInfo.SSID), "000") Then
                .SessionLabel.Text = ClassInfo.ClassSuffix
            Else
                .SessionLabel.Text = Format(Val(ClassInfo.SSID), "000") & "-" & ClassInfo.ClassSuffix
            End If

            .ScanButton.Enabled = True
            .SaveButton.Enabled = True
            If Settings.DefWeightage = True Then
                .AnswerHeaderLabel.Enabled = True
                .AnswerBox.Enabled = True
                .SetAnswerButton.Enabled = True
            Else
                .AnswerHeaderLabel.Enabled = False
                If objForm.AnswerKeyList.Items.Count > 0 Then
                    .AnswerBox.Enabled = True
                    .SetAnswerButton.Enabled = True
                Else
                    .AnswerBox.Enabled = False
                    .SetAnswerButton.Enabled = False
                End If
            End If
            .CorrectLabel.Enabled = True
            .CorrectScoreBox.Enabled = True
            .SetCorrectButton.Enabled = True
            .WrongLabel.Enabled = True
            .WrongScoreBox.Enabled = True
            .SetWrongButton.Enabled = True
            .MultipleLabel.Enabled = True
            .MultipleScoreBox.Enabled = True
            .SetMultipleButton.Enabled = True
            .BlankLabel.Enabled = True
            .BlankScoreBox.Enabled = True
            .SetBlankButton.Enabled = True
            .ShowDialog()
        End With
        objForm = Nothing

    End Sub

    ''' <summary>
    ''' Same as setup mode, but with scanning disabled, so an existing key's answers and weights can
    ''' be changed without rescanning.
    ''' </summary>
    Private Sub ModifyAnsKey()
        Dim objForm As New ScanAnsKeyForm
        With objForm
            .Text = "View/Modify Weightage"
            .WeightageGroup.Enabled = True
            .BlankCheck.Enabled = True
            .MultipleCheck.Enabled = True
            .FromQuestionBox.Enabled = True
            .ToQuestionBox.Enabled = True
            .FromQuestionLabel.Enabled = True
            .ToQuestionLabel.Enabled = True
            .BasePercentBox.Enabled = True

            If Left(ClassInfo.ClassSuffix, 3) = Format(Val(ClassInfo.SSID), "000") Then
                .SessionLabel.Text = ClassInfo.ClassSuffix
            Else
                .SessionLabel.Text = Format(Val(ClassInfo.SSID), "000") & "-" & ClassInfo.ClassSuffix
            End If

            .ScanButton.Enabled = False
            .SaveButton.Enabled = True
            If Settings.DefWeightage = True Then
                .AnswerHeaderLabel.Enabled = True
                .AnswerBox.Enabled = True
                .SetAnswerButton.Enabled = True
            Else
                .AnswerHeaderLabel.Enabled = False
                If objForm.AnswerKeyList.Items.Count > 0 Then
                    .AnswerBox.Enabled = True
                    .SetAnswerButton.Enabled = True
                Else
                    .AnswerBox.Enabled = False
                    .SetAnswerButton.Enabled = False
                End If
            End If
            .CorrectLabel.Enabled = True
            .CorrectScoreBox.Enabled = True
            .SetCorrectButton.Enabled = True
            .WrongLabel.Enabled = True
            .WrongScoreBox.Enabled = True
            .SetWrongButton.Enabled = True
            .MultipleLabel.Enabled = True
            .MultipleScoreBox.Enabled = True
            .SetMultipleButton.Enabled = True
            .BlankLabel.Enabled = True
            .BlankScoreBox.Enabled = True
            .SetBlankButton.Enabled = True
            .ShowDialog()
        End With
        objForm = Nothing

    End Sub

    ' Doubles single quotes in a text value placed between quotes in SQL
    Private Function SqlText(ByVal value As String) As String
        ' Doubling a quote escapes it inside a quoted SQL literal, so it's becomes it''s. Text
        ' values placed between quotes in this class go through this function, while numbers are
        ' added through Val or typed variables.
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Writes the dialog's key list to ANSWERKEY for the current session, then the base percentage
    ''' to TSESSION. Each row holds the question number as its text, and sub-items 1 to 5 hold the
    ''' answer and the correct, wrong, multiple and blank scores. CInt throws on a non-integer
    ''' score; with no Try here, the exception reaches the caller after earlier rows have already
    ''' been written. An empty list writes nothing and shows no message.
    ''' </summary>
    Public Sub SaveSessionAnsKey(ByVal pForm As ScanAnsKeyForm)
        Dim strSQL As String
        Dim strQn As String
        Dim i, intQn, intCorrect, intWrong, intMulti, intBlank As Integer
        Dim dtmDateScanned As Date = Now

        ' Get Year
        Dim strFldName As String = ""
        Dim strCriteria As String = ""
        Dim booIsNumeric As Boolean = True

        ' Uses the same choice of year column as the loaders. The filter built from it is added to
        ' the delete, update and base-percent statements only when OperatedByYear is on.
        If Settings.YearKeyField.Trim = "txtAcademicYr" Then
            strFldName = "AcademicYr"
            If Not (ClassInfo.Room Is Nothing) Then
                strCriteria = ClassInfo.Room.Trim
            End If
            booIsNumeric = False
        Else
            strFldName = "Yr"
            strCriteria = ClassInfo.SubjectCode.Trim
        End If

        With pForm.AnswerKeyList.Items
            If .Count > 0 Then
                If pForm.Text = "Scan Answer Keys" Then
                    '   New data for Answer Key Setup and delete old
                    '   data for Scan Answer Key
                    strSQL = "DELETE * FROM ANSWERKEY" _
                           & " WHERE SSID = " & ClassInfo.SSID _
                           & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "

                    If Settings.OperatedByYear = True Then
                        strSQL = strSQL & "AND " & strFldName & " = " & IIf(booIsNumeric, Val(strCriteria), "'" & SqlText(strCriteria) & "'") & " "
                    End If
                    ' In scan mode the delete runs before any row is written, so questions missing
                    ' from the new scan do not survive from the old key.
                    MainDb.Execute(strSQL)
                End If

                For i = 0 To (.Count - 1)
                    strQn = ""
                    ' Val followed by CInt turns the row text into the question number, so "12"
                    ' gives 12 and non-numeric text gives 0.
                    intQn = CInt(Val(.Item(i).Text))
                    strQn = .Item(i).SubItems(1).Text
                    intCorrect = CInt(.Item(i).SubItems(2).Text)
                    intWrong = CInt(.Item(i).SubItems(3).Text)
                    intMulti = CInt(.Item(i).SubItems(4).Text)
                    intBlank = CInt(.Item(i).SubItems(5).Text)

                    ' QnExist runs one query per row. New rows fill both Yr and AcademicYr, so
                    ' they match whichever year filter Settings.YearKeyField selects.
                    If QnExist(intQn) = True Then
                        strSQL = "UPDATE ANSWERKEY SET QuestionNo = " & intQn _
                                    & ",Answer = '" & SqlText(strQn) & "'" _
                                    & ",CorrectScore = " & intCorrect _
                                    & ",WrongScore = " & intWrong _
                                    & ",MultipleScore = " & intMulti _
                                    & ",BlankScore = " & intBlank _
                                    & " WHERE SSID = " & ClassInfo.SSID _
                                    & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "'" _
                                    & " AND QuestionNo = " & intQn

                        ' Add Academic Year into update condition
                        If Settings.OperatedByYear = True Then
                            strSQL = strSQL & "AND " & strFldName & " = " & IIf(booIsNumeric, Val(strCriteria), "'" & SqlText(strCriteria) & "'") & " "
                        End If
                        MainDb.Execute(strSQL)
                    Else
                        ' Add AcademicYr column values into parameter setting
                        strSQL = "INSERT INTO ANSWERKEY (SSID,ClassType,Yr,AcademicYr,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,DateScanned) VALUES (" _
                                & ClassInfo.SSID & ",'" _
                                & SqlText(ClassInfo.ClassType) & "'," _
                                & Val(ClassInfo.SubjectCode) & ",'" _
                                & SqlText(Trim(ClassInfo.Room)) & "','" _
                                & intQn & "','" _
                                & SqlText(strQn) & "'," _
                                & intCorrect & "," _
                                & intWrong & "," _
                                & intMulti & "," _
                                & intBlank & ",#" _
                                & dtmDateScanned.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#" & ")"
                        ' The insert writes both the numeric Yr from SubjectCode and the text
                        ' AcademicYr from Room. The #-delimited date literal is read month first,
                        ' so it is built as MM/dd/yyyy in the invariant culture, which keeps day
                        ' and month from swapping under other regional settings.
                        MainDb.Execute(strSQL)
                    End If
                Next

                ' Val of an empty box gives 0, which is then stored as PageCount.
                strSQL = "UPDATE TSESSION SET BasePercent = " & Val(pForm.BasePercentBox.Text) _
                    & " WHERE SSID = " & ClassInfo.SSID _
                    & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
                If Settings.OperatedByYear = True Then
                    strSQL = strSQL & "AND " & strFldName & " = " & IIf(booIsNumeric, Val(strCriteria), "'" & SqlText(strCriteria) & "'") & " "
                End If
                MainDb.Execute(strSQL)
                MessageBox.Show(" Answer Key Saved.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, _
                        MessageBoxDefaultButton.Button1)
            End If
        End With

    End Sub

    ' Check Qn No in Ans Key
    Public Function QnExist(ByVal pintQn As Integer) As Boolean
        ' Reports whether the current session already has a key row for the question. It filters
        ' on Me.ClassType, while the save methods write ClassInfo.ClassType; the two agree once
        ' TVAfterSelectEvent has copied one into the other. The keyset cursor lets RecordCount
        ' give the number of matching rows, so any count above 0 means the row exists.
        Dim objRs As New Recordset
        Dim strSQL As String
        Dim strFldName As String = ""
        Dim strCriteria As String = ""
        Dim booIsNumeric As Boolean = True

        If Settings.YearKeyField.Trim = "txtAcademicYr" Then
            strFldName = "AcademicYr"
            If Not ClassInfo.Room Is Nothing Then
                strCriteria = ClassInfo.Room.Trim
            End If
            booIsNumeric = False
        Else
            strFldName = "Yr"
            strCriteria = ClassInfo.SubjectCode.Trim
        End If

        '   Get active student list for FOCUSED subject
        strSQL = "SELECT QuestionNo FROM ANSWERKEY" _
               & " WHERE SSID = " & ClassInfo.SSID _
               & " AND ClassType = '" & SqlText(Me.ClassType) & "'" _
               & " AND QuestionNo = " & pintQn

        If Settings.OperatedByYear = True Then
            strSQL = strSQL & "AND " & strFldName & " = " & IIf(booIsNumeric, Val(strCriteria), "'" & SqlText(strCriteria) & "'") & " "
        End If
        objRs.Open(strSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        If objRs.RecordCount > 0 Then
            QnExist = True
        Else
            QnExist = False
        End If
        objRs.Close()

    End Function

    Public Function IsDBTableEmpty(ByVal strTable As String) As Boolean

        ' Counts the rows of the named table for the current class type and returns True only when
        ' the count is 0. The table name is inserted unquoted, so it must name a real table that
        ' has a ClassType column.
        Dim objRs As Recordset
        Dim strSQL As String
        Dim booStatus As Boolean = False

        objRs = New Recordset
        strSQL = "SELECT COUNT(*) FROM " & strTable & " WHERE ClassType='" & SqlText(Me.ClassType) & "' "
        objRs.Open(strSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If objRs.Fields(0).Value = 0 Then
            booStatus = True
        End If
        objRs.Close()
        IsDBTableEmpty = booStatus

    End Function

    Public Function ValidateDoc(ByVal pForm As ScanForm5) As String
        ' Builds a list of problems with the scanned sheet held in ExamDetails, one line per
        ' problem, each starting with a dash; an empty result means the sheet can be added. The
        ' identifier in YearText is checked first for blanks, multiple shading and embedded
        ' spaces. The duplicate, student-list, database and per-question checks run only if the
        ' identifier passed those first checks.
        Dim strErrorMsg As String = ""
        Dim i, intErrNo As Integer
        Dim booExist As Boolean

        With ExamDetails
            ' I. Matric No
            '   Check Blank
            If IsBlank(.YearText) Then
                strErrorMsg = strErrorMsg & "- Matriculation Number (" & .YearText & ") Is Blank." & vbNewLine
            Else
                '   Multiple Shading
                If ContainsStarChar(.YearText) Then strErrorMsg = strErrorMsg _
                    & "- Matriculation Number (" & .YearText & ") Has Multiple Shading." & vbNewLine
                ' Blank Value
                If ContainsSpacePlain(.YearText) Then strErrorMsg = strErrorMsg _
                    & "- Matriculation Number (" & .YearText & ") Has Blank Value." & vbNewLine
            End If
            If strErrorMsg = "" Then
                booExist = False
                ' The duplicate check reads sub-item 1 of each scanned row, the column that
                ' SaveRecord stores as the student number for this form.
                For i = 0 To (pForm.ScanListView.Items.Count - 1)
                    If pForm.ScanListView.Items(i).SubItems(1).Text = ExamDetails.YearText Then
                        booExist = True
                        Exit For
                    End If
                Next

                If booExist = True Then
                    strErrorMsg = strErrorMsg & "- Matriculation Number (" & .YearText & ") Exist In Current Scan Session." & vbNewLine
                Else
                    ' Additional Checking - Student List
                    If Not ScanControl.StudentNoExistInStudList(.YearText, .BatchText) Then
                        ' The student list is checked with the identifier and BatchText, and the
                        ' database is checked only after the student is found. Because of this
                        ' chain, a sheet reports at most one of these three problems.
                        strErrorMsg = strErrorMsg & "- Matriculation Number (" & .YearText & ") Not Found In Student List." & vbNewLine
                    Else
                        If ScanControl.StudentNoExist(.YearText) Then
                            strErrorMsg = strErrorMsg & "- Student Record (" & .YearText & ") Exist In Database." & vbNewLine
                        End If
                    End If
                End If

                ' II. Student Response
                For intErrNo = 1 To Questions.Pages

                    ' The per-question checks cover questions 1 to Questions.Pages. The form's
                    ' multiple-shading box turns off the shading check, and its blank box turns
                    ' off both blank checks, so one question can add two lines when blank checking
                    ' is on.
                    If (Not pForm.MultipleShadingBox.Checked) Then
                        '   Check Multiple Shading
                        If ContainsStarChar(.Subjects(intErrNo)) Then
                            strErrorMsg = strErrorMsg _
                                & "- Question " & intErrNo & " Has Multiple Shading. (" & .Subjects(intErrNo) & ")" & vbNewLine
                        End If

                    End If

                    '   Not Allow Blank Answer
                    If (Not pForm.BlankBox.Checked) Then
                        '   Check Blank
                        If IsBlank(.Subjects(intErrNo)) Then
                            strErrorMsg = strErrorMsg _
                                & "- Question " & intErrNo & " Is Blank. (" & .Subjects(intErrNo) & ")" & vbNewLine
                        End If

                        '   Check Blank Value
                        If HasInnerSpace(.Subjects(intErrNo)) Then
                            strErrorMsg = strErrorMsg _
                                & "- Question " & intErrNo & " Has Blank Value. (" & .Subjects(intErrNo) & ")" & vbNewLine
                        End If
                    End If
                Next
            End If
        End With

        ValidateDoc = strErrorMsg

    End Function

    Public Sub InitialiseRecord()
        ' Clears ExamDetails before the next sheet is read. Every question slot from 1 to
        ' MaxQuestionsPerForm is emptied, and BatchText goes back to I, the same default that
        ' refreshStatusBar gives ClassInfo.Batch.
        Dim intErrNo As Integer
        With ExamDetails
            .Coordinator = ""
            .YearText = ""
            .IsPublished = False
            .BatchText = "I"
            For intErrNo = 1 To Settings.MaxQuestionsPerForm
                .Subjects(intErrNo) = ""
            Next
        End With
    End Sub

    Public Sub SaveRecord(ByVal pForm As ScanForm5)
        ' Saves every row of the scan list to SCANFORM, inserting for a student who has no record
        ' and updating otherwise; all rows saved in one call share the same DateScanned. The row
        ' text is the group number, sub-item 1 is the student number, and the answers start at
        ' sub-item 4.
        Dim strSQL, strStudentNo, strResponse As String
        Dim i, j As Integer

        Dim dtmDateTimeScanned As Date
        Dim strSSID As String

        Dim strFldName As String = ""
        Dim strCriteria As String = ""
        Dim booIsNumeric As Boolean = True
        Dim strGrpNo As String = ""

        ' Get Year
        If Settings.YearKeyField.Trim = "txtAcademicYr" Then
            strFldName = "AcademicYr"
            If Not ClassInfo.Room Is Nothing Then
                strCriteria = ClassInfo.Room.Trim
            End If
            booIsNumeric = False
        Else
            strFldName = "Yr"
            strCriteria = ClassInfo.SubjectCode.Trim
        End If

        '   Get Session Class Level
        dtmDateTimeScanned = Now
        strSSID = CStr(ClassInfo.SSID)
        ' Check the Max No of Qns from score setup
        ' if not then refer to the default max qn
        Dim intMaxQn As Short = Settings.MaxQuestionsPerForm
        ' Responses are saved for Pages questions when a key is loaded, otherwise for every
        ' question on the form. A 40-question key on a 60-question form stores 40 values per
        ' sheet.
        If Questions.Pages > 0 Then intMaxQn = Questions.Pages

        With pForm.ScanListView
            For i = 0 To (.Items.Count - 1)
                strResponse = ""

                strGrpNo = .Items(i).Text
                ' Storing the Matric No instead of record No
                strStudentNo = .Items(i).SubItems(1).Text

                For j = 1 To intMaxQn
                    ' Answers are joined with | and the trailing bar is removed, so answers A, B
                    ' and a blank give "A|B|", the form that loadLVData splits again. With zero
                    ' questions the string is empty and Left receives -1, which throws.
                    strResponse = strResponse & .Items(i).SubItems(j + 3).Text & "|"
                Next

                strResponse = Left(strResponse, strResponse.Length - 1)

                ' StudentNoExist decides between insert and update. The insert stores the round
                ' from ClassInfo.Pages, the class from StdSuffix and the number type from
                ' ExamDetails.BatchText. The update changes only the group, responses and time,
                ' and it filters by year and round when those settings are on.
                If Not ScanControl.StudentNoExist(strStudentNo) Then
                    strSQL = "INSERT INTO SCANFORM (AcademicYr,Yr,ClassType,SSID,RoundNo,StudentNo,StudLevel,StudClass,StudentNoType,Responses,GroupNo,DateScanned) VALUES (" _
                        & "'" & SqlText(Trim(ClassInfo.Room)) & "'," _
                        & Val(ClassInfo.SubjectCode) & ",'" _
                        & SqlText(ClassInfo.ClassType) & "'," _
                        & Val(ClassInfo.SSID) & "," _
                        & Val(ClassInfo.Pages) & ",'" _
                        & SqlText(strStudentNo) & "','" _
                        & SqlText(ClassInfo.LevelCode) & "','" _
                        & SqlText(ClassInfo.StdSuffix) & "','" _
                        & SqlText(ExamDetails.BatchText) & "','" _
                        & SqlText(strResponse) & "','" _
                        & SqlText(strGrpNo) & "',#" _
                        & dtmDateTimeScanned.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#" & ")"
                Else
                    strSQL = "UPDATE SCANFORM SET" _
                           & " StudentNo = '" & SqlText(strStudentNo) & "'," _
                           & "GroupNo = '" & SqlText(strGrpNo) & "'," _
                           & "Responses = '" & SqlText(strResponse) & "'," _
                           & "DateScanned = #" & dtmDateTimeScanned.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#" _
                           & " WHERE StudentNo = '" & SqlText(strStudentNo) & "'" _
                           & " AND SSID = " & Val(ClassInfo.SSID) _
                           & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
                    ' Add Academic Year into the update condition
                    If Settings.OperatedByYear = True Then
                        strSQL = strSQL & "AND " & strFldName & " = " & IIf(booIsNumeric, Val(strCriteria), "'" & SqlText(strCriteria) & "'") & " "
                    End If

                    If Settings.RoundScan Then
                        strSQL = strSQL & "AND RoundNo = " & Val(ClassInfo.Pages) & " "
                    End If

                End If
                MainDb.Execute(strSQL)
            Next
        End With
    End Sub

    Public Sub deleteRecord(ByVal oMain As MainForm)

        Dim lstCollection As ListView.ListViewItemCollection
        Dim strMsg As String

        ' The prompt label depends on the layout: Student Index No. in the one-choice layout,
        ' S/No. when Priority is above 0, and Matriculation No. otherwise.
        If Not oMain Is Nothing Then
            lstCollection = oMain.lvwMain.Items

            If lstCollection.Count > 0 Then

                strMsg = "Matriculation No."
                If Settings.NoOfChoice = 1 Then
                    strMsg = "Student Index No."
                ElseIf ClassInfo.Priority > 0 Then
                    strMsg = "S/No."
                End If

                ' loadLVHeaders sets MultiSelect to True only in the one-choice layout, so this
                ' branch serves every other layout, with one focused row.
                If oMain.lvwMain.MultiSelect = False Then
                    ' ClassInfo.Year, not a year, takes the focused row's student number, which
                    ' follows RecNo when Priority is above 0, as refreshStatusBar reads it.
                    ClassInfo.Year = oMain.lvwMain.FocusedItem.SubItems(If(ClassInfo.Priority > 0, 3, 2)).Text
                    If MessageBox.Show(strMsg & " : " & ClassInfo.Year & vbNewLine & vbNewLine & "Delete This Record ?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                        ' dBDeleteRecord is called right after ClassInfo.Year is set to the row's
                        ' number. On success, the focused row is selected again and the list is
                        ' reloaded from the database.
                        If ScanControl.dBDeleteRecord() Then
                            If lstCollection.Count > 0 Then
                                lstCollection.Item(oMain.lvwMain.FocusedItem.Index).Selected = True
                            End If
                            loadLVData(oMain)
                        End If
                    End If
                Else
                    ' Only allow multiple selection for delete when is Subject Level
                    If Settings.NoOfChoice = 1 Then
                        If MessageBox.Show("Confirm To Delete All These Selected Record?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                            Dim iCount As Integer = 0
                            Dim strMatricNo As String = ""

                            ' Each selected row's text, which is the RecNo column in this layout,
                            ' is passed for deletion. The list is reloaded once at the end, and
                            ' only if at least one delete returned True.
                            For i As Integer = 0 To oMain.lvwMain.SelectedItems.Count - 1
                                strMatricNo = oMain.lvwMain.SelectedItems(i).Text.Trim

                                If ScanControl.dBDeleteRecord(strMatricNo) = True Then
                                    iCount += 1
                                End If
                            Next

                            If iCount > 0 Then
                                loadLVData(oMain)
                            End If

                        End If
                    End If

                End If
            End If
            lstCollection = Nothing
        End If

    End Sub

    ' Form Code - Signal
    Public Sub generateRpt(ByVal sRptProcName As String, ByVal bRptPREVIEW As Boolean) Implements IClassUi.generateRpt

        ' Routes a report request. When ReportForm is a ReportMenuForm and Priority is above 0,
        ' the request goes to GenerateRptStd. Otherwise, if status panel 0 shows a session, a
        ' ReportWriter is created and the request name is matched against the report properties.
        ' With ReportForm Nothing, nothing happens; errors are logged and the writer is disposed.
        Dim oForm As ReportWriter = Nothing
        Dim iUDOPT As Integer = 0

        Try

            If Not ReportForm Is Nothing Then

                ' The form comparison uses names, so any form whose name matches ReportMenuForm
                ' passes. All list data in this method comes from the default MainForm instance,
                ' not from a form passed in.
                If ReportForm.Name.ToLower = My.Forms.ReportMenuForm.Name.ToLower _
                        And ClassInfo.Priority > 0 Then

                    GenerateRptStd(My.Forms.MainForm.lvwMain, bRptPREVIEW, ReportForm)

                    ' Prevent errors when the report function is activated
                    '   but no data is selected.
                ElseIf My.Forms.MainForm.stbMain.Panels(0).Text <> "" Then

                    ' Panel 0 is blanked whenever no session is selected, so this test keeps
                    ' reports from running without session data.
                    oForm = New ReportWriter

                    With oForm
                        Select Case sRptProcName
                            Case IndividualReportProc
                                ' Each printable report takes one option number for preview and
                                ' another for printing. In every pair the print value is the
                                ' preview value plus 4, as with 10 and 14.
                                If bRptPREVIEW Then
                                    iUDOPT = 10
                                Else
                                    iUDOPT = 14
                                End If
                                ' Only the individual report is skipped for an empty list; the
                                ' other reports are called even then.
                                If My.Forms.MainForm.lvwMain.Items.Count > 0 Then
                                    Call .PrintIndvReport(My.Forms.MainForm.lvwMain, iUDOPT)
                                End If

                            Case ClassReportProc
                                If bRptPREVIEW Then
                                    iUDOPT = 11
                                Else
                                    iUDOPT = 15
                                End If
                                Call .PrintClassReport(My.Forms.MainForm.lvwMain, iUDOPT, ReportForm)

                            Case IAReportProc
                                If bRptPREVIEW Then
                                    iUDOPT = 12
                                Else
                                    iUDOPT = 16
                                End If
                                Call .PrintIAReport(My.Forms.MainForm.lvwMain, iUDOPT)

                            Case SummaryReportProc
                                If bRptPREVIEW Then
                                    iUDOPT = 13
                                Else
                                    iUDOPT = 17
                                End If
                                Call .printSummRpt(My.Forms.MainForm.lvwMain, 0, iUDOPT)

                            Case ExportRawDataProc
                                Call .PrintRawDataReport(My.Forms.MainForm.lvwMain)

                            Case ExportScoreProc
                                Call .exportScore(My.Forms.MainForm.lvwMain, 0, False)

                            Case IAGroupReportProc
                                Call .PrintIAStudGrpReport(My.Forms.MainForm.lvwMain, bRptPREVIEW, False)

                            Case SummaryGroupReportProc
                                Call .printSummStudGrpRpt(My.Forms.MainForm.lvwMain, 0, False, bRptPREVIEW)

                        End Select
                    End With

                    oForm.Dispose()
                    oForm = Nothing
                End If
            End If

        Catch ex As Exception
            WriteSupportLog("GenerateRpt " & ex.Message & ".." & ex.StackTrace.ToString)
            If Not oForm Is Nothing Then
                oForm.Dispose()
            End If
        End Try

    End Sub

    Public Sub GenerateRptStd(ByVal pLVW As System.Windows.Forms.ListView, ByVal bRptPREVIEW As Boolean, ByVal oFormRpt As ReportMenuForm)
        ' Report Form Call
        Try
            ' Fills the report library's parameter block from Settings, ClassInfo and Questions,
            ' then prints. The list and key must be loaded first, because the student lines come
            ' from ClassInfo.Entries and the answers from Questions.
            If Not oFormRpt Is Nothing Then

                Dim oRptStd As TalmeLin.TORRERO8RptLIB = New TalmeLin.TORRERO8RptLIB

                Dim rptParams() As String
                Dim intStudInfo As Integer
                Dim IntSection As Integer

                ' ReDim with the entry count as upper bound leaves one extra slot. Entries fill
                ' indices 1 to Count, matching the one-based Collection, and index 0 stays
                ' Nothing, so three entries give an array of length 4.
                ReDim rptParams(ClassInfo.Entries.Count)

                ' Set COL STUD INFO
                For intStudInfo = 1 To ClassInfo.Entries.Count
                    rptParams(intStudInfo) = CStr(ClassInfo.Entries.Item(intStudInfo))
                Next

                ' Every argument below goes through CShort, so SSID, the year and both keys must
                ' fit in a Short (at most 32767). Otherwise an OverflowException is logged and
                ' nothing prints.
                IntSection = 0

                ' With Master Session (Subject)
                IntSection = ScanControl.GetTotSection(CShort(ClassInfo.SSID), _
                            CShort(Val(ClassInfo.SubjectCode)), ClassInfo.LevelCode, _
                            ClassInfo.StdSuffix, CShort(Val(ClassInfo.KeyOne)), CShort(Val(ClassInfo.KeyTwo)), _
                            ClassInfo.ClassType)

                Dim intTotMergeClass As Integer = 0
                ' If class type is fullclass then need to consolidate all class students
                If ClassInfo.ClassType = "C" Then
                    ' For class type C, the report also receives the number of classes that share
                    ' this year, level, subject and test and whose scans use the same key, as
                    ' counted by LoadClassList.
                    intTotMergeClass = LoadClassList()
                End If

                With oRptStd._udtPARAMS
                    .INIFileName = Settings.IniPath
                    .DataBaseName = Settings.DatabasePath
                    .AppID = Settings.ModuleCode
                    .AppTitle = Settings.AppTitle & " " & Application.ProductVersion
                    .AppPath = Settings.ReportTemplatePath
                    .ReportPath = Settings.ReportFolder
                    .ImageStorePath = Settings.ImagePath
                    .Year = ClassInfo.SubjectCode
                    .SessionNo = ClassInfo.SSID
                    .SessionName = ClassInfo.ClassSuffix
                    .colSTUDINFO = rptParams
                    .SchoolLevelPrefix = Settings.SchoolLevelPrefix
                    .StudentLevel = ClassInfo.LevelCode
                    .SchoolClassPrefix = Settings.SchoolClassPrefix
                    .StudentClass = ClassInfo.StdSuffix
                    .StudentClassType = ClassInfo.ClassType
                    .StudentNoType = ClassInfo.Batch

                    .StudentSubject = ""
                    .StudentTest = ""


                    ' Validate against study class code, so that the system code can be added
                    '   to the heading
                    If .StudentClassType = "C" Or .StudentClassType = "S" Then

                        If .StudentClassType = "S" Then
                            ' For class type S, a subject or test code of 0 leaves that heading
                            ' blank. For C both codes are always looked up, so CInt must succeed
                            ' on both keys; otherwise the exception is logged and nothing prints.
                            If Val(ClassInfo.KeyOne) = 0 Then
                                .StudentSubject = ""
                            Else
                                ' There is subject code
                                .StudentSubject = ClassInfo.KeyOne & "-" & ScanControl.CodeName(1, CInt(ClassInfo.KeyOne))
                            End If

                            If Val(ClassInfo.KeyTwo) = 0 Then
                                .StudentTest = ""
                            Else
                                .StudentTest = ClassInfo.KeyTwo & "-" & ScanControl.CodeName(2, CInt(ClassInfo.KeyTwo))
                            End If
                        Else

                            .StudentSubject = ClassInfo.KeyOne & "-" & ScanControl.CodeName(1, CInt(ClassInfo.KeyOne))
                            .StudentTest = ClassInfo.KeyTwo & "-" & ScanControl.CodeName(2, CInt(ClassInfo.KeyTwo))

                        End If

                    End If

                    .RecSourceRef = ClassInfo.ClassCode
                    .oForm = oFormRpt
                    .oListView = pLVW
                    .TotalRecordCount = ClassInfo.Seq
                    .AnswerKeyTimeStamp = Questions.Title

                    .SectionNo = Questions.Keys
                    .SectionName = Questions.Notes
                    .TotSection = IntSection
                    .TotMergeClass = intTotMergeClass
                    .oGridView = oFormRpt.SectionGrid

                    ' Answer Key
                    .Answer = Questions.LabelList
                    .Correct = Questions.ScoreA
                    .Wrong = Questions.ScoreB
                    .Multiple = Questions.ScoreC
                    .Blank = Questions.ScoreD

                    .MaxNoOfQns = Questions.Pages
                    .MaxActiveQns = Questions.Columns
                    .MaxMarks = Questions.Average

                    .FormImage = ClassInfo.ExtraKeys

                    .dblHighestQT = ClassInfo.HighestQuartile
                    .dblLowestQT = ClassInfo.LowestQuartile

                    ' When Priority is above 0, the report is given type V and a question count
                    ' equal to Priority, replacing the class type and the Pages count set above.
                    If ClassInfo.Priority > 0 Then
                        .TotSurvey = ClassInfo.Priority
                        If ClassInfo.Priority > 0 Then
                            .StudentClassType = "V"
                            .MaxNoOfQns = CShort(.TotSurvey)
                        End If
                    End If

                    .MaxQuestionOnForm = Settings.MaxQuestionsPerForm

                    oRptStd.Print()
                End With

                rptParams = Nothing

                If Not oRptStd Is Nothing Then
                    oRptStd.Dispose()
                End If
                oRptStd = Nothing

            End If

        Catch ex As Exception

            WriteSupportLog("GenerateRptStd: Print Start.." & ex.Message & ".." & ex.StackTrace.ToString)

        End Try
    End Sub

    Friend Function LoadClassList() As Integer

        ' Counts the C-type classes that share the current year, level, subject and test, have
        ' scan data, and have a stored key matching the loaded one. AndAlso means SameAnskey runs
        ' only for classes with scan data. Subject and Test must be numeric text because they pass
        ' through CShort, and the SSID is narrowed to a Short as well.
        Dim rs As New Recordset
        Dim strSQL As String
        Dim sngSSID As Long
        Dim bytNoOfGrp As Integer

        bytNoOfGrp = 0

        strSQL = "SELECT DISTINCT Yr,StudClass,Subject,Test FROM TSESSION" _
                & " WHERE Yr = " & Val(ClassInfo.SubjectCode) _
                & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "'" _
                & " AND Subject = '" & SqlText(ClassInfo.KeyOne) & "'" _
                & " AND Test = '" & SqlText(ClassInfo.KeyTwo) & "'" _
                & " AND ClassType = 'C'"
        If RunQuery(rs, strSQL) Then
            Do Until rs.EOF

                sngSSID = GetSSID(CShort(rs.Fields("Subject").Value), _
                CShort(rs.Fields("Test").Value), CStr(rs.Fields("StudClass").Value))

                If ScanDataExist(CShort(sngSSID), CStr(rs.Fields("StudClass").Value)) _
                        AndAlso SameAnskey(sngSSID, CStr(rs.Fields("StudClass").Value)) Then
                    bytNoOfGrp += 1
                End If
                rs.MoveNext()

            Loop
            rs.Close()
        End If
        rs = Nothing

        LoadClassList = bytNoOfGrp

    End Function

    Public Function GetSSID(ByVal pSUBJECT As Short, ByVal pTEST As Short _
                            , ByVal pCLASS As String) As Integer

        ' Returns the SSID of a C-type session for the year and level in ClassInfo and the given
        ' class, subject and test; Subject and Test are compared as quoted text of the numbers.
        ' Only the first matching row is read, and 0 is returned when RunQuery returns False.
        Dim rs As New Recordset
        Dim strSQL As String
        Dim intSSID As Integer

        intSSID = 0
        strSQL = "SELECT * FROM TSESSION WHERE Yr = " _
                & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" _
                & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" _
                & SqlText(pCLASS) & "' AND Subject = '" _
                & pSUBJECT & "' AND Test = '" _
                & pTEST & "' AND ClassType = 'C'"

        If RunQuery(rs, strSQL) Then
            intSSID = CType(rs.Fields("SSID").Value, Integer)
        End If

        rs.Close()
        rs = Nothing
        GetSSID = intSSID

    End Function

    Public Function ScanDataExist _
    (ByVal pSSID As Short, ByVal pSTUDCLASS As String) As Boolean
        ' Returns what RunQuery reports for a SCANFORM query on this SSID, year, level and class.
        ' Unlike the list loader, this query has no ClassType or round filter.
        Dim rs As New Recordset
        Dim strSql As String

        Dim blnExist As Boolean

        blnExist = False

        strSql = "SELECT * FROM SCANFORM WHERE SSID = " & pSSID _
                & " AND Yr = " & Val(ClassInfo.SubjectCode) _
                & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "'" _
                & " AND StudClass = '" & SqlText(pSTUDCLASS) & "'"

        If RunQuery(rs, strSql) Then

            blnExist = True

        End If

        rs.Close()
        rs = Nothing

        ScanDataExist = blnExist

    End Function

    Private Function SameAnskey _
    (ByVal pSSID As Long, ByVal pCLASS As String) As Boolean
        ' Compares each stored ANSWERKEY row of the class's session with the loaded key in
        ' Questions, matched by question number. The answer is always compared; the section id and
        ' name are compared only when stored. The first difference returns False, as does a query
        ' for which RunQuery returns False. QuestionNo indexes the Questions arrays, so it must
        ' lie within their bounds.
        Dim rs As New Recordset
        Dim strSql As String
        Dim booReturn As Boolean

        booReturn = True
        strSql = "SELECT * FROM ANSWERKEY WHERE Yr = " & Val(ClassInfo.SubjectCode) _
                & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "'" _
                & " AND StudClass = '" & SqlText(pCLASS) & "'" _
                & " AND SSID = " & pSSID & " AND ClassType = 'C'"

        If RunQuery(rs, strSql) Then

            Do Until rs.EOF

                If rs.Fields("Answer").Value <> Questions.LabelList(CInt(rs.Fields("QuestionNo").Value)) Then
                    booReturn = False
                    Exit Do
                End If

                ' Some databases have no values for the following fields
                If Not IsDBNull(rs.Fields("SECID").Value) Then
                    If rs.Fields("SECID").Value <> Questions.Keys(CInt(rs.Fields("QuestionNo").Value)) Then
                        booReturn = False
                        Exit Do
                    End If
                End If

                If Not IsDBNull(rs.Fields("SECName").Value) Then
                    If rs.Fields("SECName").Value <> Questions.Notes(CInt(rs.Fields("QuestionNo").Value)) Then
                        booReturn = False
                        Exit Do
                    End If
                End If
                rs.MoveNext()
            Loop

        Else
            booReturn = False
        End If

        rs.Close()
        rs = Nothing

        SameAnskey = booReturn

    End Function

    ' Initialize column width
    Public Sub initColumnWidth(ByVal oMain As MainForm) Implements IClassUi.initColumnWidth

        ' Hides every column of both lists when the first character of ClassInfo.Owner is 1 or 2,
        ' or when the SESSION root is selected. Or evaluates all three tests, so Owner must start
        ' with a digit for CDbl, and a node must be selected, even when an earlier test is already
        ' true.
        If Not oMain Is Nothing Then
            If CDbl(Left(ClassInfo.Owner, 1)) = 1 _
                Or CDbl(Left(ClassInfo.Owner, 1)) = 2 _
                Or oMain.tvwMain.SelectedNode.Text.ToUpper = "SESSION" Then

                For i As Short = 0 To oMain.lvwMain.Columns.Count - 1
                    oMain.lvwMain.Columns(i).Width = 0
                Next
                For i As Short = 0 To oMain.lvwSubMain.Columns.Count - 1
                    oMain.lvwSubMain.Columns(i).Width = 0
                Next

            End If
        End If

    End Sub

    ' Reset display column width
    Public Sub ResetColumnWidth(ByVal oMain As MainForm) Implements IClassUi.ResetColumnWidth
        ' Restores main-list and sub-list widths from the Answers.Codes values stored by
        ' loadLVHeaders, and marks shown columns in Answers.IsMarked. The column indices below are
        ' fixed for each layout, and question i is taken to sit at index i + sDateScanned.
        Dim i As Short

        Dim sStudentName As Short = 0
        Dim sGroup As Short
        Dim sClass As Short
        Dim sIDNo As Short
        Dim sDateScanned As Short
        Dim sTotalScore As Short
        Dim strNodeName As String = ""

        ' Set default columns
        If Settings.NoOfChoice = 1 Then
            ' In the one-choice layout, the fixed loop covers indices 4 to 6, and question 1 sits
            ' at index 7, which is 1 + sDateScanned.
            sGroup = 3
            sClass = 4
            sIDNo = 6
            sDateScanned = 6
            sTotalScore = 5
        Else
            ' In the other layout, the fixed loop covers indices 0 to 5, and question 1 is taken
            ' to be at index 6, where it sits when Priority is 0.
            sGroup = 2
            sClass = 0
            sIDNo = 4
            sDateScanned = 5
            sTotalScore = 3
        End If

        ' Reset column width
        If oMain.tvwMain.Nodes.Count > 0 Then
            strNodeName = oMain.tvwMain.SelectedNode.Text.ToUpper
        End If

        With oMain.lvwMain.Columns
            ' Class Column
            For i = sClass To sDateScanned
                If i = sClass Then
                    ' The class column is shown only when the selected node's text equals
                    ' ClassSuffix, ignoring case; otherwise it is hidden and unmarked.
                    If ClassInfo.ClassSuffix.ToUpper = strNodeName Then
                        .Item(i).Width = Answers.Codes(i)
                        ' whether the column is displayed
                        '   for grid row and sub report
                        Answers.IsMarked(i) = True
                    Else
                        .Item(i).Width = 0
                        Answers.IsMarked(i) = False
                    End If
                ElseIf i = 0 Then
                    ' Do Not Display Overseas Class Flag Column and Student Number
                    .Item(i).Width = 0
                    Answers.IsMarked(i) = False
                Else
                    '   Other Column excluding ClassName column
                    .Item(i).Width = Answers.Codes(i)
                    Answers.IsMarked(i) = True
                End If
            Next

            ' Show selected qn only
            '   Include the SEQ NO display
            For i = 1 To Settings.MaxQuestionsPerForm
                ' The bound check skips question indices past the last column. With Pages 40 and
                ' Priority 0 on a 60-question form, Q1 to Q40 are shown and Q41 to Q60 are hidden.
                If (i + sDateScanned) < lvwMainListView.Columns.Count Then
                    ' Question columns stay visible up to the larger of Pages and Priority.
                    If i <= Questions.Pages _
                            Or i <= ClassInfo.Priority Then

                        ' Hide Columns
                        If IsDebugMode And Not Answers.IsMarked(i + sDateScanned) Then
                            ' In debug mode, a question that is already unmarked stays hidden;
                            ' otherwise its stored width is restored and the column is marked.
                            .Item(i + sDateScanned).Width = 0
                        Else
                            ' Set Column Width as String Width
                            .Item(i + sDateScanned).Width = Answers.Codes(i + sDateScanned)
                            Answers.IsMarked(i + sDateScanned) = True
                        End If

                    Else
                        .Item(i + sDateScanned).Width = 0
                        Answers.IsMarked(i + sDateScanned) = False
                    End If
                End If
            Next

            ' Hide Columns
            If IsDebugMode And Not Answers.IsMarked(sTotalScore) Then
                .Item(sTotalScore).Width = 0
            Else
                ' Reset the Total Score Width
                .Item(sTotalScore).Width = Answers.Codes(sTotalScore)
                Answers.IsMarked(sTotalScore) = True
            End If

            Answers.IsMarked(130) = False
        End With

        ' Reset Item Analysis Columns
        '   Name
        If ClassInfo.ClassSuffix.ToUpper = strNodeName Then
            ' The sub list's caption columns are sized from main-list columns so its cells sit
            ' under them. When the class column is shown, sub column 2 is hidden and sub column 3
            ' spans three main columns, so widths of 70, 120 and 150 give 340.
            lvwSubListView.Columns(1).Width = lvwMainListView.Columns(sGroup).Width
            lvwSubListView.Columns(2).Width = 0
            lvwSubListView.Columns(3).Width = lvwMainListView.Columns(sGroup).Width _
                                        + lvwMainListView.Columns(sIDNo).Width _
                                        + lvwMainListView.Columns(sDateScanned).Width
        Else
            lvwSubListView.Columns(1).Width = lvwMainListView.Columns(sGroup).Width
            lvwSubListView.Columns(2).Width = lvwMainListView.Columns(sStudentName).Width
            lvwSubListView.Columns(3).Width = lvwMainListView.Columns(sIDNo).Width _
                                        + lvwMainListView.Columns(sDateScanned).Width
        End If

        '   Answer
        ' If Pages is 0 then consider Form Setup
        If Questions.Pages > 0 Then
            ' Sub-list column i + 3 copies the width of main column i + sDateScanned, so each key
            ' cell lines up with its answers. With no key loaded, every sub column from 4 onward
            ' is hidden.
            For i = 1 To Settings.MaxQuestionsPerForm
                If (i + sDateScanned) < lvwMainListView.Columns.Count Then
                    lvwSubListView.Columns(i + 3).Width = lvwMainListView.Columns(i + sDateScanned).Width
                End If
            Next
        Else
            ' else need to clear up the whole AK Column
            For i = 4 To lvwSubListView.Columns.Count - 1
                lvwSubListView.Columns(i).Width = 0
            Next
        End If

    End Sub

    Public Sub SaveSessionAnsKeyScheme(ByVal pForm As AnswerKeySchemeForm)
        ' Replaces the session's key with the scheme dialog's list. Matching rows are deleted
        ' first; then each list row is written with its section id from sub-item 6, where Val
        ' gives 0 for a blank. Afterwards the session's scheme is set from Questions.Grade if none
        ' is stored, the base percentage is saved, and IsFirstRun is set so that LoadFormSession
        ' and its variants rebuild the tree.
        Dim strSQL As String
        Dim strQn As String
        Dim i, intQn, intCorrect, intWrong, intMulti, intBlank As Integer
        Dim dtmDateScanned As Date = Now

        ' Take the selected year value into Save Ans Key
        Dim strFldName As String = ""
        Dim strCriteria As String = ""
        Dim booIsNumeric As Boolean = True
        Dim intSECID As Integer

        If Settings.YearKeyField.Trim = "txtAcademicYr" Then
            strFldName = "AcademicYr"
            If Not (ClassInfo.Room Is Nothing) Then
                strCriteria = ClassInfo.Room.Trim
            End If
            booIsNumeric = False
        Else
            strFldName = "Yr"
            strCriteria = ClassInfo.SubjectCode.Trim
        End If

        With pForm.AnswerListView.Items
            If .Count > 0 Then
                strSQL = "DELETE * FROM ANSWERKEY" _
                        & " WHERE SSID = " & ClassInfo.SSID _
                        & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "

                ' Add Academic year into the query criteria for delete
                If Settings.OperatedByYear = True Then
                    strSQL = strSQL & "AND " & strFldName & " = " & IIf(booIsNumeric, Val(strCriteria), "'" & SqlText(strCriteria) & "'") & " "
                End If
                MainDb.Execute(strSQL)

                For i = 0 To (.Count - 1)
                    strQn = ""
                    intQn = CInt(Val(.Item(i).Text))
                    strQn = .Item(i).SubItems(1).Text
                    intCorrect = CInt(.Item(i).SubItems(2).Text)
                    intWrong = CInt(.Item(i).SubItems(3).Text)
                    intMulti = CInt(.Item(i).SubItems(4).Text)
                    intBlank = CInt(.Item(i).SubItems(5).Text)
                    ' Include the Section ID
                    intSECID = CInt(Val(.Item(i).SubItems(6).Text.Trim))
                    ' Because the matching rows were just deleted, QnExist normally finds nothing
                    ' and the row is inserted. A question number listed twice turns its second row
                    ' into an update of the first.
                    If QnExist(intQn) = True Then
                        strSQL = "UPDATE ANSWERKEY SET QuestionNo = " & intQn _
                                & ",Answer = '" & SqlText(strQn) & "'" _
                                & ",CorrectScore = " & intCorrect _
                                & ",WrongScore = " & intWrong _
                                & ",MultipleScore = " & intMulti _
                                & ",BlankScore = " & intBlank _
                                & ",SECID = " & intSECID _
                                & " WHERE SSID = " & ClassInfo.SSID _
                                & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "'" _
                                & " AND QuestionNo = " & intQn

                        ' Add Academic Year into update condition
                        If Settings.OperatedByYear = True Then
                            strSQL = strSQL & "AND " & strFldName & " = " & IIf(booIsNumeric, Val(strCriteria), "'" & SqlText(strCriteria) & "'") & " "
                        End If
                        MainDb.Execute(strSQL)

                    Else
                        ' Add AcademicYr column values into parameter setting
                        strSQL = "INSERT INTO ANSWERKEY (SSID,ClassType,Yr,AcademicYr,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,DateScanned,SECID) VALUES (" _
                                & ClassInfo.SSID & ",'" _
                                & SqlText(ClassInfo.ClassType) & "'," _
                                & Val(ClassInfo.SubjectCode) & ",'" _
                                & SqlText(Trim(ClassInfo.Room)) & "','" _
                                & intQn & "','" _
                                & SqlText(strQn) & "'," _
                                & intCorrect & "," _
                                & intWrong & "," _
                                & intMulti & "," _
                                & intBlank & ",#" _
                                & dtmDateScanned.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#,'" _
                                & intSECID & "')"
                        MainDb.Execute(strSQL)
                    End If

                Next

                ' Update the Scheme if there is none

                Dim oUtil As New ExamDatabase
                ' The scheme update has no year filter, so it applies to every TSESSION row with
                ' this SSID and class type.
                If oUtil.GetScheme().Trim = "" Then
                    strSQL = "UPDATE TSESSION SET Scheme = '" & SqlText(Questions.Grade) & "'" _
                    & " WHERE SSID = " & ClassInfo.SSID _
                    & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "

                    MainDb.Execute(strSQL)
                End If

                strSQL = "UPDATE TSESSION SET BasePercent = " & Val(pForm.BasePercentTextBox.Text) _
                    & " WHERE SSID = " & ClassInfo.SSID _
                    & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "

                ' Add Academic Year into update condition
                If Settings.OperatedByYear = True Then
                    strSQL = strSQL & "AND " & strFldName & " = " & IIf(booIsNumeric, Val(strCriteria), "'" & SqlText(strCriteria) & "'") & " "
                End If
                MainDb.Execute(strSQL)

                ' Enable to refresh the user interface when any data entry which
                '   is related to the question information is changed
                IsFirstRun = True

                MessageBox.Show(" Answer Key Saved.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, _
                    MessageBoxDefaultButton.Button1)
            End If
        End With

    End Sub

    Public Sub SaveRecord(ByVal pForm As ScanSchemeForm)
        ' Counterpart of the other SaveRecord, for the scheme scan form. Here the row text is the
        ' student number, answers start at sub-item 1, each student's class comes from
        ' GetStudClass, and no group number is stored. IsFirstRun is set after every row written.
        Dim strSQL, strStudentNo, strResponse As String
        Dim i, j As Integer

        Dim dtmDateTimeScanned As Date
        Dim strSSID As String

        ' Get the selected year
        Dim strFldName As String = ""
        Dim strCriteria As String = ""
        Dim booIsNumeric As Boolean = True
        Dim strGroup As String = ""

        ' Get Year
        If Settings.YearKeyField.Trim = "txtAcademicYr" Then
            strFldName = "AcademicYr"
            If Not ClassInfo.Room Is Nothing Then
                strCriteria = ClassInfo.Room.Trim
            End If
            booIsNumeric = False
        Else
            strFldName = "Yr"
            strCriteria = ClassInfo.SubjectCode.Trim
        End If

        '   Get Session Class Level
        dtmDateTimeScanned = Now
        strSSID = CStr(ClassInfo.SSID)
        ' Check the Max No of Qns from score setup
        ' if not then refer to the default max qn
        Dim intMaxQn As Short = Settings.MaxQuestionsPerForm
        If Questions.Pages > 0 Then intMaxQn = Questions.Pages

        Dim oUtil As New ExamDatabase

        With pForm.ScanListView
            For i = 0 To (.Items.Count - 1)
                strResponse = ""

                strStudentNo = .Items(i).Text
                For j = 1 To intMaxQn
                    ' Uses the same joining as the other overload, so three answers A, B and C
                    ' give "A|B|C".
                    strResponse = strResponse & .Items(i).SubItems(j).Text & "|"
                Next

                strResponse = Left(strResponse, strResponse.Length - 1)

                ' Get the student class for the record
                strGroup = oUtil.GetStudClass(strStudentNo)

                If Not ScanControl.StudentNoExist(strStudentNo) Then
                    strSQL = "INSERT INTO SCANFORM (AcademicYr,Yr,ClassType,SSID,RoundNo,StudentNo,StudLevel,StudClass,StudentNoType,Responses,DateScanned) VALUES (" _
                        & "'" & SqlText(Trim(ClassInfo.Room)) & "'," _
                        & Val(ClassInfo.SubjectCode) & ",'" _
                        & SqlText(ClassInfo.ClassType) & "'," _
                        & Val(ClassInfo.SSID) & "," _
                        & Val(ClassInfo.Pages) & ",'" _
                        & SqlText(strStudentNo) & "','" _
                        & SqlText(ClassInfo.LevelCode) & "','" _
                        & SqlText(strGroup) & "','" _
                        & SqlText(ExamDetails.BatchText) & "','" _
                        & SqlText(strResponse) & "',#" _
                        & dtmDateTimeScanned.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#" & ")"

                Else
                    strSQL = "UPDATE SCANFORM SET" _
                           & " StudentNo = '" & SqlText(strStudentNo) & "'," _
                           & "StudClass = '" & SqlText(strGroup) & "'," _
                           & "Responses = '" & SqlText(strResponse) & "'," _
                           & "DateScanned = #" & dtmDateTimeScanned.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#" _
                           & " WHERE StudentNo = '" & SqlText(strStudentNo) & "'" _
                           & " AND SSID = " & Val(ClassInfo.SSID) _
                           & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "


                    ' Add Academic Year into the update condition
                    If Settings.OperatedByYear = True Then
                        strSQL = strSQL & "AND " & strFldName & " = " & IIf(booIsNumeric, Val(strCriteria), "'" & SqlText(strCriteria) & "'") & " "
                    End If

                    If Settings.RoundScan Then
                        strSQL = strSQL & "AND RoundNo = " & Val(ClassInfo.Pages) & " "
                    End If
                End If
                MainDb.Execute(strSQL)

                ' Enable to refresh the user interface when any data entry which
                '   is related to the question information is changed
                IsFirstRun = True
            Next
        End With

    End Sub

    Public Function ValidateDoc(ByVal pForm As ScanSchemeForm) As String
        ' Runs the same checks and builds the same message layout as the other ValidateDoc, worded
        ' with Index Number, for the scheme scan form.
        Dim strErrorMsg As String = ""
        Dim i, intErrNo As Integer
        Dim booExist As Boolean

        With ExamDetails
            ' I. Matric No
            '   Check Blank
            If IsBlank(.YearText) Then
                strErrorMsg = strErrorMsg & "- Index Number (" & .YearText & ") Is Blank." & vbNewLine
            Else
                '   Multiple Shading
                If ContainsStarChar(.YearText) Then strErrorMsg = strErrorMsg _
                    & "- Index Number (" & .YearText & ") Has Multiple Shading." & vbNewLine
                ' Blank Value
                If ContainsSpacePlain(.YearText) Then strErrorMsg = strErrorMsg _
                    & "- Index Number (" & .YearText & ") Has Blank Value." & vbNewLine
            End If
            If strErrorMsg = "" Then
                booExist = False
                Dim oUtil As ExamDatabase
                For i = 0 To (pForm.ScanListView.Items.Count - 1)
                    ' The duplicate check reads the item text, the column this form's SaveRecord
                    ' stores as the student number.
                    If pForm.ScanListView.Items(i).Text = ExamDetails.YearText Then
                        booExist = True
                        Exit For
                    End If
                Next

                oUtil = New ExamDatabase
                If booExist = True Then
                    ' StudIDExist checks STUDLIST using the identifier, the year in SubjectCode,
                    ' the level and Remarks. The ElseIf chain reports at most one of the three
                    ' problems.
                    strErrorMsg = strErrorMsg & "- Index Number (" & .YearText & ") Exist In Current Scan Session." & vbNewLine
                ElseIf Not oUtil.StudIDExist("STUDLIST", .YearText, ClassInfo.SubjectCode, ClassInfo.LevelCode, ClassInfo.Remarks) Then
                    ' Extend Checking
                    '   validate IDNo, Year and Level
                    strErrorMsg = strErrorMsg & "- Index Number (" & .YearText & ") Not Found In Student List." & vbNewLine
                    '   validate IDNo only
                ElseIf ScanControl.StudentNoExist(.YearText) Then
                    strErrorMsg = strErrorMsg & "- Student Record (" & .YearText & ") Exist In Database." & vbNewLine
                End If
                oUtil = Nothing

                ' II. Student Response
                For intErrNo = 1 To Questions.Pages

                    If (Not pForm.MultipleCheckBox.Checked) Then
                        '   Check Multiple Shading
                        If ContainsStarChar(.Subjects(intErrNo)) Then
                            strErrorMsg = strErrorMsg _
                                & "- Question " & intErrNo & " Has Multiple Shading. (" & .Subjects(intErrNo) & ")" & vbNewLine
                        End If

                    End If

                    '   Not Allow Blank Answer
                    If (Not pForm.BlankCheckBox.Checked) Then
                        '   Check Blank
                        If IsBlank(.Subjects(intErrNo)) Then
                            strErrorMsg = strErrorMsg _
                                & "- Question " & intErrNo & " Is Blank. (" & .Subjects(intErrNo) & ")" & vbNewLine
                        End If

                        '   Check Blank Value
                        If HasInnerSpace(.Subjects(intErrNo)) Then
                            strErrorMsg = strErrorMsg _
                                & "- Question " & intErrNo & " Has Blank Value. (" & .Subjects(intErrNo) & ")" & vbNewLine
                        End If
                    End If
                Next
            End If
        End With

        ValidateDoc = strErrorMsg

    End Function

    Public Sub LoadScheme()
        ' Loads question weights from the first row of a scheme table: P4SCHEME with ten sections
        ' for level P4, SCHEME with six otherwise. For section i, every question from SiQNFrom to
        ' SiQNTo gets RawScores set to i and Weights set to SiWtg; S1QNFrom 1, S1QNTo 10 and S1Wtg
        ' 2 make questions 1 to 10 section 1 with weight 2. A later section overwrites overlapping
        ' questions, a range with From above To is skipped, and an empty table leaves ScoreData
        ' unchanged.
        Dim rsScheme As New Recordset
        Dim strSQL As String
        Dim sngWtg As Single
        Dim i, j, intFrom, intTo As Integer

        If ClassInfo.LevelCode = "P4" Then
            strSQL = "SELECT * FROM P4SCHEME"
            rsScheme.Open(strSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rsScheme.EOF Then
                For i = 1 To 10
                    ' Field names are built from the section number, from S1QNFrom onward. A null
                    ' value makes CInt or CSng throw, and RawScores and Weights must be large
                    ' enough for the highest SiQNTo.
                    intFrom = CInt(rsScheme.Fields("S" & i & "QNFrom").Value)
                    intTo = CInt(rsScheme.Fields("S" & i & "QNTo").Value)
                    sngWtg = CSng(rsScheme.Fields("S" & i & "Wtg").Value)
                    With ScoreData
                        For j = intFrom To intTo
                            .RawScores(j) = i
                            .Weights(j) = sngWtg
                        Next
                    End With
                Next
                ' Default to the last option
                ScoreData.Count = CInt(rsScheme.Fields("S10QNTo").Value)
            End If

        Else
            strSQL = "SELECT * FROM SCHEME"
            rsScheme.Open(strSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rsScheme.EOF Then
                For i = 1 To 6
                    intFrom = CInt(rsScheme.Fields("S" & i & "QNFrom").Value)
                    intTo = CInt(rsScheme.Fields("S" & i & "QNTo").Value)
                    sngWtg = CSng(rsScheme.Fields("S" & i & "Wtg").Value)
                    With ScoreData
                        For j = intFrom To intTo
                            .RawScores(j) = i
                            .Weights(j) = sngWtg
                        Next
                    End With
                Next
                ' Default to the last option
                ScoreData.Count = CInt(rsScheme.Fields("S6QNTo").Value)
            End If
        End If
        rsScheme.Close()
        rsScheme = Nothing
    End Sub 'LoadScheme

    Public Sub LoadP4Scheme()
        ' Loads the P4SCHEME sections exactly as the P4 branch of LoadScheme does, whatever
        ' ClassInfo.LevelCode holds. ScoreData.Count ends as the last question of section 10.
        Dim rsScheme As New Recordset
        Dim strSQL As String
        Dim sngWtg As Single
        Dim i, j, intFrom, intTo As Integer

        strSQL = "SELECT * FROM P4SCHEME"
        rsScheme.Open(strSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        If Not rsScheme.EOF Then
            For i = 1 To 10
                intFrom = CInt(rsScheme.Fields("S" & i & "QNFrom").Value)
                intTo = CInt(rsScheme.Fields("S" & i & "QNTo").Value)
                sngWtg = CSng(rsScheme.Fields("S" & i & "Wtg").Value)
                With ScoreData
                    For j = intFrom To intTo
                        .RawScores(j) = i
                        .Weights(j) = sngWtg
                    Next
                End With
            Next
            ' Default to the last option
            ScoreData.Count = CInt(rsScheme.Fields("S10QNTo").Value)
        End If

        rsScheme.Close()
        rsScheme = Nothing

    End Sub

End Class
