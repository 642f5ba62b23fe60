' Drives a main form's tree of levels, classes and test sessions and the two list views that show
' scanned-form records for the selected session. loadTVForYear builds the tree from STUDCLASS and
' TSESSION, and each node's image index records what kind of node it is. TVAfterSelectEvent turns
' the selected node's image index and text back into the shared ClassInfo fields, then asks the
' form and ScanControl to load students, answer key, headers, column widths and records.
' loadLVHeaders must run before ResetColumnWidth, because it fills Answers.Codes and
' Answers.IsMarked, which the width methods read back. loadLVData and generateRpt read the same
' ClassInfo and MainModule.Questions state, so they rely on a selection having been processed
' first.
Imports ADODB

Public Class ClassTreeController
    Implements IDisposable, IClassUi
    ''' <summary>
    ''' Main record list, taken from the form by TVAfterSelectEvent or loadLVData; refreshStatusBar
    ''' and ResetColumnWidth use it without fetching it again, so one of those two must have run
    ''' first.
    ''' </summary>
    Dim oLVW As ListView
    ''' <summary>
    ''' Five-row answer-key summary list under the main list; its question columns line up with the
    ''' main list's question columns.
    ''' </summary>
    Dim oSubLVW As ListView
    ''' <summary>
    ''' Replaced by a new instance every time the main list is cleared, so any sort state kept in
    ''' the old sorter is dropped along with the rows.
    ''' </summary>
    Private oLVColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' Year used in every query through Val, and copied into ClassInfo.SubjectCode when a node is
    ''' selected; a non-numeric value makes Val return 0.
    ''' </summary>
    Public Property sYear As String Implements IClassUi.sYear
    Public Property ClassType As String Implements IClassUi.ClassType
    Public Property ScanMenuTag As String Implements IClassUi.ScanMenuTag
    Public Property ModifyMenuTag As String Implements IClassUi.ModifyMenuTag
    Public Property SummaryReportProc As String Implements IClassUi.SummaryReportProc
    Public Property IndividualReportProc As String Implements IClassUi.IndividualReportProc
    Public Property ClassReportProc As String Implements IClassUi.ClassReportProc
    Public Property IAReportProc As String Implements IClassUi.IAReportProc
    Public Property ExportRawDataProc As String Implements IClassUi.ExportRawDataProc
    Public Property ExportScoreProc As String Implements IClassUi.ExportScoreProc
    Public Property IAGroupReportProc As String Implements IClassUi.IAGroupReportProc
    Public Property SummaryGroupReportProc As String Implements IClassUi.SummaryGroupReportProc
    ''' <summary>
    ''' generateRpt does nothing unless this is set; its SectionGrid is also handed to the report
    ''' library.
    ''' </summary>
    Public ofmRptMenu As ReportMenuForm

#Region " IDisposable Support "
    Private disposedValue As Boolean    ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs the shared disposal path and then tells the garbage collector not to run a
        ' finalizer for this instance.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

    'initialize class for treeview & listview columns sorter
    Public Sub New()
        ' The sorter exists from construction, before any list view has been attached to it.
        oLVColumnSorter = New ListViewColumnSorter
    End Sub

    ''' <summary>
    ''' Adds the handler on every call, so calling this twice makes each selection run
    ''' TVAfterSelectEvent twice.
    ''' </summary>
    Public Sub loadMainFrmEvtHandler(ByVal fMain As MainForm) Implements IClassUi.loadMainFrmEvtHandler
        If fMain.tvwMain IsNot Nothing Then
            AddHandler fMain.tvwMain.AfterSelect, AddressOf TVAfterSelectEvent
        End If
    End Sub

    ''' <summary>
    ''' Decodes the selected node from its image index: 0 is a root (a level, "Virtual" or "Enhanced
    ''' Virtual"), 8 is a class under a level or a level under "Enhanced Virtual", 3 and 7 are class
    ''' sessions (7 when scan data exists), 2 is a virtual session and 9 is an enhanced virtual
    ''' session. Each branch sets ClassInfo, then loads or clears the lists.
    ''' </summary>
    Public Sub TVAfterSelectEvent(ByVal sender As Object, ByVal e As TreeViewEventArgs) Implements IClassUi.TVAfterSelectEvent
        Dim frmMain As MainForm

        ' DirectCast and the cast of FindForm come before the Try, so a sender that is not a
        ' TreeView, or a form that is not a MainForm, throws to the caller instead of being
        ' logged.
        Dim tv As TreeView = DirectCast(sender, TreeView)
        frmMain = CType(tv.FindForm(), MainForm)
        Try
            If frmMain IsNot Nothing Then
                oLVW = frmMain.lvwMain
                oSubLVW = frmMain.lvwSubMain
                Dim btnSelectAll As Button = frmMain.btnMARKALL
                ' Searches child controls at every depth; if no control has this name, GetValue(0)
                ' throws and the Catch below logs it.
                Dim chkNAME As CheckBox = frmMain.Controls.Find("chkShowStudName", True).GetValue(0)


                ClassInfo.Flag = e.Node.ImageIndex

                ' Owner encodes depth and the index path as "depth|root|child|grandchild", with
                ' "-" for unused parts. For example, the fifth session (index 4) under the second
                ' class (index 1) of the first level gives "3|0|1|4". Any other image index leaves
                ' Owner as the last selection set it. initColumnWidth reads only its first
                ' character.
                Select Case e.Node.ImageIndex
                    Case 0 'vituarl level node
                        ClassInfo.Owner = "1" & "|" & e.Node.Index & "|" & "-" & "|" & "-"
                    Case 2, 8 'level node
                        ClassInfo.Owner = "2|" & e.Node.Parent.Index & "|" & e.Node.Index & "|-"
                    Case 3, 7, 9 'class node
                        ClassInfo.Owner = "3|" & e.Node.Parent.Parent.Index & "|" & e.Node.Parent.Index & "|" & e.Node.Index
                End Select

                ' Covers the session images 2, 3, 7 and 9, plus any other image index except the
                ' roots and the class/level nodes.
                If e.Node.ImageIndex <> 0 And e.Node.ImageIndex <> 8 Then
                    ' The first three characters are the zero-padded SSID written by
                    ' loadTVForYear, so "012-..." gives SSID 12.
                    ClassInfo.SSID = Val(Left(e.Node.Text, 3))
                    ' Keeps Flag as a Short copy of the image index; setGuideLabel,
                    ' initColumnWidth and ResetColumnWidth branch on it.
                    ClassInfo.Flag = CShort(e.Node.ImageIndex)
                    ClassInfo.SubjectCode = Me.sYear
                    ' Images 3 and 7 take the class-session branch; 9 takes the enhanced branch
                    ' and 2 the virtual branch.
                    If (e.Node.ImageIndex <> 2) And (e.Node.ImageIndex <> 9) Then '2 virtual class
                        ' Class node text is SchoolClassPrefix & "-" & class. Everything after the first
                        ' "-" is the class code.
                        ClassInfo.StdSuffix = Mid(e.Node.Parent.Text, InStr(e.Node.Parent.Text, "-", CompareMethod.Text) + 1).Trim
                        ' Level node text is SchoolLevelPrefix & " " & level. Skipping the prefix length
                        ' and trimming leaves the level code, e.g. prefix "Level" and text "Level
                        ' 3" give "3".
                        ClassInfo.LevelCode = Mid(e.Node.Parent.Parent.Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim
                        ' Session text is "SSS-subject-test", so position 5 starts after "SSS-",
                        ' and the text up to the next hyphen is the subject name, turned back into
                        ' a code. For "012-Math-Mid", Mid from 5 is "Math-Mid", InStr gives 5, and
                        ' Mid(text, 5, 4) is "Math". A hyphen inside the subject name would move
                        ' this split.
                        ClassInfo.KeyOne = MainModule.ScanControl.CodeNumber(1, Mid(e.Node.Text, 5, InStr(Mid(e.Node.Text, 5), "-", CompareMethod.Text) - 1).Trim)
                        ' The hyphen found in the remainder sits at full-text position InStr+4, so
                        ' InStr+5 is the first character of the test name. In "012-Math-Mid",
                        ' InStr is 5 and position 10 starts "Mid".
                        ClassInfo.KeyTwo = MainModule.ScanControl.CodeNumber(2, Mid(e.Node.Text, InStr(Mid(e.Node.Text, 5), "-", CompareMethod.Text) + 5).Trim)
                        ClassInfo.ClassType = "C"
                        ' Rebuilds the session label from the codes with spaces around the first
                        ' hyphen, e.g. "012 - Math-Mid", so it does not have to match the node
                        ' text exactly.
                        ClassInfo.ClassSuffix = Format(ClassInfo.SSID, "000") & " - " & MainModule.ScanControl.CodeName(1, Val(ClassInfo.KeyOne)) & "-" & MainModule.ScanControl.CodeName(2, Val(ClassInfo.KeyTwo))
                    ElseIf e.Node.ImageIndex = 9 Then
                        ' An enhanced session spans several classes, so it has no single class
                        ' code; each row's own StudClass is used in loadLVData instead.
                        ClassInfo.StdSuffix = ""
                        Dim strItems As String() = e.Node.Text.Split("_"c)
                        ' The parent here is the level node under "Enhanced Virtual", whose text
                        ' is SchoolLevelPrefix, a space and the level code.
                        ClassInfo.LevelCode = Mid(e.Node.Parent.Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim
                        ClassInfo.SSID = Val(Left(e.Node.Text, 3))
                        ClassInfo.ClassType = "S"
                        ClassInfo.ClassSuffix = e.Node.Text
                        ClassInfo.KeyOne = ""
                        ClassInfo.KeyTwo = ""
                        ' Called after KeyOne and KeyTwo are cleared and before the student list
                        ' is loaded.
                        MainModule.ScanControl.GetSubjAndTest()
                    Else
                        ClassInfo.StdSuffix = ""
                        ClassInfo.KeyOne = ""
                        ClassInfo.KeyTwo = ""
                        ' Virtual sessions have no level, so the fixed code "V" stands in for both
                        ' level and class type.
                        ClassInfo.LevelCode = "V"
                        ClassInfo.ClassType = "V"
                        ' Keeps the node text after "SSS-" as the virtual class name, e.g.
                        ' "005-Choir" gives SSID 5 and suffix "005-Choir".
                        ClassInfo.ClassSuffix = Format(ClassInfo.SSID, "000") & "-" & Mid(e.Node.Text, 5).Trim
                        ' A positive count switches loadLVHeaders, loadLVData and ResetColumnWidth
                        ' to the survey layout: an "S/No." column, every response shown, and
                        ' question columns up to this count.
                        ClassInfo.Priority = MainModule.ScanControl.GetTotalSurveyQn(ClassInfo.SubjectCode, ClassInfo.SSID, ClassInfo.ClassType)
                    End If
                    ' Both calls come after every ClassInfo field for the session has been set,
                    ' and before headers, widths and rows are refreshed.
                    MainModule.ScanControl.LoadStudentList()
                    MainModule.ScanControl.dBAssignAnsKey()

                    ' Headers are rebuilt here only for form type (STPAppNum) 9. Otherwise the
                    ' existing columns are kept and only their widths change.
                    If MainModule.Settings.AppNumber.Trim = "9" Then 'For enhanced virtual group, the headers are different
                        loadLVHeaders(oLVW, oSubLVW)
                    End If

                    ' Restores widths from Answers.Codes; on the form type 9 path those codes were
                    ' rebuilt just above, otherwise they are the ones left by the last
                    ' loadLVHeaders call.
                    frmMain.ResetColumnWidth()
                    ' Flag holds this node's image index, which in this branch is never 0 or 8, so
                    ' column 0 follows the name checkbox: 250 shows "number-name", 0 hides it.
                    If ClassInfo.Flag <> 0 And ClassInfo.Flag <> 8 Then
                        If chkNAME.Checked = True Then
                            oLVW.Columns(0).Width = 250
                        Else
                            oLVW.Columns(0).Width = 0
                        End If
                    End If
                    frmMain.LoadLVData()
                ElseIf e.Node.ImageIndex = 0 Then 'virtul level, not virtual class node, not clickable
                    ' A root has no session, so SSID 0 also stops refreshStatusBar from reading
                    ' any row.
                    ClassInfo.SSID = 0
                    ClassInfo.Flag = CShort(e.Node.ImageIndex)
                    ClassInfo.StdSuffix = ""
                    ClassInfo.SubjectCode = Me.sYear
                    ClassInfo.KeyOne = ""
                    ClassInfo.KeyTwo = ""
                    ClassInfo.ClassSuffix = ""
                    ClassInfo.LevelCode = "V"
                    ClassInfo.ClassType = "V"
                    ' "Enhanced Virtual" switches level and type to "S", which setGuideLabel uses
                    ' to pick its hint.
                    If e.Node.Text = "Enhanced Virtual" Then
                        ClassInfo.LevelCode = "S"
                        ClassInfo.ClassType = "S"
                        ClassInfo.KeyOne = ""
                        ClassInfo.KeyTwo = ""
                    End If
                    ' Any other root is a level, so its level code is cut from the text after
                    ' SchoolLevelPrefix.
                    If e.Node.Text <> "Virtual" And e.Node.Text <> "Enhanced Virtual" Then
                        ' For a level root such as "Level 3" with prefix "Level", this leaves "3".
                        ClassInfo.LevelCode = Mid(e.Node.Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim
                        ClassInfo.ClassType = "C"
                    End If
                    ' IsActive is reset with the counts so no question columns or scores are
                    ' shown for a root.
                    MainModule.Questions.Title = ""
                    MainModule.Questions.Pages = 0
                    MainModule.Questions.Columns = 0
                    MainModule.Questions.IsActive = False
                    ' Priority 0 turns off the survey layout left over from an earlier virtual
                    ' session.
                    ClassInfo.Priority = 0
                    ' With Owner now starting with "1", initColumnWidth hides every column of both
                    ' lists.
                    frmMain.InitColumnWidth()
                    oLVW.Items.Clear()
                    oLVColumnSorter = New ListViewColumnSorter
                    oLVW.ListViewItemSorter = oLVColumnSorter
                    oSubLVW.Items.Clear()
                ElseIf e.Node.ImageIndex = 8 Then
                    frmMain.InitColumnWidth()
                    ClassInfo.Flag = CShort(e.Node.ImageIndex)
                    ClassInfo.SubjectCode = Me.sYear
                    ClassInfo.KeyOne = ""
                    ClassInfo.KeyTwo = ""
                    MainModule.Questions.Title = ""
                    MainModule.Questions.Pages = 0
                    MainModule.Questions.Columns = 0
                    MainModule.Questions.IsActive = False

                    If ((e.Node.Parent.Text <> "Virtual") And (e.Node.Parent.Text <> "Enhanced Virtual")) Then
                        ClassInfo.SSID = 0
                        ' Class node text is SchoolClassPrefix, a hyphen and the class, so
                        ' everything after the first hyphen is the class, e.g. "Class-3A" gives
                        ' "3A". A hyphen inside the prefix would shift this cut.
                        ClassInfo.StdSuffix = Mid(e.Node.Text, InStr(e.Node.Text, "-", CompareMethod.Text) + 1).Trim
                        ClassInfo.LevelCode = Mid(e.Node.Parent.Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim
                        ClassInfo.ClassType = "C"
                        ClassInfo.ClassSuffix = ""
                    ElseIf e.Node.Parent.Text = "Enhanced Virtual" Then
                        ClassInfo.SSID = 0
                        ' Here the node itself is a level, so its own text gives the level code,
                        ' and StdSuffix keeps its previous value.
                        ClassInfo.LevelCode = Mid(e.Node.Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim
                        ClassInfo.ClassType = "S"
                        ClassInfo.ClassSuffix = ""
                    Else
                        ' Treats a node under "Virtual" like a virtual session: SSID from the
                        ' first three characters, and the name from position 5 onward.
                        ClassInfo.SSID = Val(Left(e.Node.Text, 3))
                        ClassInfo.StdSuffix = Mid(e.Node.Text, 5).Trim
                        ClassInfo.LevelCode = "V"
                        ClassInfo.ClassType = "V"
                        ClassInfo.ClassSuffix = Format(ClassInfo.SSID, "000") & "-" & ClassInfo.StdSuffix
                        ClassInfo.Priority = MainModule.ScanControl.GetTotalSurveyQn(ClassInfo.SubjectCode, ClassInfo.SSID, ClassInfo.ClassType)
                        frmMain.ResetColumnWidth()
                    End If

                    If MainModule.Settings.AppNumber.Trim = "9" Then
                        loadLVHeaders(oLVW, oSubLVW)
                    End If

                    ' Class and level nodes show no records, so both lists are emptied and a fresh
                    ' sorter is attached.
                    oLVW.Items.Clear()
                    oLVColumnSorter = New ListViewColumnSorter
                    oLVW.ListViewItemSorter = oLVColumnSorter
                    oSubLVW.Items.Clear()

                    'begin formation of treed node and start loading studno from set of selected class or lvl
                    MainModule.ScanControl.LoadStudentList()
                End If
                ' Owner is set for every image handled above, so SetNode runs after any of those
                ' selections, using the whole tree.
                If ClassInfo.Owner <> "" Then
                    MainModule.ScanControl.SetNode(tv)
                End If
            End If
            frmMain.RefreshDisplay()
        Catch exErr As Exception
            Dim st As New System.Diagnostics.StackTrace(True)
            ' A trace built from the exception with file information lets the second log line name
            ' the line of frame 0; that number is 0 when no symbol file is available.
            st = New System.Diagnostics.StackTrace(exErr, True)
            MainModule.WriteSupportLog("clsClassUIlib TVAfterSelectEvent, " & exErr.Message & ".." & exErr.StackTrace.ToString)
            MainModule.WriteSupportLog("clsClassUIlib TVAfterSelectEvent, " & exErr.Message & " Line: " & st.GetFrame(0).GetFileLineNumber().ToString)
            MainModule.LogMessage("clsClassUIlib TVAfterSelectEvent, ", exErr, True)
        End Try
    End Sub

    ' Load class list and virtual class list into treeview
    Public Sub loadTVForYear(ByVal tvwMAIN As TreeView) Implements IClassUi.loadTVForYear
        ' Builds three tiers: roots (levels, then "Virtual", then "Enhanced Virtual" unless
        ' ClassMode is 1), classes under level roots, and sessions under classes; later parts find
        ' the virtual roots by their position from the end. The tree is hidden while nodes are
        ' added, and all old nodes are dropped first.
        Dim objRecordset As Recordset
        Dim mSQLstring As String = ""
        tvwMAIN.Visible = False
        With tvwMAIN.Nodes
            .Clear()
            objRecordset = New Recordset
            ' One root per distinct level that has class-type rows for the year, sorted by level,
            ' all with image 0.
            If MainModule.RunQuery(objRecordset, "SELECT DISTINCT StudLevel FROM STUDCLASS " & _
                                "WHERE ClassType = 'C' AND Yr = " & Val(sYear) & " ORDER BY StudLevel") Then
                Do While Not objRecordset.EOF
                    ' This text format is parsed back everywhere by skipping SchoolLevelPrefix's length
                    ' and trimming, so the separating space must stay.
                    .Add(New TreeNode(MainModule.Settings.SchoolLevelPrefix & " " & objRecordset.Fields("StudLevel").Value, 0, 0))
                    .Item(.Count - 1).ForeColor = System.Drawing.Color.BlueViolet
                    objRecordset.MoveNext()
                Loop
            End If
            ' The virtual roots are always added after every level root, so "Virtual" is last when
            ' ClassMode is 1 and second-to-last otherwise; the virtual-session code below depends
            ' on this order.
            .Add(New TreeNode("Virtual", 0, 0))
            .Item(.Count - 1).ForeColor = System.Drawing.Color.DarkRed
            If MainModule.Settings.ClassMode <> 1 Then
                .Add(New TreeNode("Enhanced Virtual", 0, 0))
                .Item(.Count - 1).ForeColor = System.Drawing.Color.DarkOrange
            End If
        End With
        objRecordset.Close()
        ' Every root is queried, including the virtual ones; a class node appears under a root
        ' only where STUDCLASS holds rows whose StudLevel equals the text cut after the prefix.
        For j As Int32 = 0 To tvwMAIN.Nodes.Count - 1
            objRecordset = New Recordset
            If MainModule.RunQuery(objRecordset, "SELECT DISTINCT StudClass FROM STUDCLASS " & _
                                "WHERE ClassType = 'C' AND Yr = " & Val(sYear) & " AND StudLevel = '" & QuoteSql(Mid(tvwMAIN.Nodes.Item(j).Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim) & "' ORDER BY StudClass") Then
                Do While Not objRecordset.EOF
                    With tvwMAIN.Nodes.Item(j).Nodes
                        ' Class nodes use image 8 and the text format that TVAfterSelectEvent
                        ' splits at the first hyphen.
                        .Add(New TreeNode(MainModule.Settings.SchoolClassPrefix & "-" & objRecordset.Fields("StudClass").Value, 8, 8))
                        ' EnsureVisible expands the parent, so each level opens as its classes are
                        ' added.
                        .Item(.Count - 1).EnsureVisible()
                    End With
                    objRecordset.MoveNext()
                Loop
            End If
            objRecordset.Close()
        Next
        For j As Int32 = 0 To tvwMAIN.Nodes.Count - 1
            For i As Integer = 0 To tvwMAIN.Nodes.Item(j).Nodes.Count - 1
                objRecordset = New Recordset
                'filter the SQL
                If ClassInfo.Index = 0 And ClassInfo.Offset = 0 Then 'for all sbjt, all test
                    mSQLstring = "SELECT SSID,StudLevel,StudClass,Subject,Test FROM TSESSION " & _
                                 "WHERE ClassType = 'C' AND YR = " & Val(sYear) & " AND StudLevel = '" & QuoteSql(Mid(tvwMAIN.Nodes.Item(j).Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim) & "' AND " & _
                                 "StudClass = '" & QuoteSql(Mid(tvwMAIN.Nodes.Item(j).Nodes(i).Text, InStr(tvwMAIN.Nodes.Item(j).Nodes(i).Text, "-", CompareMethod.Text) + 1).Trim) & "' ORDER BY Subject,Test,SSID"
                ElseIf ClassInfo.Index > 0 And ClassInfo.Offset > 0 Then 'for sbjt, for single test
                    mSQLstring = "SELECT SSID,StudLevel,StudClass,Subject,Test FROM TSESSION " & _
                                 "WHERE ClassType = 'C' AND YR = " & Val(sYear) & " AND StudLevel = '" & QuoteSql(Mid(tvwMAIN.Nodes.Item(j).Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim) & "' AND " & _
                                 "StudClass = '" & QuoteSql(Mid(tvwMAIN.Nodes.Item(j).Nodes(i).Text, InStr(tvwMAIN.Nodes.Item(j).Nodes(i).Text, "-", CompareMethod.Text) + 1).Trim) & "' AND " & _
                                 "Subject = '" & ClassInfo.Index & "' AND Test = '" & ClassInfo.Offset & "' ORDER BY Subject,Test,SSID"
                ElseIf ClassInfo.Index = 0 And ClassInfo.Offset > 0 Then 'for all sbjt, single test
                    mSQLstring = "SELECT SSID,StudLevel,StudClass,Subject,Test FROM TSESSION " & _
                                 "WHERE ClassType = 'C' AND YR = " & Val(sYear) & " AND StudLevel = '" & QuoteSql(Mid(tvwMAIN.Nodes.Item(j).Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim) & "' AND " & _
                                 "StudClass = '" & QuoteSql(Mid(tvwMAIN.Nodes.Item(j).Nodes(i).Text, InStr(tvwMAIN.Nodes.Item(j).Nodes(i).Text, "-", CompareMethod.Text) + 1).Trim) & "' AND " & _
                                 "Test = '" & ClassInfo.Offset & "' ORDER BY Subject,Test,SSID"
                ElseIf ClassInfo.Index > 0 And ClassInfo.Offset = 0 Then 'for single sbjt, all test
                    mSQLstring = "SELECT SSID,StudLevel,StudClass,Subject,Test FROM TSESSION " & _
                                 "WHERE ClassType = 'C' AND YR = " & Val(sYear) & " AND StudLevel = '" & QuoteSql(Mid(tvwMAIN.Nodes.Item(j).Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim) & "' AND " & _
                                 "StudClass = '" & QuoteSql(Mid(tvwMAIN.Nodes.Item(j).Nodes(i).Text, InStr(tvwMAIN.Nodes.Item(j).Nodes(i).Text, "-", CompareMethod.Text) + 1).Trim) & "' AND " & _
                                 "Subject = '" & ClassInfo.Index & "' ORDER BY Subject,Test,SSID"
                End If
                If MainModule.RunQuery(objRecordset, mSQLstring) Then
                    Do While Not objRecordset.EOF
                        With tvwMAIN.Nodes.Item(j).Nodes(i).Nodes
                            ' Sessions with scanned forms get image 7, those without get 3; both
                            ' use image 4 when selected. For SSID 12, subject "Math" and test
                            ' "Mid", the text is "012-Math-Mid".
                            If MainModule.ScanControl.ScanDataExist(objRecordset.Fields("SSID").Value, sYear, objRecordset.Fields("StudLevel").Value, objRecordset.Fields("StudClass").Value, "C") Then
                                .Add(New TreeNode(Format(objRecordset.Fields("SSID").Value, "000") & "-" & MainModule.ScanControl.CodeName(1, objRecordset.Fields("Subject").Value) & "-" & MainModule.ScanControl.CodeName(2, objRecordset.Fields("Test").Value), 7, 4))
                            Else
                                .Add(New TreeNode(Format(objRecordset.Fields("SSID").Value, "000") & "-" & MainModule.ScanControl.CodeName(1, objRecordset.Fields("Subject").Value) & "-" & MainModule.ScanControl.CodeName(2, objRecordset.Fields("Test").Value), 3, 4))
                            End If
                            .Item(.Count - 1).EnsureVisible()
                        End With
                        objRecordset.MoveNext()
                    Loop
                End If
                objRecordset.Close()
            Next
        Next

        'virtual class node
        objRecordset = New Recordset
        ' Virtual sessions go under the "Virtual" root, found by position: last when ClassMode is
        ' 1, second-to-last when "Enhanced Virtual" follows it.
        If MainModule.RunQuery(objRecordset, "SELECT SSID,VirtualClassName FROM TSESSION " & _
                            "WHERE ClassType = 'V' AND Yr = " & Val(sYear) & " ORDER BY SSID") Then
            Do While Not objRecordset.EOF
                If MainModule.Settings.ClassMode = 1 Then
                    With tvwMAIN.Nodes.Item(tvwMAIN.Nodes.Count - 1).Nodes
                        If MainModule.ScanControl.ScanDataExist(objRecordset.Fields("SSID").Value, sYear, "V", "", "V") Then
                            ' Image 2 is used whether or not scan data exists, so virtual session
                            ' nodes do not show that state.
                            .Add(New TreeNode(Format(objRecordset.Fields("SSID").Value, "000") & "-" & objRecordset.Fields("VirtualClassName").Value, 2, 4))
                        Else
                            .Add(New TreeNode(Format(objRecordset.Fields("SSID").Value, "000") & "-" & objRecordset.Fields("VirtualClassName").Value, 2, 4))
                        End If
                        .Item(0).EnsureVisible()
                    End With
                Else
                    With tvwMAIN.Nodes.Item(tvwMAIN.Nodes.Count - 2).Nodes
                        If MainModule.ScanControl.ScanDataExist(objRecordset.Fields("SSID").Value, sYear, "V", "", "V") Then
                            .Add(New TreeNode(Format(objRecordset.Fields("SSID").Value, "000") & "-" & objRecordset.Fields("VirtualClassName").Value, 2, 4))
                        Else
                            .Add(New TreeNode(Format(objRecordset.Fields("SSID").Value, "000") & "-" & objRecordset.Fields("VirtualClassName").Value, 2, 4))
                        End If
                        .Item(0).EnsureVisible()
                    End With
                End If
                objRecordset.MoveNext()
            Loop
        End If

        objRecordset.Close()

        'enhance virtual class node
        ' Only with an Enhanced Virtual root, so that ClassMode 1 hangs none under "Virtual".
        If MainModule.Settings.ClassMode <> 1 Then
        objRecordset = New Recordset
        If MainModule.RunQuery(objRecordset, "SELECT DISTINCT StudLevel FROM TSESSION " & _
                            "WHERE ClassType = 'S' AND Yr = " & Val(sYear) & " ORDER BY StudLevel") Then
            Do While Not objRecordset.EOF
                With tvwMAIN.Nodes.Item(tvwMAIN.Nodes.Count - 1).Nodes
                    ' Enhanced levels come from TSESSION rows of type "S" and use image 8, the
                    ' same image as class nodes, under the last root.
                    .Add(New TreeNode(MainModule.Settings.SchoolLevelPrefix & " " & objRecordset.Fields("StudLevel").Value, 8, 8))
                    .Item(.Count - 1).ForeColor = System.Drawing.Color.BlueViolet
                End With
                objRecordset.MoveNext()
            Loop
        End If
        objRecordset.Close()
        ' Adds the enhanced sessions of each level, image 9, matched through the level code cut
        ' from the node text.
        For i As Int32 = 0 To tvwMAIN.Nodes.Item(tvwMAIN.Nodes.Count - 1).Nodes.Count - 1
            objRecordset = New Recordset
            If MainModule.RunQuery(objRecordset, "SELECT SSID,VirtualClassName FROM TSESSION " & _
                                "WHERE ClassType = 'S' AND Yr = " & Val(sYear) & " AND StudLevel = '" & QuoteSql(Mid(tvwMAIN.Nodes.Item(tvwMAIN.Nodes.Count - 1).Nodes.Item(i).Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim) & "' " & _
                               "ORDER BY SSID") Then
                Do While Not objRecordset.EOF
                    With tvwMAIN.Nodes.Item(tvwMAIN.Nodes.Count - 1).Nodes.Item(i).Nodes
                        If MainModule.ScanControl.ScanDataExist(objRecordset.Fields("SSID").Value, sYear, "S", "", "S") Then
                            .Add(New TreeNode(Format(objRecordset.Fields("SSID").Value, "000") & "-" & objRecordset.Fields("VirtualClassName").Value, 9, 4))
                        Else
                            .Add(New TreeNode(Format(objRecordset.Fields("SSID").Value, "000") & "-" & objRecordset.Fields("VirtualClassName").Value, 9, 4))
                        End If
                        .Item(.Count - 1).EnsureVisible()
                    End With
                    objRecordset.MoveNext()
                Loop
            End If
            objRecordset.Close()
        Next
        End If
        ' The tree is shown again only when the build finishes; an exception before this point
        ' leaves it hidden.
        tvwMAIN.Visible = True

        objRecordset = Nothing
    End Sub

    ''' <summary>
    ''' Picks a hint from the tree's shape and from Flag and ClassType as set by the last selection;
    ''' a missing label makes it do nothing.
    ''' </summary>
    Public Sub setGuideLabel(ByVal tvwMAIN As TreeView, ByVal lblGUIDE As Label) Implements IClassUi.setGuideLabel
        If lblGUIDE IsNot Nothing Then
            With ClassInfo
                If tvwMAIN.Nodes.Count = 0 Then
                    lblGUIDE.Text = ""
                ElseIf (tvwMAIN.Nodes.Count = If(MainModule.Settings.ClassMode = 1, 1, 2)) And (tvwMAIN.Nodes.Item(0).Nodes.Count = 0) Then
                    ' A tree holding only the virtual roots, the first with no children, is taken
                    ' to mean no students have been imported for the year.
                    lblGUIDE.Text = "To Start, click on <Class Mgtm> to import your Student file first"
                ' Flag 0 is a root: "C" is a level, "V" the Virtual root and "S" the Enhanced
                ' Virtual root.
                ElseIf .Flag = 0 Then
                    If .ClassType = "C" Then
                        lblGUIDE.Text = "1. Expand Level to view the list of Class" & vbNewLine & _
                                        "2.  You may click on <Answer Key> menu to scan your Level Answer Key"
                    ElseIf .ClassType = "V" Then
                        lblGUIDE.Text = "Expand Level to view the list of Virtual Class"
                    ElseIf .ClassType = "S" Then
                        lblGUIDE.Text = "Expand Level to view the list of Enhanced Virtual Class"
                    End If
                ' Flag 8 with "C" is a class under a level, and with "S" a level under "Enhanced
                ' Virtual".
                ElseIf .Flag = 8 Then
                    If .ClassType = "C" Then
                        lblGUIDE.Text = "You may click on <Answer Key> menu to scan your Class Answer key"
                    ElseIf .ClassType = "S" Then
                        lblGUIDE.Text = "Expand Level to view the list of Class"
                    End If
                ElseIf (.Flag = 7 Or .Flag = 2 Or .Flag = 3 Or .Flag = 9) Then 'class, virtual class
                    lblGUIDE.Text = "You may," & vbNewLine & _
                                    "1. click <Form Scan> to scan your forms" & vbNewLine & _
                                    "2. click <Report> to generate report files" & vbNewLine & _
                                    "3. click <Answer Key> to scan or replace your answer key"
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Clears the per-record ClassInfo fields, then, for a selected session, rebuilds the panels
    ''' from the focused row of the main list; a root, class or level selection leaves only the
    ''' blank panels.
    ''' </summary>
    Public Sub refreshStatusBar(ByVal stbMAIN As StatusBar) Implements IClassUi.refreshStatusBar
        With ClassInfo
            stbMAIN.Panels(0).Text = ""
            stbMAIN.Panels(1).Text = "Student No. :" & Space(15) & "Form No. :"
            stbMAIN.Panels(2).Text = "Record Count : 0"
            ' These fields describe the focused record; generateRpt later reads Batch, ClassCode
            ' and Seq from here.
            .ClassName = 0
            .Year = ""
            .Stream = ""
            .Term = ""
            .Batch = ""
            .Seq = 0
            ' SSID is above zero only for session nodes, since root, class and level selections
            ' set it to 0.
            If .SSID > 0 Then
                If .ClassType = "C" Then
                    stbMAIN.Panels(0).Text = MainModule.Settings.SchoolLevelPrefix & " " & .LevelCode & " | " & MainModule.Settings.SchoolClassPrefix & "-" & .StdSuffix & " | " & .ClassSuffix
                Else
                    stbMAIN.Panels(0).Text = .ClassSuffix
                End If
                ' loadLVData focuses the first row, so there is a FocusedItem to read whenever the
                ' list has rows.
                If oLVW.Items.Count > 0 Then 'the item selected
                    ' Column 1 is the class, so StdSuffix now follows the focused row; Year gets
                    ' column 3 (student number or S/No.) and Term gets column 4 (form number).
                    .StdSuffix = oLVW.FocusedItem.SubItems(1).Text
                    .Year = oLVW.FocusedItem.SubItems(3).Text
                    .Term = oLVW.FocusedItem.SubItems(4).Text
                    ' Rows without responses get only their first five columns from loadLVData, so
                    ' ClassName, Batch and ClassCode are read only when the row has the trailing
                    ' columns; otherwise Batch stays empty.
                    If oLVW.FocusedItem.SubItems.Count > MainModule.ScanControl.setColIdxOffSet(132) Then
                        .ClassName = oLVW.FocusedItem.SubItems(71).Text
                        .Batch = oLVW.FocusedItem.SubItems(MainModule.ScanControl.setColIdxOffSet(130)).Text
                        .ClassCode = oLVW.FocusedItem.SubItems(MainModule.ScanControl.setColIdxOffSet(132)).Text
                    Else
                        .ClassCode = ""
                    End If
                    ' The row count, not the focused position; generateRpt passes it as
                    ' TotalRecordCount.
                    .Seq = oLVW.Items.Count
                    ' Without a source reference the name comes from the student number and Batch;
                    ' with one, the reference is used for the lookup and shown after the name.
                    If .ClassCode.Trim = "" Then
                        stbMAIN.Panels(1).Text = "Student No. : " & .Year & " (" & .Batch & ") - " & MainModule.ScanControl.StudentName(.Year, .Batch, .StdSuffix)
                    Else
                        stbMAIN.Panels(1).Text = "Student No. : " & .Year & " (" & .Batch & ") - " & MainModule.ScanControl.GetStudentName(.Year, .Batch, .ClassCode.Trim) & Space(10) & "Ref : " & .ClassCode
                    End If

                    stbMAIN.Panels(2).Text = "Record Count : " & .Seq
                End If
            End If
        End With


    End Sub

    ''' <summary>
    ''' Builds the fixed main-list layout: 0 number-name, 1 Class, 2 Band, 3 student number or
    ''' S/No., 4 Form No., 5 Score, 6 Score(%), then Q1 to Qmax from column 7, then pages, date, key
    ''' type, record number, source and Edited. With MaxQuestionsPerForm 120, the trailing columns
    ''' fall at 127 through 133. Width 0 hides a column.
    ''' </summary>
    Public Sub loadLVHeaders(ByVal lvwMAIN As ListView, ByVal lvwSUBMAIN As ListView) Implements IClassUi.loadLVHeaders
        Dim shQnWidth As Int16 = 45
        lvwMAIN.Visible = False
        Try
            With lvwMAIN.Columns
                .Clear()
                .Add("Student No.-Student Name", 0, HorizontalAlignment.Left)
                .Add("Class", 60, HorizontalAlignment.Left)
                .Add("Band", 60, HorizontalAlignment.Left)

                'loading for virtual class only if we support survey option using form.
                If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then
                    .Add("S/No.", 89, HorizontalAlignment.Left)
                Else
                    .Add("Student No.", 120, HorizontalAlignment.Left)
                End If

                .Add("Form No.", 0, HorizontalAlignment.Left)
                .Add("Score", 55, HorizontalAlignment.Right)
                .Add("Score(%)", 75, HorizontalAlignment.Right)
                For i As Int16 = 1 To MainModule.Settings.MaxQuestionsPerForm
                    ' Question columns are 45 wide up to Q99 and 50 from Q100 on, to fit
                    ' three-digit labels.
                    If i > 99 Then
                        shQnWidth = 50
                    End If
                    .Add("Q" & i, shQnWidth, HorizontalAlignment.Center)
                Next
                .Add("Form Page 1", 124, HorizontalAlignment.Center)
                .Add("Form Page 2", 124, HorizontalAlignment.Center)
                .Add("Date Scanned", 162, HorizontalAlignment.Center)
                .Add("Key Type.", 0, HorizontalAlignment.Left)
                .Add("RecNo.", 0, HorizontalAlignment.Left)
                .Add("RecSRC", 0, HorizontalAlignment.Left)
                ' Edited is always added so the column count stays the same; it is visible only in
                ' the document scanner modes with ShowEdited set and EditMode not 1.
                If MainModule.Settings.EditMode = 1 Then
                    .Add("Edited", 0, HorizontalAlignment.Left)
                Else
                    If MainModule.Settings.ScannerModel.Trim = "Document - Scan" Or MainModule.Settings.ScannerModel.Trim = "Document - Import" Then
                        If MainModule.Settings.ShowEdited Then
                            .Add("Edited", 100, HorizontalAlignment.Left)
                        Else
                            .Add("Edited", 0, HorizontalAlignment.Left)
                        End If
                    Else
                        .Add("Edited", 0, HorizontalAlignment.Left)
                    End If
                End If
            End With

            With Answers
                ' Answers.Codes keeps each column's designed width and IsMarked its visibility;
                ' the width methods restore from these. Class and Band are marked only for Flag 9,
                ' where rows come from several classes, and the name column is never marked.
                For z As Int16 = 0 To CShort(lvwMAIN.Columns.Count - 1) ' setcolumn width array
                    .Codes(z) = CShort(lvwMAIN.Columns.Item(z).Width)
                    If z = 1 Or z = 2 Then '1=class, 2=band
                        If ClassInfo.Flag = 9 Then
                            .IsMarked(z) = True
                        Else
                            .IsMarked(z) = False
                        End If
                    ElseIf z = 0 Then '0=stud no
                        .IsMarked(z) = False
                    Else
                        .IsMarked(z) = True
                    End If
                Next
            End With
            lvwMAIN.Visible = True

            'load the subitem list view headers
            With lvwSUBMAIN.Columns
                .Clear()
                .Add("RecNo.", 0, HorizontalAlignment.Left)
                .Add("", Answers.Codes(3), HorizontalAlignment.Right)
                .Add("", Answers.Codes(4), HorizontalAlignment.Right)
                .Add("Max Score", CShort(Answers.Codes(5) + Answers.Codes(6)), HorizontalAlignment.Center)
                ' Always 120 question columns, with widths from Codes 7 through 126, whatever
                ' MaxQuestionsPerForm is.
                For i As Int16 = 0 To 119
                    .Add("Q" & i + 1, Answers.Codes(i + 7), HorizontalAlignment.Center)
                Next
            End With

        Catch ex As Exception
            MainModule.WriteSupportLog("clsClassUIlib LoadLVHeaders, " & ex.Message & ".." & ex.StackTrace.ToString)
            MainModule.LogMessage("clsClassUIlib LoadLVHeaders, ", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the main list with the session's SCANFORM rows in two passes: numeric student numbers
    ''' first, sorted by value, then the rest sorted as text. It then builds the five-row answer
    ''' summary from MainModule.Questions. Both lists are refilled from scratch each call.
    ''' </summary>
    Public Sub loadLVData(ByVal fMain As MainForm) Implements IClassUi.loadLVData
        Dim qns As New Collection
        Dim objRecordset As Recordset
        Dim studInfo As String()
        Dim strSQL As String = ""
        Dim TotScore As Single = 0
        Dim iCtr As Int16
        Dim sclass As String = ""

        Try

            oLVW = fMain.lvwMain
            oSubLVW = fMain.lvwSubMain

            'sorting information preperation
            With oLVW
                .Visible = False
                .Items.Clear()
                oLVColumnSorter = New ListViewColumnSorter
                oLVW.ListViewItemSorter = oLVColumnSorter
                .Visible = True
                ' Two queries keep numeric numbers in numeric order: "9" comes before "10" in pass
                ' 1, while text numbers such as "A12" follow in pass 2.
                For j As Int16 = 1 To 2 'student no, stuname, type
                    objRecordset = New Recordset
                    strSQL = "SELECT * FROM SCANFORM " & _
                             "WHERE SSID = " & ClassInfo.SSID & " AND Yr = " & Val(sYear) & " "
                    With .Items
                        If j = 1 Then '
                            If ClassInfo.ClassType = "C" Then
                                strSQL = strSQL & "AND ClassType = 'C' AND StudLevel = '" & QuoteSql(ClassInfo.LevelCode) & "' AND StudClass = '" & QuoteSql(ClassInfo.StdSuffix) & "' AND ISNUMERIC(STUDENTNO) ORDER BY VAL(StudentNo)"
                            ElseIf ClassInfo.ClassType = "S" Then
                                ' Enhanced sessions do not filter by class, and order by class and
                                ' band so each class's students stay together.
                                strSQL = strSQL & "AND ClassType = 'S' AND StudLevel = '" & QuoteSql(ClassInfo.LevelCode) & "' AND ISNUMERIC(STUDENTNO) ORDER BY StudClass,StudBand,VAL(StudentNo)"
                            Else
                                strSQL = strSQL & "AND ClassType = 'V' AND ISNUMERIC(STUDENTNO) ORDER BY VAL(StudentNo)"
                            End If
                        ElseIf j = 2 Then
                            If ClassInfo.ClassType = "C" Then
                                strSQL = strSQL & "AND ClassType = 'C' AND StudLevel = '" & QuoteSql(ClassInfo.LevelCode) & "' AND StudClass = '" & QuoteSql(ClassInfo.StdSuffix) & "' AND NOT ISNUMERIC(STUDENTNO) ORDER BY StudentNo"
                            ElseIf ClassInfo.ClassType = "S" Then
                                strSQL = strSQL & "AND ClassType = 'S' AND StudLevel = '" & QuoteSql(ClassInfo.LevelCode) & "' AND NOT ISNUMERIC(STUDENTNO) ORDER BY StudClass,StudBand,StudentNo"
                            Else
                                strSQL = strSQL & "AND ClassType = 'V' AND NOT ISNUMERIC(STUDENTNO) ORDER BY StudentNo"
                            End If
                        End If

                        'begin adding records
                        If MainModule.RunQuery(objRecordset, strSQL) Then
                            Do While Not objRecordset.EOF
                                ' A class session shows its own class code for every row; an
                                ' enhanced session uses each row's StudClass.
                                sclass = ClassInfo.StdSuffix
                                If ClassInfo.ClassType = "S" Then
                                    sclass = objRecordset.Fields("StudClass").Value
                                End If
                                ' Rows without a source reference are named by number, number type
                                ' and class; others by the reference.
                                If objRecordset.Fields("RecSourceRef").Value = "" Then
                                    .Add(objRecordset.Fields("StudentNo").Value & "-" & MainModule.ScanControl.StudentName(CStr(objRecordset.Fields("StudentNo").Value), CStr(objRecordset.Fields("StudentNoType").Value), sclass))
                                Else
                                    studInfo = objRecordset.Fields("RecSourceRef").Value.Split("|"c)
                                    .Add(objRecordset.Fields("StudentNo").Value & "-" & MainModule.ScanControl.GetStudentName(CStr(objRecordset.Fields("StudentNo").Value), CStr(objRecordset.Fields("StudentNoType").Value), CStr(objRecordset.Fields("RecSourceRef").Value)))
                                End If
                                ' Subitems are added in exactly the column order built by
                                ' loadLVHeaders, so any change to one must be made in the other.
                                With .Item(.Count - 1).SubItems
                                    .Add(objRecordset.Fields("StudClass").Value & "")
                                    .Add(objRecordset.Fields("StudBand").Value & "")
                                    If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then
                                        .Add((Format(objRecordset.Fields("SNo").Value, "000000") & ""))
                                    Else
                                        .Add((objRecordset.Fields("StudentNo").Value & ""))
                                    End If
                                    ' Form numbers are zero-padded to eight digits, e.g. 1234
                                    ' shows as "00001234".
                                    .Add(Format(objRecordset.Fields("FormNo").Value, "00000000") & "")
                                    ' Rows with null or blank responses stop after Form No., which
                                    ' is why refreshStatusBar and deleteRecord check the subitem
                                    ' count before reading later columns.
                                    If Not IsDBNull(objRecordset.Fields("Responses").Value) AndAlso (objRecordset.Fields("Responses").Value.Trim <> "") Then
                                        ' Responses are pipe-separated, with index i holding
                                        ' question i+1.
                                        studInfo = objRecordset.Fields("Responses").Value.Split("|"c)


                                        'score and score % location
                                        TotScore = 0
                                        ' Sums GetScore over answered slots up to Questions.Pages,
                                        ' skipping questions whose key label is blank.
                                        For i As Int16 = 0 To MainModule.Questions.Pages - 1
                                            If MainModule.Questions.LabelList(i + 1) <> "" Then
                                                TotScore = TotScore + Val(MainModule.ScanControl.GetScore(i + 1, studInfo(i)))
                                            End If
                                        Next
                                        .Add("" & TotScore)
                                        ' Questions.Average is used as the divisor and is the
                                        ' value shown as the maximum in the summary; e.g. a total
                                        ' of 18 with 24 gives "75.00". A divisor of 0 shows
                                        ' "0.00".
                                        If MainModule.Questions.Average > 0 Then
                                            .Add(Format((TotScore / MainModule.Questions.Average) * 100, "0.00") & "")
                                        Else
                                            .Add("0.00")
                                        End If

                                        'qn answers location
                                        For iCtr = 0 To CShort(MainModule.Settings.MaxQuestionsPerForm - 1)
                                            ' A survey shows every response it holds and "-"
                                            ' beyond them; otherwise a blank key label shows "-"
                                            ' whatever was marked.
                                            If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then
                                                If iCtr < studInfo.Count Then
                                                    If studInfo(iCtr).Trim <> "" Then
                                                        .Add(studInfo(iCtr) & "")
                                                    Else
                                                        .Add("")
                                                    End If
                                                Else
                                                    .Add("-")
                                                End If
                                            Else
                                                If MainModule.Questions.LabelList(iCtr + 1) <> "" Then 'if the answerkey is not NULL
                                                    If studInfo(iCtr).Trim <> "" Then
                                                        .Add(studInfo(iCtr) & "")
                                                    Else
                                                        .Add("")
                                                    End If
                                                Else
                                                    .Add("-")
                                                End If
                                            End If
                                        Next

                                        'formatyes page1, pg2
                                        .Add(objRecordset.Fields("FormPg1").Value.Trim() & "")
                                        .Add(objRecordset.Fields("FormPg2").Value.Trim() & "")

                                        'scanned date & time location
                                        .Add(Format(objRecordset.Fields("DateScanned").Value, "dd/MM/yyyy HH:mm:ss") & "")

                                        'Key type location
                                        .Add((objRecordset.Fields("StudentNoType").Value) & "")
                                        .Add(objRecordset.Fields("RecNo").Value)

                                        'SourceRef Location
                                        .Add(objRecordset.Fields("RecSourceRef").Value & "")
                                        ' The Edited column is filled with GroupNo only in the
                                        ' document scanner modes, and nothing is added when
                                        ' EditMode is 1.
                                        If MainModule.Settings.EditMode <> 1 Then
                                            If MainModule.Settings.ScannerModel.Trim = "Document - Scan" Or MainModule.Settings.ScannerModel.Trim = "Document - Import" Then
                                                .Add(objRecordset.Fields("GroupNo").Value & "")
                                            Else
                                                .Add("")
                                            End If
                                        End If
                                    End If
                                End With

                                objRecordset.MoveNext()
                            Loop

                            ' Selecting and focusing the first row gives refreshStatusBar a
                            ' FocusedItem to read.
                            .Item(0).Selected = True
                            .Item(0).Focused = True
                            objRecordset.Close()
                        End If

                    End With
                Next
                ' With no rows, the record fields are cleared, including ExtraKeys, which
                ' generateRpt passes as the form image.
                If oLVW.Items.Count = 0 Then
                    With ClassInfo
                        .ClassName = ""
                        .Year = ""
                        .ExtraKeys(0) = ""
                        .ExtraKeys(1) = ""
                    End With
                End If

                fMain.SetColorView()
                fMain.RefreshDisplay()
                oSubLVW.Visible = False
                ' The five summary rows hold, per question, the key label and the ScoreA, ScoreB,
                ' ScoreC and ScoreD weights shown as Correct, Wrong, Multiple and Blank. Questions
                ' past Pages are blank, and those with an empty label show "-".
                With oSubLVW.Items

                    'begin qn part here
                    .Clear()
                    .Add("1")
                    With .Item(.Count - 1)
                        .SubItems.Add("Answer >")
                        .SubItems.Add(StrDup(20, Chr(143))) 'weightage
                        .SubItems.Add(("" & MainModule.Questions.Average)) 'total score

                        ' LabelList and the score arrays are indexed from 1 here, while the
                        ' response array in each record is indexed from 0.
                        For iCtr = 1 To MainModule.Settings.MaxQuestionsPerForm
                            If iCtr > MainModule.Questions.Pages Then
                                .SubItems.Add("")
                            Else
                                If MainModule.Questions.LabelList(iCtr).Trim <> "" Then
                                    .SubItems.Add(MainModule.Questions.LabelList(iCtr) & "")
                                Else
                                    .SubItems.Add("-")
                                End If
                            End If
                        Next
                    End With
                    .Add("2")
                    With .Item(.Count - 1)
                        .SubItems.Add("Weightage >")
                        .SubItems.Add(StrDup(20, Chr(143))) 'weightage
                        .SubItems.Add("   Correct >")

                        For iCtr = 1 To MainModule.Settings.MaxQuestionsPerForm
                            If iCtr > MainModule.Questions.Pages Then
                                .SubItems.Add("")
                            Else
                                If MainModule.Questions.LabelList(iCtr).Trim <> "" Then
                                    .SubItems.Add(MainModule.Questions.ScoreA(iCtr) & "")
                                Else
                                    .SubItems.Add("-")
                                End If
                            End If
                        Next
                    End With
                    .Add("3")
                    With .Item(.Count - 1)
                        .SubItems.Add(StrDup(25, Chr(143))) 'weightage
                        .SubItems.Add(StrDup(20, Chr(143))) 'score

                        .SubItems.Add("     Wrong >")

                        For iCtr = 1 To MainModule.Settings.MaxQuestionsPerForm
                            If iCtr > MainModule.Questions.Pages Then
                                .SubItems.Add("")
                            Else
                                If MainModule.Questions.LabelList(iCtr).Trim <> "" Then
                                    .SubItems.Add(MainModule.Questions.ScoreB(iCtr) & "")
                                Else
                                    .SubItems.Add("-")
                                End If
                            End If
                        Next
                    End With
                    .Add("4")
                    With .Item(.Count - 1)
                        .SubItems.Add(StrDup(25, Chr(143))) 'weightage
                        .SubItems.Add(StrDup(20, Chr(143))) 'score
                        .SubItems.Add("  Multiple >")
                        For iCtr = 1 To MainModule.Settings.MaxQuestionsPerForm
                            If iCtr > MainModule.Questions.Pages Then
                                .SubItems.Add("")
                            Else
                                If MainModule.Questions.LabelList(iCtr).Trim <> "" Then
                                    .SubItems.Add(MainModule.Questions.ScoreC(iCtr) & "")
                                Else
                                    .SubItems.Add("-")
                                End If
                            End If
                        Next
                    End With
                    .Add("5")
                    'qn part ends here
                    With .Item(.Count - 1)
                        .SubItems.Add(StrDup(25, Chr(143))) 'weightage
                        .SubItems.Add(StrDup(20, Chr(143))) 'score

                        .SubItems.Add("     Blank >")
                        For iCtr = 1 To MainModule.Settings.MaxQuestionsPerForm
                            If iCtr > MainModule.Questions.Pages Then
                                .SubItems.Add("")
                            Else
                                If MainModule.Questions.LabelList(iCtr).Trim <> "" Then
                                    .SubItems.Add(MainModule.Questions.ScoreD(iCtr) & "")
                                Else
                                    .SubItems.Add("-")
                                End If
                            End If
                        Next
                    End With
                End With
                oSubLVW.Visible = True
                fMain.tvwMain.Visible = True
                objRecordset = Nothing
            End With
        Catch ex As Exception
            MainModule.LogMessage("clsClassUIlib LoadLVData, ", ex, True)
            MainModule.WriteSupportLog("clsClassUIlib LoadLVData, " & ex.Message & ".." & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Hides every column of both lists when Owner's depth is 1 or 2, or for an enhanced session;
    ''' session selections with depth 3, such as "3|0|1|4" with Flag 7, keep their widths.
    ''' </summary>
    Public Sub initColumnWidth(ByVal oMain As MainForm) Implements IClassUi.initColumnWidth
        If oMain Is Nothing Then
            Exit Sub
        End If

        If (Left(ClassInfo.Owner, 1) = 1 Or Left(ClassInfo.Owner, 1) = 2 Or ClassInfo.Flag = 9) Then
            With oMain.lvwMain.Columns
                For i As Int16 = 0 To CShort(.Count - 1)
                    .Item(i).Width = 0
                Next
            End With

            With oMain.lvwSubMain.Columns
                For i As Int16 = 0 To CShort(.Count - 1)
                    .Item(i).Width = 0
                Next
            End With
        End If


    End Sub

    ''' <summary>
    ''' Restores widths from Answers.Codes for columns 1 to 6, the question columns and selected
    ''' trailing columns, then copies them into the summary list. In debug mode a question or date
    ''' column whose IsMarked is false stays hidden.
    ''' </summary>
    Public Sub ResetColumnWidth(ByVal oMain As MainForm) Implements IClassUi.ResetColumnWidth
        Try
            Dim idx As Integer
            With oMain.lvwMain.Columns
                For i As Int16 = 1 To 6
                    If i = 1 Or i = 2 Then
                        If ClassInfo.Flag = 9 Then
                            .Item(i).Width = Answers.Codes(i)
                            Answers.IsMarked(i) = True
                        Else
                            .Item(i).Width = 0
                            Answers.IsMarked(i) = False
                        End If
                    ElseIf i = 0 Then
                        .Item(i).Width = 0
                        Answers.IsMarked(i) = False
                    Else
                        .Item(i).Width = Answers.Codes(i)
                        Answers.IsMarked(i) = True
                    End If
                Next
                For i As Int16 = 1 To MainModule.Settings.MaxQuestionsPerForm
                    ' A question column shows when it is within the key's Pages, or, for a virtual
                    ' session, within its survey count.
                    If i <= MainModule.Questions.Pages Or (ClassInfo.ClassType = "V" And i <= ClassInfo.Priority) Then
                        If MainModule.IsDebugMode And Answers.IsMarked(i + 6) = False Then
                            .Item(i + 6).Width = 0
                        Else
                            .Item(i + 6).Width = Answers.Codes(i + 6)
                            Answers.IsMarked(i + 6) = True
                        End If
                    Else
                        .Item(i + 6).Width = 0
                        Answers.IsMarked(i + 6) = False
                    End If
                Next
                oMain.SetImageFeature()

                ' With MaxQuestionsPerForm 120, these are the date and key-type columns; the key
                ' type is always shown.
                idx = MainModule.ScanControl.setColIdxOffSet(129)
                Dim idx130 As Integer = MainModule.ScanControl.setColIdxOffSet(130)
                If MainModule.IsDebugMode And Answers.IsMarked(idx) = False Then
                    .Item(idx).Width = 0
                Else
                    .Item(idx).Width = Answers.Codes(idx)
                    Answers.IsMarked(idx) = True
                End If
                .Item(idx130).Width = Answers.Codes(idx130)
                Answers.IsMarked(idx130) = True

                idx = MainModule.ScanControl.setColIdxOffSet(133)
                ' Edited is shown only when EditMode is 0 and a document scanner mode is set, the
                ' same test loadLVHeaders uses.
                If Not CBool(MainModule.Settings.EditMode) And (MainModule.Settings.ScannerModel.Trim = "Document - Scan" Or MainModule.Settings.ScannerModel.Trim = "Document - Import") Then
                    .Item(idx).Width = Answers.Codes(idx)
                    Answers.IsMarked(idx) = True
                Else
                    .Item(idx).Width = 0
                    Answers.IsMarked(idx) = False
                End If
            End With

            ' For an enhanced session the summary's first text column spans Class plus Band, e.g.
            ' 60 + 60 = 120, and the score column also absorbs the hidden student-number width.
            If ClassInfo.Flag = 9 Then
                oSubLVW.Columns.Item(1).Width = oLVW.Columns.Item(1).Width + oLVW.Columns.Item(2).Width 'class width
                oSubLVW.Columns.Item(2).Width = 0 'hide band column
                oSubLVW.Columns.Item(3).Width = oLVW.Columns.Item(3).Width + oLVW.Columns.Item(5).Width + oLVW.Columns.Item(6).Width 'score width
            Else
                oSubLVW.Columns.Item(1).Width = oLVW.Columns.Item(3).Width
                oSubLVW.Columns.Item(2).Width = oLVW.Columns.Item(4).Width
                oSubLVW.Columns.Item(3).Width = oLVW.Columns.Item(5).Width + oLVW.Columns.Item(6).Width
            End If
            ' The summary list has 124 columns, so this one-to-one mapping holds for
            ' MaxQuestionsPerForm up to 120.
            If MainModule.Questions.Pages > 0 Then
                For i As Int16 = 1 To MainModule.Settings.MaxQuestionsPerForm
                    oSubLVW.Columns.Item(i + 3).Width = oLVW.Columns.Item(i + 6).Width
                Next
            Else
                For i As Int16 = 4 To oSubLVW.Columns.Count - 1
                    oSubLVW.Columns.Item(i).Width = 0
                Next
            End If


        Catch ex As Exception
            MainModule.LogMessage("clsClassUIlib ResetColumnWidth, ", ex, True)
            MainModule.WriteSupportLog("clsClassUIlib ResetColumnWidth, " & ex.Message & ".." & ex.StackTrace.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' After a confirmation, deletes each selected row's record through ScanControl and, if that
    ''' succeeds, the row's image files. It then reloads the list and resets the tree node's image
    ''' to match whether rows remain.
    ''' </summary>
    Public Sub deleteRecord(ByVal oMain As MainForm)
        Dim oLVItems As ListView.ListViewItemCollection
        Dim idx As Int16
        Try
            If oMain IsNot Nothing Then
                oLVItems = oMain.lvwMain.Items
                If oLVItems.Count > 0 Then
                    MainModule.LogMessage("MB:-CU: DeleteRecord: (*Main records ): Are You Sure You Want To Delete The Selected Record(s) ?")
                    If MessageBox.Show("Are You Sure You Want To Delete The Selected Record(s) ?", "Delete Record", MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, 0, False) = DialogResult.Yes Then
                        MainModule.LogMessage("MB:->>Yes")

                        For i As Integer = 0 To oLVItems.Count - 1
                            ' Rows without responses lack the record-number column and are skipped
                            ' even when selected.
                            If oLVItems(i).Selected AndAlso oLVItems(i).SubItems.Count > MainModule.ScanControl.setColIdxOffSet(131) Then
                                If MainModule.ScanControl.dBDeleteRecord(oLVItems(i).SubItems(MainModule.ScanControl.setColIdxOffSet(131)).Text) Then
                                    'delete img & sig file here
                                    Dim j As Integer = MainModule.ScanControl.setColIdxOffSet(127)
                                    Dim k As Integer = MainModule.ScanControl.setColIdxOffSet(128)
                                    With oLVItems(i) 'to delete the 2 possible img or sig files
                                        For idx = CShort(j) To CShort(k)
                                            Dim sImgSed As String = .SubItems(idx).Text.Trim
                                            If sImgSed.Length > 0 Then
                                                ' A name with a dot after its first character is
                                                ' used as it is; otherwise ".jpg" is appended, e.g.
                                                ' "A123" becomes "A123.jpg". ImageFolder is joined
                                                ' without a separator, so it must end with one.
                                                If sImgSed.IndexOf(".") > 0 Then 'mean this sImgSed is formatYes or sig image
                                                    If System.IO.File.Exists(MainModule.Settings.ImageFolder & sImgSed) Then
                                                        System.IO.File.Delete(MainModule.Settings.ImageFolder & sImgSed)
                                                    End If
                                                Else
                                                    If System.IO.File.Exists(MainModule.Settings.ImageFolder & sImgSed & ".jpg") Then
                                                        System.IO.File.Delete(MainModule.Settings.ImageFolder & sImgSed & ".jpg")
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End With
                                End If
                            End If
                        Next

                        'reload the records if got any selected records and deleted..
                        loadLVData(oMain)
                        'need to reset imageIndex here in case no more records
                        If ClassInfo.ClassType = "C" Then
                            oMain.tvwMain.SelectedNode.ImageIndex = 3
                            If oMain.lvwMain.Items.Count > 0 Then
                                oMain.tvwMain.SelectedNode.ImageIndex = 7
                            End If
                        ElseIf ClassInfo.ClassType = "V" Then
                            oMain.tvwMain.SelectedNode.ImageIndex = 2
                            If oMain.lvwMain.Items.Count > 0 Then
                                oMain.tvwMain.SelectedNode.ImageIndex = 2
                            End If
                        ElseIf ClassInfo.ClassType = "S" Then
                            oMain.tvwMain.SelectedNode.ImageIndex = 9
                            If oMain.lvwMain.Items.Count > 0 Then
                                oMain.tvwMain.SelectedNode.ImageIndex = 9
                            End If
                        End If
                    Else
                        MainModule.LogMessage("MB:->>Not")
                    End If
                End If
            End If
        Catch ex As Exception
            MainModule.LogMessage("clsClassUIlib DeleteRecord, ", ex, True)
            MainModule.WriteSupportLog("clsClassUIlib DeleteRecord, " & ex.Message & ".." & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current selection, answer key and focused-record fields into the report library's
    ''' parameters, prints, and disposes the library. It relies on TVAfterSelectEvent, loadLVData
    ''' and refreshStatusBar having set ClassInfo and Questions.
    ''' </summary>
    Public Sub generateRpt(ByVal sRptProcName As String, ByVal bRptPREVIEW As Boolean) Implements IClassUi.generateRpt

        Try
            MainModule.LogMessage("+clsClassUIlib: GenerateRpt:~")

            If Not ofmRptMenu Is Nothing Then

                Dim objReportLIB As New TalmeLin.TORRERO8RptLIB
                ' Sized Count+1 so entries sit at 1 to Count and index 0 stays empty; with 3
                ' entries, the array has 4 slots.
                Dim colSTUDINFO(ClassInfo.Entries.Count) As String
                Dim totSection As Int32 = 0
                Dim iTotMergeClass As Integer = 0

                For i As Integer = 1 To ClassInfo.Entries.Count
                    colSTUDINFO(i) = ClassInfo.Entries.Item(i)
                Next
                totSection = 0
                totSection = MainModule.ScanControl.GetTotSection(CShort(ClassInfo.SSID), CShort(Val(ClassInfo.SubjectCode)), ClassInfo.LevelCode, ClassInfo.StdSuffix, CShort(Val(ClassInfo.KeyOne)), _
                                                CShort(Val(ClassInfo.KeyTwo)), ClassInfo.ClassType)

                iTotMergeClass = 0
                If ClassInfo.ClassType = "C" Then
                    ' Only class sessions count other classes that share the key; for other types
                    ' the count stays 0.
                    iTotMergeClass = LoadClassList()
                End If

                MainModule.LogMessage("+clsClassUIlib:~  oTORRERO8RptLIB._udtPARAMS start to assign values ")
                With objReportLIB._udtPARAMS
                    .INIFileName = MainModule.Settings.IniPath

                    .DataBaseName = MainModule.Settings.DatabasePath
                    .AppID = MainModule.Settings.ModuleCode
                    .AppTitle = MainModule.Settings.AppTitle & " " & Application.ProductVersion
                    .AppPath = MainModule.Settings.ReportTemplatePath

                    .ReportPath = MainModule.Settings.ReportFolder
                    .ImageStorePath = MainModule.Settings.ImageFolder

                    .Year = ClassInfo.SubjectCode
                    .SessionNo = ClassInfo.SSID
                    .SessionName = ClassInfo.ClassSuffix

                    .colSTUDINFO = colSTUDINFO
                    .SchoolLevelPrefix = MainModule.Settings.SchoolLevelPrefix
                    .StudentLevel = ClassInfo.LevelCode
                    .SchoolClassPrefix = MainModule.Settings.SchoolClassPrefix
                    .StudentClass = ClassInfo.StdSuffix
                    .StudentClassType = ClassInfo.ClassType
                    ' Batch was set by refreshStatusBar from the focused row.
                    .StudentNoType = ClassInfo.Batch

                    .StudentSubject = ""
                    .StudentTest = ""
                    .screenPercentage = MainModule.Settings.Retries
                    ' Virtual sessions leave subject and test empty. Enhanced sessions fill each
                    ' only when its code is non-zero, and their KeyOne and KeyTwo are empty after
                    ' selection, so Val gives 0. Class sessions always send "code-name".
                    If .StudentClassType = "C" Or .StudentClassType = "S" Then
                        If .StudentClassType = "S" Then 'enhance virtual class for sbjt, test info
                            If Val(ClassInfo.KeyOne) = 0 Then
                                .StudentSubject = ""
                            Else
                                .StudentSubject = ClassInfo.KeyOne & "-" & MainModule.ScanControl.CodeName(1, ClassInfo.KeyOne)
                            End If
                            If Val(ClassInfo.KeyTwo) = 0 Then
                                .StudentTest = ""
                            Else
                                .StudentTest = ClassInfo.KeyTwo & "-" & MainModule.ScanControl.CodeName(2, ClassInfo.KeyTwo)
                            End If
                        Else
                            .StudentSubject = ClassInfo.KeyOne & "-" & MainModule.ScanControl.CodeName(1, ClassInfo.KeyOne)
                            .StudentTest = ClassInfo.KeyTwo & "-" & MainModule.ScanControl.CodeName(2, ClassInfo.KeyTwo)
                        End If
                    End If
                    .RecSourceRef = ClassInfo.ClassCode

                    .oForm = ofmRptMenu
                    .oListView = My.Forms.MainForm.lvwMain

                    .TotalRecordCount = ClassInfo.Seq
                    .AnswerKeyTimeStamp = MainModule.Questions.Title
                    .SectionNo = MainModule.Questions.Keys
                    .SectionName = MainModule.Questions.Notes
                    .TotSection = totSection
                    .TotMergeClass = iTotMergeClass
                    .oGridView = ofmRptMenu.SectionGrid

                    .Answer = MainModule.Questions.LabelList
                    .Correct = MainModule.Questions.ScoreA
                    .Wrong = MainModule.Questions.ScoreB
                    .Multiple = MainModule.Questions.ScoreC
                    .Blank = MainModule.Questions.ScoreD
                    .MaxNoOfQns = MainModule.Questions.Pages
                    .MaxActiveQns = MainModule.Questions.Columns
                    .MaxMarks = MainModule.Questions.Average
                    .FormImage = ClassInfo.ExtraKeys

                    .dblHighestQT = ClassInfo.HighestQuartile
                    .dblLowestQT = ClassInfo.LowestQuartile

                    'Virtual Class Survey Information
                    .TotSurvey = ClassInfo.Priority

                    ' For a survey the question count sent is the survey count instead of the
                    ' key's Pages.
                    If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then 'for virtual class
                        .MaxNoOfQns = CShort(.TotSurvey) 'assign totsurvey into maxnoofqns
                    End If
                    .MaxQuestionOnForm = MainModule.Settings.MaxQuestionsPerForm
                End With
                MainModule.LogMessage("+clsClassUIlib: oTORRERO8RptLIB._udtPARAMS  assignment done:  oTORRERO8RptLIB.Print // here go to dll")
                objReportLIB.AQLog_FN_assignvalue(MainModule.AqLogPath, MainModule.Settings.SlogMode)
                objReportLIB.Print()
                MainModule.LogMessage("+clsClassUllib: GenerateRpt: Aft- Print:")
                colSTUDINFO = Nothing
                If objReportLIB IsNot Nothing Then
                    objReportLIB.Dispose()
                End If
                objReportLIB = Nothing
            End If
            MainModule.LogMessage("+clsClassUllib: GenerateRpt: Print:x")

        Catch ex As Exception
            MainModule.LogMessage("clsClassUllib: GenerateRpt: ExError", ex, True)
            MainModule.WriteSupportLog("Print Start.." & ex.Message & ".." & ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The session dialogs of IClassUi all open the session dialog, as SessionController does: the
    ''' tree is rebuilt and the list cleared when the dialog set IsFirstRun.
    ''' </summary>
    Public Sub LoadFormSession(ByVal frmMain As MainForm) Implements IClassUi.LoadFormSession, IClassUi.LoadFormSessionLevel, IClassUi.LoadFormSessionSurvey
        Dim oForm As New SurveySessionForm
        If Not frmMain Is Nothing Then
            ' The dialog is modal, so IsFirstRun is read only after it closes.
            oForm.ShowDialog(frmMain.lvwMain)
            If IsFirstRun = True Then
                loadTVForYear(frmMain.tvwMain)
                frmMain.lvwMain.Items.Clear()
            End If
        End If
        oForm.Close()
    End Sub

    ''' <summary>
    ''' Answer keys belong to sessions, so the session presenter opens them.
    ''' </summary>
    Public Sub LoadAnswerKey(ByVal sName As String) Implements IClassUi.LoadAnswerKey
        ' The presenter is disposed as soon as the load returns.
        Using oSession As New SessionController
            oSession.LoadAnswerKey(sName)
        End Using
    End Sub

    ''' <summary>
    ''' Counts the classes at this level with the same subject and test that have scan data and an
    ''' answer key equal to the loaded one; the current class counts too when it qualifies. An
    ''' exception is logged and gives 0.
    ''' </summary>
    Friend Function LoadClassList() As Integer
        Dim objRecordset As New Recordset
        Dim tSSID As Long
        Dim iTotMergeClass As Integer = 0

        Try
            ' Subject and Test are matched against KeyOne and KeyTwo, the codes that
            ' TVAfterSelectEvent derived from the node text.
            If MainModule.RunQuery(objRecordset, "SELECT DISTINCT Yr,StudClass,Subject,Test FROM TSESSION " & _
               "WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & QuoteSql(ClassInfo.LevelCode) & "' AND " & _
               "Subject = '" & QuoteSql(ClassInfo.KeyOne) & "' AND Test = '" & QuoteSql(ClassInfo.KeyTwo) & "' AND " & _
               "ClassType = 'C'") Then
                Do While Not objRecordset.EOF

                    tSSID = GetSSID(objRecordset.Fields("Subject").Value, objRecordset.Fields("Test").Value, objRecordset.Fields("StudClass").Value)

                    If ScanDataExist(CShort(tSSID), objRecordset.Fields("StudClass").Value) Then
                        If SameAnskey(tSSID, objRecordset.Fields("StudClass").Value) Then
                            iTotMergeClass = iTotMergeClass + 1
                        End If
                    End If

                    objRecordset.MoveNext()
                Loop
                objRecordset.Close()
            End If
            objRecordset = Nothing
            Return iTotMergeClass
        Catch ex As Exception
            MainModule.LogMessage("clsClassUllib: LoadClassList: ExERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Takes SSID from the current row of the first match and returns 0 when RunQuery reports
    ''' false.
    ''' </summary>
    Public Function GetSSID(ByVal pSUBJECT As Short, ByVal pTEST As Short, _
                            ByVal pCLASS As String) As Integer
        Dim objRecordset As New Recordset
        Dim mSSID As Integer = 0
        If MainModule.RunQuery(objRecordset, "SELECT * FROM TSESSION " & _
                "WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & QuoteSql(ClassInfo.LevelCode) & "' AND " & _
                "StudClass = '" & QuoteSql(pCLASS) & "' AND Subject = '" & pSUBJECT & "' AND Test = '" & pTEST & "' AND " & _
                "ClassType = 'C'") Then
            mSSID = objRecordset.Fields("SSID").Value
        End If
        objRecordset.Close()
        objRecordset = Nothing
        Return mSSID
    End Function

    ''' <summary>
    ''' Two-argument form, separate from ScanControl.ScanDataExist; its result is exactly what
    ''' RunQuery returns for the query, scoped by the selected year and level.
    ''' </summary>
    Public Function ScanDataExist(ByVal pSSID As Short, ByVal pSTUDCLASS As String) As Boolean
        Dim objRecordset As New Recordset
        Dim strSQL As String
        Dim mExist As Boolean = False

        strSQL = "SELECT * " & _
                 "FROM SCANFORM " & _
                 "WHERE SSID = " & pSSID & " AND " & _
                       "Yr = " & Val(ClassInfo.SubjectCode) & " AND " & _
                       "StudLevel = '" & QuoteSql(ClassInfo.LevelCode) & "' AND " & _
                       "StudClass = '" & QuoteSql(pSTUDCLASS) & "'"
        If MainModule.RunQuery(objRecordset, strSQL) Then
            mExist = True
        End If

        objRecordset.Close()
        objRecordset = Nothing
        Return mExist
    End Function

    ''' <summary>
    ''' Starts as true and turns false at the first stored answer, section id or section name that
    ''' differs from MainModule.Questions for the same question number. Null section fields are not
    ''' compared, and a failed query counts as different.
    ''' </summary>
    Private Function SameAnskey(ByVal pSSID As Long, ByVal pCLASS As String) As Boolean
        Dim objRecordset As New Recordset
        Dim mSameAnskey As Boolean = True
        If MainModule.RunQuery(objRecordset, "SELECT * FROM ANSWERKEY " & _
                    "WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & QuoteSql(ClassInfo.LevelCode) & "' AND StudClass = '" & QuoteSql(pCLASS) & "' " & _
                         "AND SSID = " & pSSID & " AND ClassType = 'C'") Then
            Do While Not objRecordset.EOF
                If objRecordset.Fields("Answer").Value <> MainModule.Questions.LabelList(objRecordset.Fields("QuestionNo").Value) Then
                    mSameAnskey = False
                    Exit Do
                End If
                If Not IsDBNull(objRecordset.Fields("SECID").Value) Then
                    If objRecordset.Fields("SECID").Value <> MainModule.Questions.Keys(objRecordset.Fields("QuestionNo").Value) Then
                        mSameAnskey = False
                        Exit Do
                    End If
                End If
                If Not IsDBNull(objRecordset.Fields("SECName").Value) Then
                    If objRecordset.Fields("SECName").Value <> MainModule.Questions.Notes(objRecordset.Fields("QuestionNo").Value) Then
                        mSameAnskey = False
                        Exit Do
                    End If
                End If
                objRecordset.MoveNext()
            Loop
        Else
            mSameAnskey = False
        End If
        objRecordset.Close()
        objRecordset = Nothing
        Return mSameAnskey
    End Function

    ''' <summary>
    ''' Doubles single quotes so a value sits inside a quoted SQL literal, e.g. "O'Neil" becomes
    ''' "O''Neil"; numeric values passed through Val are concatenated without it.
    ''' </summary>
    Private Shared Function QuoteSql(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

End Class
