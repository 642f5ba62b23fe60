' Loads, scans, shows and saves answer keys for a class session on this form. The shared
' MainModule.Questions arrays carry the key between the database, the OMR reader or scanner, and
' AnswerListView. AssignAnsKey fills those arrays from the ANSWERKEY table and LoadClassAnsKey
' copies them into the list and edit boxes; a scan fills them through answerKeyWriter instead, and
' scanController2_OnDocComplete rebuilds the list from them. WriteAnsKey and LoadAssignedSections
' read the list rows back by sub-item index, so they all share one column order: section id,
' section name, question, answer, then four scores. The small database helpers bind values through
' NewCommand's positional parameters, while the loaders build SQL text with single quotes doubled.
Imports System.IO

Partial Public Class AnswerKeyForm
    Inherits System.Windows.Forms.Form

    ' ****************************************************************************
    ' * Sub Name: AssignAnsKey()
    ' * Purpose: Load the answer key of a session and class
    ' *
    ' * Parameters: pSSID, pClass
    ' *
    ' ****************************************************************************
    Public Sub AssignAnsKey(pSSID As Integer, pClass As String)
        Dim lRst As New ADODB.Recordset
        Dim strSQL As String
        Dim i As Int16


        Try
            ' The year, class type and level come from the shared MainModule.ClassInfo and only
            ' the session and class come from the arguments. Single quotes in text values are
            ' doubled so they stay inside their SQL literals. ORDER BY QuestionNo makes the first
            ' row read the lowest question number.
            strSQL = "SELECT * FROM ANSWERKEY WHERE Yr = " & Val(MainModule.ClassInfo.Year) & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' AND SSID = " & pSSID & " AND StudLevel = '" & Replace(MainModule.ClassInfo.LevelCode, "'", "''") & "' AND StudClass = '" & Replace(pClass, "'", "''") & "' ORDER BY QuestionNo"

            ' Every slot from 1 to MaxQuestionsPerForm is reset first. Questions missing from the
            ' new key, or a query that returns no rows, therefore leave blank entries rather than
            ' values of the previous key.
            With MainModule.Questions
                For i = 1 To MainModule.Settings.MaxQuestionsPerForm
                    .Ids(i) = 0
                    .ScoreA(i) = 0.0!
                    .ScoreB(i) = 0.0!
                    .ScoreC(i) = 0.0!
                    .ScoreD(i) = 0.0!

                    .LabelList(i) = ""
                    .Keys(i) = ""
                    .Notes(i) = ""
                Next

                .Remark = ""
                .Pages = 0
                .Columns = 0
                .Average = 0.0!
                .Title = ""
                .IsActive = False

                ' When RunQuery reports failure, the loop is skipped and the cleared arrays stay
                ' as they are.
                If MainModule.RunQuery(lRst, strSQL) Then
                    Do While lRst.EOF <> True
                        ' Each row is stored at the array position equal to its QuestionNo. A
                        ' question number beyond the bounds of the Questions arrays raises an
                        ' exception, which ends the load in the Catch block with the arrays only
                        ' partly filled.
                        i = lRst.Fields("QuestionNo").Value

                        .Ids(i) = i
                        .LabelList(i) = ""

                        ' Text columns are trimmed and copied only when not null. A null answer
                        ' keeps the blank set just above, and null section fields keep the blank
                        ' from the reset loop.
                        If Not IsDBNull(lRst.Fields("Answer").Value) Then .LabelList(i) = lRst.Fields("Answer").Value.Trim()
                        If Not IsDBNull(lRst.Fields("SECID").Value) Then .Keys(i) = lRst.Fields("SECID").Value.Trim()
                        If Not IsDBNull(lRst.Fields("SECName").Value) Then .Notes(i) = lRst.Fields("SECName").Value.Trim()

                        ' The four score columns are assigned without a null check, so they must
                        ' hold numbers in every row.
                        .ScoreA(i) = lRst.Fields("CorrectScore").Value
                        .ScoreB(i) = lRst.Fields("WrongScore").Value
                        .ScoreC(i) = lRst.Fields("MultipleScore").Value
                        .ScoreD(i) = lRst.Fields("BlankScore").Value

                        ' Only answered questions count toward the maximum score: Average sums
                        ' their CorrectScore and Columns counts them, while any blank answer sets
                        ' IsActive. For rows 1, 2, 3 with answers A, blank, C and correct scores
                        ' 1, 1, 2, Average ends at 3, Columns at 2 and IsActive at True.
                        If .LabelList(i).Trim() <> "" Then
                            .Average += lRst.Fields("CorrectScore").Value
                            .Columns += 1
                        Else
                            .IsActive = True
                        End If

                        ' Title is taken once, from the first row read, which is the lowest
                        ' question. A null DateScanned there falls back to the current time,
                        ' formatted day first.
                        If .Title = "" Then
                            If IsDBNull(lRst.Fields("DateScanned").Value) = True Then
                                .Title = Format(Now, "dd/MM/yyyy HH:mm:ss")
                            Else
                                .Title = Format(lRst.Fields("DateScanned").Value, "dd/MM/yyyy HH:mm:ss")
                            End If
                        End If

                        lRst.MoveNext()
                    Loop
                End If

                ' Pages records the row count of the query, which LoadClassAnsKey uses as the
                ' number of positions to show.
                .Pages = lRst.RecordCount
                lRst.Close()
            End With

            lRst = Nothing
        Catch ex As Exception
            Call MainModule.LogMessage("-@- frmAnsKey:  AssignAnsKey: EXERROR ")
            Call MainModule.LogMessage("", ex, True)
        Finally
            ' Closes the recordset only when it is still open, which covers an exception thrown
            ' before the Close in the Try block.
            If lRst IsNot Nothing AndAlso (lRst.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then lRst.Close()
        End Try
    End Sub

    ' ****************************************************************************
    ' * Sub Name: LoadClassAnsKey()
    ' * Purpose: Load class current answer key
    ' *
    ' ****************************************************************************
    Private Sub LoadClassAnsKey()
        Try
            ' Nothing on the form changes when the last AssignAnsKey found no rows. Positions 1 to
            ' Pages are read, so the list matches the loaded key only when its question numbers
            ' run from 1 up to the row count without gaps.
            If MainModule.Questions.Pages > 0 Then
                With AnswerListView.Items
                    Call .Clear()
                    SecondComboBox.Items.Clear()
                    FirstComboBox.Items.Clear()
                    For i As Int16 = 1 To MainModule.Questions.Pages
                        ' Each row is laid out as section id, section name, question number,
                        ' answer and the four scores. WriteAnsKey and LoadAssignedSections read
                        ' this same order back by sub-item index.
                        .Add(MainModule.Questions.Keys(i))
                        With .Item(i - 1).SubItems
                            .Add(MainModule.Questions.Notes(i))
                            .Add(MainModule.Questions.Ids(i))
                            .Add(MainModule.Questions.LabelList(i))
                            .Add(Format(MainModule.Questions.ScoreA(i), "0.00"))
                            .Add(Format(MainModule.Questions.ScoreB(i), "0.00"))
                            .Add(Format(MainModule.Questions.ScoreC(i), "0.00"))
                            .Add(Format(MainModule.Questions.ScoreD(i), "0.00"))

                            ' Both combo boxes list the positions 1 to Pages and start at 1.
                            SecondComboBox.Items.Add(i)
                            FirstComboBox.Items.Add(i)
                        End With
                    Next

                    .Item(0).Selected = True
                    .Item(0).Focused = True
                End With

                SecondComboBox.Text = 1
                FirstComboBox.Text = 1

                ' Highlight
                With AnswerListView.FocusedItem
                    ' SubItems(0) is the item's own text, so index 3 is the answer and indexes 4
                    ' to 7 are the correct, wrong, multiple and blank scores of the first row,
                    ' which was just focused.
                    NameTextBox.Text = .SubItems(3).Text
                    AnswerTextBox.Text = .SubItems(4).Text
                    WrongTextBox.Text = .SubItems(5).Text
                    MTextBox.Text = .SubItems(6).Text
                    BTextBox.Text = .SubItems(7).Text
                End With

                ' Average is the sum built in AssignAnsKey from answered questions only.
                CheckLabel.Text = "Maximum Score : " & MainModule.Questions.Average
                OptionCheck.Checked = MainModule.Questions.IsActive

                If AnswerListView.Items.Count > 0 Then
                    ' Sections Summary
                    SectionGroup.Visible = True
                    ' The form grows so the section group shows below the list.
                    Me.Height = SectionGroup.Bottom + SectionGroup.Height + 20

                    Dim pNoOfSections As Integer = 0
                    ' The session, subject and test numbers are taken with Val from the first
                    ' three characters of their label and combo texts, so a text such as "012
                    ' Maths" gives 12.
                    pNoOfSections = MainModule.ScanControl.GetTotSection(Val(Microsoft.VisualBasic.Left(ThirdLabel.Text, 3)), Val(MainModule.ClassInfo.Year), MainModule.ClassInfo.LevelCode, MainModule.ClassInfo.StdSuffix, Val(Microsoft.VisualBasic.Mid(SubjectComboBox.Text, 1, 3)), Val(Microsoft.VisualBasic.Mid(TestComboBox.Text, 1, 3)), MainModule.ClassInfo.ClassType)
                    ScoreLabel.Text = "Total Section : " & pNoOfSections

                    ' With sections set, the section id and name columns get the baseLeft and
                    ' baseTop widths and the section score option is checked, which shows its
                    ' button through chkSectionScore_CheckedChanged. With no sections, both
                    ' columns are hidden at width 0.
                    If pNoOfSections > 0 Then
                        AnswerListView.Columns(0).Width = baseLeft
                        AnswerListView.Columns(1).Width = baseTop
                        SectionScoreCheck.Checked = True
                    Else
                        SectionScoreCheck.Checked = False
                        AnswerListView.Columns(0).Width = 0
                        AnswerListView.Columns(1).Width = 0
                    End If
                Else
                    ' Sections Summary
                    SectionGroup.Visible = False
                    Me.Height = 646

                    AnswerListView.Columns(0).Width = 0
                    AnswerListView.Columns(1).Width = 0
                End If
            End If

        Catch ex As Exception
            Call MainModule.LogMessage("-@- frmAnsKey:  LoadClassAnsKey(): EXERROR ")
            Call MainModule.LogMessage("", ex, True)
        End Try
    End Sub


    ' ****************************************************************************
    ' * Sub Name: LoadSectionNoAndName()
    ' *
    ' ****************************************************************************
    Private Sub LoadSectionNoAndName()
        Dim lRst As New ADODB.Recordset
        Dim strSQL As String = ""
        Dim strSectionId() As String
        Dim strSectionName() As String
        Dim pSubject As Int16 = Val(Microsoft.VisualBasic.Left(SubjectComboBox.Text, 3))
        Dim pTest As Int16 = Val(Microsoft.VisualBasic.Left(TestComboBox.Text, 3))
        Dim pCtr As Int16
        Dim pSSID As Integer


        Try
            ' The session number comes from the first three characters of ThirdLabel, in the same
            ' way as the subject and test values above.
            pSSID = Val(Microsoft.VisualBasic.Left(ThirdLabel.Text, 3))

            With ScanListView.Items
                Call .Clear()

                ' A new sorter is attached before the list is filled, so the sort after loading
                ' uses column 0 in ascending order.
                Me.currentSession = New ListViewColumnSorter
                Me.ScanListView.ListViewItemSorter = Me.currentSession

                ' Class type C filters by class, subject and test as well. Type S adds only the
                ' level. Any other type filters by year, type and session alone.
                If MainModule.ClassInfo.ClassType = "C" Then
                    strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(MainModule.ClassInfo.SubjectCode) & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' AND StudLevel = '" & Replace(MainModule.ClassInfo.LevelCode, "'", "''") & "' AND SSID = " & pSSID & " AND StudClass = '" & Replace(MainModule.ClassInfo.StdSuffix, "'", "''") & "' AND Subject = '" & pSubject & "' AND Test = '" & pTest & "' "
                ElseIf MainModule.ClassInfo.ClassType = "S" Then
                    strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(MainModule.ClassInfo.SubjectCode) & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' AND StudLevel = '" & Replace(MainModule.ClassInfo.LevelCode, "'", "''") & "' AND SSID = " & pSSID
                Else
                    strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(MainModule.ClassInfo.SubjectCode) & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' AND SSID = " & pSSID
                End If

                If MainModule.RunQuery(lRst, strSQL) Then
                    ' Rows with a null or empty SECID, or a null or empty SECName, are skipped.
                    ' The first row that has both fills the list and ends the loop with Exit Do.
                    Do While lRst.EOF <> True
                        If IsDBNull(lRst.Fields("SECID").Value) Then
                            Call lRst.MoveNext()
                        Else
                            If lRst.Fields("SECID").Value <> "" Then
                                ' Both strings are split on "|" and the loop always leaves out the
                                ' last id part; for a string ending in a separator, such as
                                ' "1|2|", that is the empty part, leaving 1 and 2. The name list
                                ' is indexed with the same counter, so it must have at least as
                                ' many parts, otherwise the exception ends in the Catch block.
                                strSectionId = Split(lRst.Fields("SECID").Value, "|", -1, CompareMethod.Text)

                                If IsDBNull(lRst.Fields("SECName").Value) = False Then
                                    If lRst.Fields("SECName").Value <> "" Then
                                        strSectionName = Split(lRst.Fields("SECName").Value, "|", -1, CompareMethod.Text)

                                        For pCtr = 0 To strSectionId.Length - 2
                                            .Add(strSectionId(pCtr))
                                            With .Item(pCtr).SubItems
                                                .Add(strSectionName(pCtr))
                                            End With
                                        Next

                                        If .Count > 0 Then
                                            Me.currentSession.SortColumn = 0
                                            ' Set the sort order to ascending by default.
                                            Me.currentSession.Order = SortOrder.Ascending
                                            ' Perform the sort with these new sort options.
                                            Call Me.ScanListView.Sort()

                                            .Item(0).Selected = True
                                            .Item(0).Focused = True
                                        End If

                                        Exit Do
                                    Else
                                        Call lRst.MoveNext()
                                    End If
                                Else
                                    Call lRst.MoveNext()
                                End If
                            Else
                                Call lRst.MoveNext()
                            End If
                        End If
                    Loop
                End If
            End With

            lRst.Close()
            lRst = Nothing
        Catch ex As Exception
            Call MainModule.LogMessage("-@- frmAnsKey:  LoadSectionNoAndName(): EXERROR ")
            Call MainModule.LogMessage("", ex, True)
        End Try


    End Sub


    ' ****************************************************************************
    ' * Sub Name: LoadAssignedSections()
    ' * Purpose: List of sections assigned on the answer key
    ' *
    ' ****************************************************************************
    Private Sub LoadAssignedSections()
        Try
            With ResultListView.Items
                Call .Clear()

                ' Adds one row per answer key row. The question number from sub-item 2 becomes the
                ' row text and the section id from the item text becomes its sub-item, so the
                ' result list mirrors AnswerListView's current rows.
                For i As Int16 = 0 To AnswerListView.Items.Count - 1
                    .Add(AnswerListView.Items(i).SubItems(2).Text)
                    .Item(i).SubItems.Add(AnswerListView.Items(i).Text)
                Next
            End With

        Catch ex As Exception
            Call MainModule.LogMessage("-@- frmAnsKey:  LoadAssignedSections(): EXERROR ")
            Call MainModule.LogMessage("", ex, True)
        End Try
    End Sub


    ' ****************************************************************************
    ' * Sub Name: lvwANSKEY_MouseDoubleClick()
    ' * Purpose: Show the scanned image of the answer key.
    ' *
    ' * Parameters: sender, e
    ' *
    ' ****************************************************************************
    Private Sub lvwANSKEY_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AnswerListView.MouseDoubleClick
        ' The current image folder and ClassInfo.Year are saved here so the Finally block can put
        ' them back after the viewer closes.
        Dim pTempOMRFolderPath As String = MainModule.Settings.ImageFolder
        Dim pTempFolderPath As String = MainModule.ClassInfo.Year
        Dim fInfo As FileInfo

        Try
            ' Image Name
            If MainModule.Questions.Remark.Trim() <> "" Then
                ' Remark holds the full path of the key's image, as set by ScanNow and stored by
                ' WriteAnsKey in FormPg1.
                fInfo = New FileInfo(MainModule.Questions.Remark.Trim())
                If Not fInfo Is Nothing Then
                    ' ImageFolder, TempFolder and ExtraKeys are shared settings. They are pointed
                    ' at the key image only while the viewer is open, and the Finally block puts
                    ' them back.
                    MainModule.Settings.ImageFolder = MainModule.EnsureTrailingSlash(fInfo.DirectoryName)
                    MainModule.ClassInfo.Year = ""
                    MainModule.ClassInfo.ExtraKeys(0) = fInfo.Name
                    MainModule.ClassInfo.ExtraKeys(1) = ""

                    ' ShowDialog blocks until the viewer closes, so the borrowed settings stay in
                    ' place for as long as it is open.
                    My.Forms.PageViewerForm.ShowDialog(Me)
                End If
            Else
                Call MessageBox.Show("Image file path is blank.")
                Call MainModule.LogMessage("Image file path is blank.")
            End If
        Catch ex As Exception
            Call MessageBox.Show(ex.Message)
            Call MainModule.LogMessage("-@- lvwA_MouseDoubleClick", ex, True)
        Finally
            ' Reading My.Forms.PageViewerForm creates a default instance if none exists, so this
            ' dispose and reset run on every path and the next open starts from a new form. The
            ' two extra keys are blanked, not restored to what they held before.
            My.Forms.PageViewerForm.Dispose()
            My.Forms.PageViewerForm = Nothing

            MainModule.Settings.ImageFolder = pTempOMRFolderPath
            MainModule.ClassInfo.Year = pTempFolderPath
            MainModule.ClassInfo.ExtraKeys(0) = ""
            MainModule.ClassInfo.ExtraKeys(1) = ""
        End Try

    End Sub


    ' ****************************************************************************
    ' * Sub Name: btnViewScan_Click()
    ' *
    ' * Parameters: sender, e
    ' *
    ' ****************************************************************************
    Private Sub btnViewScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewScanButton.Click
        Dim fInfo As FileInfo
        Dim pTempFolderPath As String

        Try
            ' Only the two OMR document models open a folder; any other scanner model does nothing
            ' here.
            If MainModule.Settings.ScannerModel.Trim = "Document - Scan" Then
                fInfo = New FileInfo(MainModule.Settings.ScanFilePath)
                ' The scan output folder is the FormName followed by "_files", placed beside the
                ' ScanFilePath file; ScanNow takes the key image from this same folder.
                pTempFolderPath = MainModule.EnsureTrailingSlash(fInfo.DirectoryName) & MainModule.Settings.FormName.Trim() & "_files\"
                ' The path is quoted so spaces survive. Its trailing backslash is trimmed because
                ' a backslash just before the closing quote can be read as escaping it.
                Call System.Diagnostics.Process.Start("explorer.exe", """" & pTempFolderPath.TrimEnd("\"c) & """")
            ElseIf MainModule.Settings.ScannerModel.Trim = "Document - Import" Then
                Call System.Diagnostics.Process.Start("explorer.exe", """" & MainModule.Settings.ImportPath.TrimEnd("\"c) & """")
            End If
        Catch ex As Exception
            Call MainModule.LogMessage("-@- btnViewScan~ ", ex, True)
        End Try

    End Sub

    ' ****************************************************************************
    ' * Sub Name: NewCommand()
    ' * Purpose: A command on MainDb with the values bound to its "?" marks, in order
    ' *
    ' ****************************************************************************
    Private Function NewCommand(ByVal pSQL As String, ByVal ParamArray pValues() As Object) As ADODB.Command
        ' Assigning to the function name sets the return value. Values are appended in order, one
        ' per "?" mark, each with size 255: strings bind as adVarWChar, dates as adDate, and
        ' anything else as adDouble, including the Double from Val and Integer session ids.
        ' Callers wrap subject and test numbers in CStr so they bind and compare as text.
        NewCommand = New ADODB.Command
        NewCommand.ActiveConnection = MainModule.MainDb
        NewCommand.CommandText = pSQL
        For Each v As Object In pValues
            NewCommand.Parameters.Append(NewCommand.CreateParameter("", If(TypeOf v Is String, ADODB.DataTypeEnum.adVarWChar, If(TypeOf v Is Date, ADODB.DataTypeEnum.adDate, ADODB.DataTypeEnum.adDouble)), ADODB.ParameterDirectionEnum.adParamInput, 255, v))
        Next
    End Function

    ' ****************************************************************************
    ' * Sub Name: PopulateClasses()
    ' * Purpose: List the classes of the level as "CLASS <name>"; callers read the
    ' *          class name from the seventh character
    ' *
    ' ****************************************************************************
    Private Sub PopulateClasses()
        Dim rs As New ADODB.Recordset
        SectionCheckedList.Items.Clear()
        ' Only class type C classes of the current level are listed, with the year taken by Val
        ' from ClassInfo.SubjectCode. The "CLASS " prefix is six characters long, which is why
        ' ClearTSecData reads the name with Mid from position 7.
        rs.Open(NewCommand("SELECT DISTINCT StudClass FROM STUDCLASS WHERE Yr = ? AND StudLevel = ? AND ClassType = 'C' ORDER BY StudClass", Val(MainModule.ClassInfo.SubjectCode), MainModule.ClassInfo.LevelCode))
        Do Until rs.EOF
            SectionCheckedList.Items.Add("CLASS " & rs.Fields(0).Value)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ' ****************************************************************************
    ' * Sub Name: AnsKeyFound()
    ' * Purpose: Whether the class's session of this subject and test has a key
    ' *
    ' ****************************************************************************
    Private Function AnsKeyFound(ByVal pSUBJECT As Short, ByVal pTEST As Short, ByVal pCLASS As String) As Boolean
        Dim rs As New ADODB.Recordset
        ' The session id is looked up through ScanControl.GetSSID for the subject, test and class.
        ' The key counts as found when at least one ANSWERKEY row matches; EOF straight after
        ' opening means there are no rows.
        rs.Open(NewCommand("SELECT SSID FROM ANSWERKEY WHERE Yr = ? AND StudLevel = ? AND StudClass = ? AND ClassType = 'C' AND SSID = ?", Val(MainModule.ClassInfo.SubjectCode), MainModule.ClassInfo.LevelCode, pCLASS, MainModule.ScanControl.GetSSID(pSUBJECT, pTEST, pCLASS)))
        AnsKeyFound = Not rs.EOF
        rs.Close()
    End Function

    ' ****************************************************************************
    ' * Sub Name: MaxUsedSSID()
    ' * Purpose: The highest SSID of the class's sessions, 0 when it has none
    ' *
    ' ****************************************************************************
    Private Function MaxUsedSSID(ByVal pCLASS As String) As Long
        Dim rs As New ADODB.Recordset
        rs.Open(NewCommand("SELECT MAX(SSID) FROM TSESSION WHERE Yr = ? AND StudLevel = ? AND StudClass = ? AND ClassType = 'C'", Val(MainModule.ClassInfo.SubjectCode), MainModule.ClassInfo.LevelCode, pCLASS))
        ' MAX over no rows returns null, and in that case the Long return value keeps its default
        ' of 0.
        If Not IsDBNull(rs.Fields(0).Value) Then MaxUsedSSID = rs.Fields(0).Value
        rs.Close()
    End Function

    ' ****************************************************************************
    ' * Sub Name: SaveSSEntry()
    ' * Purpose: Add the class session of this subject and test unless it exists
    ' *
    ' ****************************************************************************
    Private Sub SaveSSEntry(ByVal pYEAR As String, ByVal pSSID As Integer, ByVal pLEVEL As String, ByVal pCLASS As String, ByVal pSUBJECT As Short, ByVal pTEST As Short)
        Dim rs As New ADODB.Recordset
        ' The select and the insert use the same values, with subject and test as text, so a
        ' second call with equal arguments finds the row and inserts nothing. The new row gets no
        ' section fields.
        rs.Open(NewCommand("SELECT SSID FROM TSESSION WHERE Yr = ? AND ClassType = 'C' AND SSID = ? AND StudLevel = ? AND StudClass = ? AND Subject = ? AND Test = ?", Val(pYEAR), pSSID, pLEVEL, pCLASS, CStr(pSUBJECT), CStr(pTEST)))
        If rs.EOF Then NewCommand("INSERT INTO TSESSION (SSID,Yr,StudLevel,StudClass,Subject,Test,ClassType) VALUES (?,?,?,?,?,?,'C')", pSSID, Val(pYEAR), pLEVEL, pCLASS, CStr(pSUBJECT), CStr(pTEST)).Execute()
        rs.Close()
    End Sub

    ' ****************************************************************************
    ' * Sub Name: WriteAnsKey()
    ' * Purpose: Insert the listed key as the class's key of session pSSID; the
    ' *          callers delete the old rows first
    ' *
    ' ****************************************************************************
    Private Sub WriteAnsKey(ByVal pLVW As ListView, ByVal pSSID As Integer, ByVal pCLASS As String, ByVal pPrompt As Boolean)
        ' One timestamp is taken before the loop, so every row of the key gets the same
        ' DateScanned, which AssignAnsKey later shows as the key's title.
        Dim dtDateScanned As Date = Now
        ' Each list row becomes one ANSWERKEY row. The section id goes through Val and then CStr,
        ' so "03" is stored as "3" and a blank id as "0". Question and scores go through Val, and
        ' FormPg1 gets Remark & "", so Nothing is stored as an empty string.
        For Each item As ListViewItem In pLVW.Items
            ' Columns: section id, section name, question, answer, then the four scores.
            NewCommand("INSERT INTO ANSWERKEY (SECID,SECName,SSID,ClassType,Yr,StudLevel,StudClass,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,DateScanned,FormPg1) VALUES (?,?,?,'C',?,?,?,?,?,?,?,?,?,?,?)", _
                CStr(Val(item.Text)), item.SubItems(1).Text, pSSID, Val(MainModule.ClassInfo.SubjectCode), MainModule.ClassInfo.LevelCode, pCLASS, Val(item.SubItems(2).Text), item.SubItems(3).Text, _
                Val(item.SubItems(4).Text), Val(item.SubItems(5).Text), Val(item.SubItems(6).Text), Val(item.SubItems(7).Text), dtDateScanned, MainModule.Questions.Remark & "").Execute()
        Next
        If pPrompt Then MessageBox.Show(" Answer Key Saved.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ' ****************************************************************************
    ' * Sub Name: ClearTSecData()
    ' * Purpose: Clear the section setting of the checked classes' sessions of this
    ' *          subject and test before it is written again
    ' *
    ' ****************************************************************************
    Private Sub ClearTSecData()
        ' Every checked class gets its section id and name blanked across all its type C sessions
        ' of the current subject and test, whatever their SSID. Mid from position 7 drops the
        ' "CLASS " prefix added by PopulateClasses, and subject and test are the Val of the first
        ' three combo characters turned into text.
        For p As Short = 0 To SectionCheckedList.Items.Count - 1
            If SectionCheckedList.GetItemChecked(p) Then
                NewCommand("UPDATE TSESSION Set SECID = '', SECName = '' WHERE Yr = ? AND StudLevel = ? AND StudClass = ? AND Subject = ? AND Test = ? AND ClassType = 'C'", _
                    Val(MainModule.ClassInfo.SubjectCode), MainModule.ClassInfo.LevelCode, Mid(SectionCheckedList.Items(p), 7).Trim, CStr(Val(Strings.Left(SubjectComboBox.Text, 3))), CStr(Val(Strings.Left(TestComboBox.Text, 3)))).Execute()
            End If
        Next
    End Sub

    ' ****************************************************************************
    ' * Sub Name: ScanNow()
    ' * Purpose: Read the answer key sheet: from the OMR tool's CSV for the models
    ' *          "Document - Import" / "Document - Scan", else from the scanner,
    ' *          whose events fill the list
    ' *
    ' ****************************************************************************
    Private Sub ScanNow()
        ' Extensions of the data, index and image files named after the application number; all
        ' three are deleted before each scanner run.
        Dim sLOCALPATH() As String = {".dat", ".ndx", ".tif"}
        Dim bImport As Boolean = MainModule.Settings.ScannerModel.Trim = "Document - Import"
        ' An import reads forms from ImportPath and writes to OutputPath, while a scan writes to
        ' ScanOutputPath. The blank check below tests the import source for imports and the output
        ' folder for scans.
        Dim sOutPath As String = If(bImport, MainModule.Settings.OutputPath, MainModule.Settings.ScanOutputPath)
        Dim sCSV As String
        Try
            If bImport Or MainModule.Settings.ScannerModel.Trim = "Document - Scan" Then
                If If(bImport, MainModule.Settings.ImportPath, sOutPath).Trim = "" Then
                    MessageBox.Show("The form " & If(bImport, "import", "output") & " path is blank. Please set it at Scanner Configuration.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                SetButton(False)
                Cursor.Current = Cursors.WaitCursor
                ' Files of the last run are deleted before the scan.
                If Not MainModule.Settings.BatchDebug And Directory.Exists(MainModule.EnsureTrailingSlash(sOutPath)) Then
                    For Each f As String In Directory.GetFiles(MainModule.EnsureTrailingSlash(sOutPath))
                        File.Delete(f)
                    Next
                End If
                Session = New OmrProcessor
                ' Both import and scan return whether processing worked. The result CSV is then
                ' read from the output folder, under the file name held in ReportLanguage for
                ' imports and in BackupPath for scans.
                If If(bImport, Session.ImportFormData(MainModule.Settings.ImportPath), Session.ScanFormData(sOutPath)) Then
                    sCSV = sOutPath & "\" & If(bImport, MainModule.Settings.ReportLanguage, MainModule.Settings.BackupPath)
                    ' fileValidation returns an empty string when the CSV is usable and "001" when
                    ' there was no file output, as the message below reports. The CSV text is read
                    ' only when it passed.
                    Dim rsok As String = Session.fileValidation(sCSV)
                    If rsok.Trim = "" Then ScanTextBox.Text = Session.readCSVFile(sCSV)
                    If rsok.Trim = "" And ScanTextBox.Text.Trim <> "" Then
                        MainModule.Questions.Remark = ""
                        MainModule.ClassInfo.ExtraKeys(0) = ""
                        MainModule.ClassInfo.ExtraKeys(1) = ""
                        ' The positions of the answers and barcode fields are found from the CSV
                        ' header, then the key is built into the shared Questions arrays from the
                        ' semicolon-separated text.
                        Dim xANSWERS As Integer = Session.getStartPositionByHeader(Session.csvHeaderLine, "answers", ";")
                        Dim xBARCODE As Integer = Session.getStartPositionByHeader(Session.csvHeaderLine, "Barcode", ";")
                        answerKeyWriter.InitAnswerKey()
                        answerKeyWriter.AssignOMRAnsKey(ScanTextBox.Text.Trim, xANSWERS, xBARCODE, ";")
                        rsok = Session.fileDataValidation(ScanTextBox.Text.Trim, xANSWERS, xBARCODE, ";"c)
                        ' Validation results other than "001" are appended to Questions.Subject,
                        ' which serves as the error text; ValidateAnsKey supplies it only while it
                        ' is still empty. A non-empty Subject makes scanController2_OnDocComplete
                        ' reject the key.
                        If rsok <> "" And rsok <> "001" Then MainModule.Questions.Subject &= "Answer key is " & rsok.ToLower & " " & vbNewLine
                        If MainModule.Questions.Subject = "" Then MainModule.Questions.Subject = answerKeyWriter.ValidateAnsKey(Me)

                        ' The key's page image is moved into the image folder's AnswerKey folder
                        ' under a new name.
                        Dim fi As New FileInfo(ScanTextBox.Text.Trim.Split(";"c)(0).Trim)
                        If Not bImport Then fi = New FileInfo(MainModule.EnsureTrailingSlash(New FileInfo(MainModule.Settings.ScanFilePath).DirectoryName) & MainModule.Settings.FormName.Trim & "_files\" & fi.Name)
                        Directory.CreateDirectory(MainModule.EnsureTrailingSlash(MainModule.Settings.ImageFolder) & "AnswerKey\")
                        MainModule.Settings.ImagePath = MainModule.EnsureTrailingSlash(fi.DirectoryName)
                        ' ImagePath becomes the image's folder, and the copy below reads ImagePath
                        ' plus the name returned by RenameImageFName, so a file with that new name
                        ' must be in that folder at this point.
                        Dim sName As String = answerKeyWriter.RenameImageFName(fi.Name.Replace(fi.Extension, ""), fi.Extension) & fi.Extension
                        MainModule.Questions.Remark = MainModule.EnsureTrailingSlash(MainModule.Settings.ImageFolder) & "AnswerKey\" & sName
                        ' Copy with overwrite, then delete, moves the image and replaces any key
                        ' image already stored under the same name. Remark keeps the new path for
                        ' WriteAnsKey and for the double-click viewer.
                        File.Copy(MainModule.Settings.ImagePath & sName, MainModule.Questions.Remark, True)
                        File.Delete(MainModule.Settings.ImagePath & sName)
                        MainModule.ClassInfo.ExtraKeys(0) = sName
                        ' The completion handler, which does not use its argument, is called
                        ' directly with Nothing to show the key or its errors.
                        scanController2_OnDocComplete(Nothing)
                    Else
                        ' "001" reports no file output; any other failure, or an empty CSV,
                        ' reports no form captured.
                        MessageBox.Show("Form " & If(bImport, "import", "scan") & " completed with no " & If(rsok.Trim = "001", "file output.", "form captured."), "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("Form " & If(bImport, "import", "scan") & " processed with error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                SetButton(True)
            Else
                ' Buttons stay disabled for the scanner session. After a successful Scan,
                ' scanController2_SessionComplete turns them back on and clears CurrentSession.
                ' The application number read from the INI file names the three data files deleted
                ' below, and every file in ImagePath is removed as well.
                MainModule.CurrentSession = New ScanToolsPlusLink.SessionInfoClass
                ScanManager.SetClientWindowHandle(CInt(Me.Handle))
                SetButton(False)
                ScanManager.SetKernelErrorMode(0)
                With MainModule.Settings
                    .AppNumber = MainModule.ReadIni("STPLink83", "STPAppNum")
                    scanController.ScanInitialise(ScanManager, MainModule.CurrentSession)
                    For ix As Short = 0 To 2
                        If File.Exists(.DataFilesPath & .AppNumber & sLOCALPATH(ix)) Then File.Delete(.DataFilesPath & .AppNumber & sLOCALPATH(ix))
                    Next
                    If Directory.Exists(.ImagePath) Then
                        For Each f As String In Directory.GetFiles(.ImagePath)
                            File.Delete(f)
                        Next
                    End If
                End With
                ' Scan blocks until the session ends; 1 means it failed.
                If scanController.Scan(ScanManager) = 1 Then SetButton(True)
            End If
        Catch ex As Exception
            ' Any failure re-enables the buttons. The Finally block restores the cursor on every
            ' path, including the early exit for a blank path.
            MessageBox.Show("Scan Error" & vbNewLine & ex.Message, "Scan Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            MainModule.LogMessage("-@- frmAnsKey: ScanNow: ", ex, True)
            SetButton(True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' For the sheet of this event, its data record is decoded into the Questions arrays and the
    ''' validation result replaces Questions.Subject, which OnDocComplete then checks. The sheet's
    ''' print string is cleared.
    ''' </summary>
    Private Sub scanController2_XPrint(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles scanController2.XPrint
        answerKeyWriter.AssignOMRAnsKey(ScanEventArgs.Document.DataRecordInNCSFormat, 70)
        MainModule.Questions.Subject = answerKeyWriter.ValidateAnsKey(Me)
        ScanEventArgs.Sheet.PrintString = ""
    End Sub

    ' ****************************************************************************
    ' * Sub Name: scanController2_OnDocComplete()
    ' * Purpose: Show the scanned key in the list, or its errors
    ' *
    ' ****************************************************************************
    Private Sub scanController2_OnDocComplete(ByVal oDOC As ScanToolsPlusLink.DocOutput) Handles scanController2.OnDocComplete
        ' Any text in Questions.Subject is treated as errors: they are shown in a dialog,
        ' IsFirstRun is set to False and the list keeps its previous contents.
        Dim sngMaxScore As Single = 0
        If MainModule.Questions.Subject.Trim <> "" Then
            Using frmMessage As New ScanErrorForm2
                frmMessage.MessageBox.Text = vbNewLine & "Scanned Answer Key Has The Following Errors :- " & vbNewLine & vbNewLine & MainModule.Questions.Subject & vbNewLine & "Form Rejected !!!"
                frmMessage.ShowDialog()
            End Using
            IsFirstRun = False
            Exit Sub
        End If
        ' Otherwise the list is rebuilt from positions 1 to Questions.Rows with a blank section id
        ' and name. The combo boxes list question ids here rather than positions.
        SecondComboBox.Items.Clear()
        FirstComboBox.Items.Clear()
        With AnswerListView.Items
            .Clear()
            For s As Short = 1 To MainModule.Questions.Rows
                .Add("")
                With .Item(.Count - 1).SubItems
                    .Add("")
                    .Add(CStr(MainModule.Questions.Ids(s)))
                    .Add(MainModule.Questions.LabelList(s))
                    .Add(Format(MainModule.Questions.ScoreA(s), "0.00"))
                    .Add(Format(MainModule.Questions.ScoreB(s), "0.00"))
                    .Add(Format(MainModule.Questions.ScoreC(s), "0.00"))
                    .Add(Format(MainModule.Questions.ScoreD(s), "0.00"))
                End With
                ' Unlike AssignAnsKey's Average, this maximum score adds the correct score of
                ' every question, answered or not. Scores 1, 1 and 2 with the middle answer blank
                ' give 4 here but 3 there.
                sngMaxScore += MainModule.Questions.ScoreA(s)
                SecondComboBox.Items.Add(MainModule.Questions.Ids(s))
                FirstComboBox.Items.Add(MainModule.Questions.Ids(s))
            Next
            ' Both statements belong to the single-line If, so an empty scan selects nothing and
            ' also hides the section group.
            If .Count > 0 Then .Item(0).Selected = True : .Item(0).Focused = True
            SectionGroup.Visible = .Count > 0
        End With
        CheckLabel.Text = "Maximum Score : " & sngMaxScore
        ' The section columns are hidden and the section score option is unchecked, which hides
        ' its button. The section lists are emptied because they describe the previous key.
        AnswerListView.Columns(0).Width = 0
        AnswerListView.Columns(1).Width = 0
        SectionScoreCheck.Checked = False
        ScanListView.Items.Clear()
        ResultListView.Items.Clear()
        RefreshInputBox()
        IsFirstRun = True
    End Sub

    ''' <summary>
    ''' Ends a scanner session: the buttons come back and the shared CurrentSession created in
    ''' ScanNow is released.
    ''' </summary>
    Private Sub scanController2_SessionComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles scanController2.SessionComplete
        SetButton(True)
        MainModule.CurrentSession = Nothing
    End Sub

    ''' <summary>
    ''' The section score button, and the section count label with it, show only while the option is
    ''' checked and the key has rows.
    ''' </summary>
    Private Sub chkSectionScore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SectionScoreCheck.CheckedChanged
        SectionScoreButton.Visible = SectionScoreCheck.Checked And AnswerListView.Items.Count > 0
        ScoreLabel.Visible = SectionScoreButton.Visible
    End Sub

    ' ****************************************************************************
    ' * Sub Name: btnSectionScore_Click()
    ' * Purpose: Open the section setting, which reads and writes this form's lists
    ' *
    ' ****************************************************************************
    Private Sub btnSectionScore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SectionScoreButton.Click
        ' The section form opens only for a non-empty key. Its caller label names this form, its
        ' session label copies ThirdLabel, and its section count and input boxes start blank.
        If AnswerListView.Items.Count > 0 Then
            With My.Forms.AnswerKeySectionForm
                .CallerNameLabel.Text = "frmAnsKey"
                .SessionLabel.Text = ThirdLabel.Text
                .TotalSectionLabel.Text = "Total Section : 0"
                .SectionNoTextBox.Text = ""
                .SectionNameTextBox.Text = ""
                .ShowDialog()
            End With
        End If
    End Sub

End Class
