Imports ADODB

Partial Public Class ClassManagementForm
    Inherits Form

#Region "SUB tvwMain_afterselect_coding"
    ''' <summary>
    ''' Turns a clicked tree node into form state. The node's ImageIndex decides the depth recorded
    ''' in _nodePath, which tab is shown, which text boxes are filled, and the values of _sessionId,
    ''' classType and levelCode. Index 0 is a top-level node, 2 and 8 sit one level down, and 3, 7
    ''' and 9 sit two levels down. The rename and delete handlers later read the values set here.
    ''' </summary>
    Private Sub tvwMain_afterselect_coding(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        ClassComboBox.DropDownStyle = ComboBoxStyle.DropDown

        LogMessage("+ " & eventCount & " time S:   CM:TVM:~  " & e.Node.Text)
        ' _deleteAction keeps the node's image index. ShowRenameOption and btnRenameOK treat 8 as
        ' a class rename and 0 as a level rename.
        _deleteAction = CShort(e.Node.ImageIndex)
        Select Case e.Node.ImageIndex
            Case 0 'Select ROOT
                ' _nodePath is depth|top index|child index|grandchild index, with "-" for unused
                ' parts. For example, grandchild 4 of child 1 of top node 2 gives "3|2|1|4".
                ' SetNode splits a string of this same shape.
                _nodePath = "1|" & e.Node.Index & "|-|-"
            Case 2, 8
                _nodePath = "2|" & e.Node.Parent.Index & "|" & e.Node.Index & "|-"
            Case 3, 7, 9
                _nodePath = "3|" & e.Node.Parent.Parent.Index & "|" & e.Node.Parent.Index & "|" & e.Node.Index
        End Select
        ' The year is read once here, and every branch below uses this copy.
        _yearText = YearChoiceListBox.Text

        ' This branch covers image indexes other than 0 and 8, so 2, 3, 7 and 9 all arrive here.
        ' Val reads only leading digits, so node text "012 Algebra" gives session 12, and text
        ' with no leading digits gives 0.
        If e.Node.ImageIndex <> 0 And e.Node.ImageIndex <> 8 Then
            _sessionId = CInt(Val(Strings.Left(e.Node.Text, 3)))
            _deleteAction = CShort(e.Node.ImageIndex)
            ' Indexes 3 and 7 fill the standard class tab, 9 fills the special tab, and the Else
            ' branch handles 2, a virtual session.
            If e.Node.ImageIndex <> 2 And e.Node.ImageIndex <> 9 Then
                DetailTextBox2.Text = _yearText

                ' The grandparent node is the level node. Its text is cut by the length of the
                ' trimmed level prefix. With a prefix that trims to 5 characters, "Level P4"
                ' becomes "P4". The prefix's contents are never compared.
                LevelTextBox.Text = Mid(e.Node.Parent.Parent.Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim
                levelCode = LevelTextBox.Text
                ' The class name is whatever follows the first "-" in the parent text, so "P4 - A"
                ' gives "A". With no "-", InStr returns 0, Mid starts at 1 and the whole parent
                ' text is kept.
                ClassNameTextBox.Text = Mid(e.Node.Parent.Text, InStr(e.Node.Parent.Text, "-", CompareMethod.Text) + 1).Trim
                ListLabel.Text = "Test Title : " & e.Node.Text
                LogMessage("+ " & eventCount & " time  +1   Year- " & DetailTextBox2.Text & "   Level- " & LevelTextBox.Text & "  Class-  " & ClassNameTextBox.Text & "   1:C")
                ' Tab 0 is the standard class tab. mnuDELETE_Click maps it to DeleteStandard, and
                ' mnuRENAME_Click only works from it.
                ClassManagementTabs.SelectedIndex = 0
            ElseIf e.Node.ImageIndex = 9 Then
                'Node selected is Special CLASS.
                SpecialClassLabel.Text = CStr(_sessionId)
                ' classType "S" marks a special session for the special tab.
                classType = "S"
                StartYearTextBox.Text = YearChoiceListBox.Text
                ' For a special session the parent node is the level node, so the prefix is cut
                ' from the parent text.
                levelCode = Mid(e.Node.Parent.Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim
                LoadSelSLevel(_yearText)
                ' i3 ends as the index of the last combo item whose first three trimmed characters
                ' equal levelCode, or -1 when none match. A levelCode longer than three characters
                ' can never match.
                Dim i3 As Integer = -1
                For i As Integer = 0 To ClassComboBox.Items.Count - 1
                    If Strings.Left(ClassComboBox.Items(i).ToString.Trim, 3) = levelCode Then
                        i3 = i
                    End If
                Next

                ' When nothing matched, the combo's selection is left as it was.
                If i3 <> -1 Then
                    ClassComboBox.SelectedIndex = i3
                End If

                ' The combo text is overwritten with the level whether or not a match was found.
                ' The DropDown style lets the combo show text that is not one of its items.
                ClassComboBox.Text = Mid(e.Node.Parent.Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim
                ClassComboBox.Enabled = False
                ClassComboBox.DropDownStyle = ComboBoxStyle.DropDown
                ' Mid from position 5 skips the three-character session number and one separator,
                ' so "012 Algebra" gives "Algebra".
                SubjectTitleTextBox.Text = Mid(e.Node.Text, 5).Trim
                SubjectTitleTextBox.Enabled = True
                ' Tab 2 is the special tab, which DeleteSpecialClass serves.
                ClassManagementTabs.SelectedIndex = 2
                LogMessage("+ " & eventCount & " time +2  CM:TVM:  Year- " & StartYearTextBox.Text & "   Level- " & ClassComboBox.Text & "  Title-  " & SubjectTitleTextBox.Text & "   2:S")
            Else
                SpecialYearLabel.Text = CStr(_sessionId)
                classType = "V"
                ToYearTextBox.Text = YearChoiceListBox.Text
                ToYearTextBox.Enabled = False
                SpecialNameTextBox.Text = Mid(e.Node.Text, 5).Trim
                SpecialNameTextBox.Enabled = True
                ' The search box shows the survey question total for this year, session and
                ' classType "V".
                SearchTextBox.Text = ScanControl.GetTotalSurveyQn(YearChoiceListBox.Text.Trim, _sessionId, classType)
                SearchTextBox.BackColor = System.Drawing.Color.White
                SearchTextBox.Enabled = True
                ClassManagementTabs.SelectedIndex = 1

                ' levelCode "V" marks a virtual selection. It is set after the lookup, which used
                ' classType.
                levelCode = "V"
                LogMessage("+ " & eventCount & " time +3  CM:TVM:  Year- " & ToYearTextBox.Text & "  Title-  " & SpecialNameTextBox.Text & "   3:Vir")
            End If
        ElseIf e.Node.ImageIndex = 0 Then
            '0 root
            _sessionId = 0
            ' A top-level node first resets the form to an empty virtual state. The two checks
            ' below then override that for "Enhanced Virtual" and for standard level nodes, so
            ' only "Virtual" keeps this state.
            _deleteAction = CShort(e.Node.ImageIndex)
            levelCode = "V"
            classType = "V"
            ToYearTextBox.Text = ""
            SpecialNameTextBox.Text = ""
            SearchTextBox.Text = "0"
            ClassManagementTabs.SelectedIndex = 1
            ' Selecting the "Enhanced Virtual" root clears the special tab, including all combo
            ' items, and switches to it.
            If e.Node.Text = "Enhanced Virtual" Then
                levelCode = "S"
                classType = "S"
                StartYearTextBox.Text = ""
                ClassComboBox.Text = ""
                ClassComboBox.Items.Clear()
                SubjectTitleTextBox.Text = ""
                ListLabel.Text = ""
                ClassManagementTabs.SelectedIndex = 2
                LogMessage("+ " & eventCount & " time  +CLE:  CM:TVM:  Clear data Enhanced Virtual")
            End If

            ' Any top-level node other than the two virtual roots is a standard level. It opens
            ' tab 0 with the level filled and the class left blank.
            If e.Node.Text <> "Virtual" And e.Node.Text <> "Enhanced Virtual" Then
                levelCode = Mid(e.Node.Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim
                classType = "C"
                DetailTextBox2.Text = _yearText
                LevelTextBox.Text = Mid(e.Node.Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim
                levelCode = LevelTextBox.Text
                ClassNameTextBox.Text = ""
                ListLabel.Text = ""
                ClassManagementTabs.SelectedIndex = 0
                LogMessage("+ " & eventCount & " time  +4  CM:TVM:  Year- " & DetailTextBox2.Text & "   Level-   " & LevelTextBox.Text & "   CLASS  " & ClassNameTextBox.Text & "   4:'C'")
            End If
        ElseIf e.Node.ImageIndex = 8 Then
            ' Image 8 is a child of a top-level node. The parent's text decides whether it is a
            ' standard class, an Enhanced Virtual level or a Virtual session.
            _deleteAction = CShort(e.Node.ImageIndex)
            If e.Node.Parent.Text <> "Virtual" And e.Node.Parent.Text <> "Enhanced Virtual" Then
                ' A standard class node carries no session number, so the session is 0.
                _sessionId = 0
                classType = "C"
                DetailTextBox2.Text = _yearText
                LevelTextBox.Text = Mid(e.Node.Parent.Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim
                levelCode = LevelTextBox.Text
                ' The same rule after "-" as for indexes 3 and 7, but applied to the node's own
                ' text.
                ClassNameTextBox.Text = Mid(e.Node.Text, InStr(e.Node.Text, "-", CompareMethod.Text) + 1).Trim
                ListLabel.Text = ""
                ClassManagementTabs.SelectedIndex = 0
                LogMessage("+ " & eventCount & " time  +5 CM:TVM:  Year- " & DetailTextBox2.Text & "   Level-   " & LevelTextBox.Text & "   CLASS  " & ClassNameTextBox.Text & "   5:'C'")
            ElseIf e.Node.Parent.Text = "Enhanced Virtual" Then
                ' Under "Enhanced Virtual" this node is a level, not a session, so no session id
                ' is taken from its text.
                _sessionId = 0

                SpecialClassLabel.Text = CStr(_sessionId)
                classType = "S"
                StartYearTextBox.Text = YearChoiceListBox.Text
                ' Unlike index 9, the level here comes from the node's own text, because the node
                ' is the level.
                levelCode = Mid(e.Node.Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim
                LoadSelSLevel(_yearText)
                Dim i3 As Integer = -1
                For i As Integer = 0 To ClassComboBox.Items.Count - 1
                    If Strings.Left(ClassComboBox.Items(i).ToString.Trim, 3) = levelCode Then
                        i3 = i
                    End If
                Next

                If i3 <> -1 Then
                    ClassComboBox.SelectedIndex = i3
                End If

                ClassComboBox.Text = Mid(e.Node.Text, MainModule.Settings.SchoolLevelPrefix.Trim.Length + 1).Trim
                ClassComboBox.Enabled = False
                ClassComboBox.DropDownStyle = ComboBoxStyle.DropDown
                ' The title is cleared and disabled because no session has been chosen yet.
                SubjectTitleTextBox.Text = ""
                SubjectTitleTextBox.Enabled = False
                ClassManagementTabs.SelectedIndex = 2

                LogMessage("+ " & eventCount & " time  +6  CM:TVM:  Year- " & StartYearTextBox.Text & "   Level- " & ClassComboBox.Text & "  Title-  " & SubjectTitleTextBox.Text & "   6:S")
            Else
                ' Under "Virtual" the node is a session. Its id comes from the leading digits, as
                ' in the earlier branch.
                _sessionId = CInt(Val(Strings.Left(e.Node.Text, 3)))
                SpecialYearLabel.Text = CStr(_sessionId)
                classType = "V"
                ToYearTextBox.Text = YearChoiceListBox.Text
                ToYearTextBox.Enabled = False
                SpecialNameTextBox.Text = Mid(e.Node.Text, 5).Trim
                SpecialNameTextBox.Enabled = True
                SearchTextBox.Text = ScanControl.GetTotalSurveyQn(YearChoiceListBox.Text.Trim, _sessionId, classType)
                SearchTextBox.BackColor = System.Drawing.Color.White
                SearchTextBox.Enabled = True
                ClassManagementTabs.SelectedIndex = 1

                levelCode = "V"
                LogMessage("+ " & eventCount & " time  +7 CM:TVM:  Year- " & ToYearTextBox.Text & "  Title-  " & SpecialNameTextBox.Text & "   7:Vir")
            End If
        End If

        ' This closing log line is written on every path through the handler.
        LogMessage("+ " & eventCount & " time  +E: CM:TVM: x")
    End Sub
#End Region

#Region "FN GetStudLevel"
    ''' <summary>
    ''' Returns the StudLevel of the first TSESSION row of ClassType 'S' with this year and session.
    ''' It returns "" when RunQuery does not report success. Val turns a non-numeric year into 0.
    ''' </summary>
    Private Function GetStudLevel(ByVal pYear As String, ByVal pSSID As Integer) As String
        Dim tmpReco As Recordset = New Recordset
        GetStudLevel = ""
        If RunQuery(tmpReco, "SELECT * FROM TSESSION WHERE Yr = " & Val(pYear) & " AND SSID = " & pSSID & " AND ClassType = 'S'") = True Then
            GetStudLevel = CStr(tmpReco.Fields.Item("StudLevel").Value)
        End If
        tmpReco.Close()
        tmpReco = Nothing
    End Function
#End Region

#Region "SUB SetNode"
    ''' <summary>
    ''' Selects a tree node from ClassInfo.Owner, split on "|" into depth and up to three child
    ''' indexes, the same shape as _nodePath. Depth 1, 2 or 3 walks that many levels down, and any
    ''' other depth selects nothing.
    ''' </summary>
    Private Sub SetNode(ByVal pTVW As TreeView)
        'pTVW is the tree view whose node is to be selected
        Dim Node() As String = Split(ClassInfo.Owner, "|", -1, CompareMethod.Text)
        ' Val("-") is 0, so unused parts become index 0. An Owner string with fewer than four
        ' parts raises an error on these lines, before the Try below.
        Dim FirstNode As Short = CShort(Val(Node(1)))
        Dim SecondNode As Short = CShort(Val(Node(2)))
        Dim ThirdNode As Short = CShort(Val(Node(3)))

        Try
            With pTVW
                Select Case Node(0)
                    Case 1
                        .SelectedNode = .Nodes(FirstNode)
                    Case 2
                        .SelectedNode = .Nodes(FirstNode).Nodes(SecondNode)
                    Case 3
                        .SelectedNode = .Nodes(FirstNode).Nodes(SecondNode).Nodes(ThirdNode)
                End Select
            End With
        Catch ex As Exception
            LogMessage("-@- CM:SetNode", ex, True)
            ' An index out of range is logged. When there is more than one top-level node,
            ' _nodePath is reset to the first one.
            If pTVW.Nodes.Count > 1 Then
                _nodePath = "1|0|-|-"
            End If
        End Try
    End Sub
#End Region

#Region "SUB SET THE RUN YEAR"

    ''' <summary>
    ''' The OK button runs the same btnOK_Click routine that btnIMPORTCPK_Click calls.
    ''' </summary>
    Private Sub btnOK_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        btnOK_Click(sender, e)
    End Sub

#End Region

#Region "SUB OPTION OK"

    Private Sub OPTIONEXIT_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitOptionButton.Click
        ' Only hides the options panel, with no other change.
        OptionsPanel.Visible = False
    End Sub

#End Region

#Region "SUB OPTION DELETE"

    ''' <summary>
    ''' The delete target comes from the active tab, not from the tree node. Tab 0 deletes a
    ''' standard class, 1 a virtual class and 2 a special class. Any other index does nothing.
    ''' </summary>
    Private Sub mnuDELETE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteMenuItem.Click
        If ClassManagementTabs.SelectedIndex = 0 Then
            DeleteStandard()
        ElseIf ClassManagementTabs.SelectedIndex = 1 Then
            DeleteVirtualClass()
        ElseIf ClassManagementTabs.SelectedIndex = 2 Then
            DeleteSpecialClass()
        End If

    End Sub

#End Region

#Region "SUB CHECK TEXTBOX INVALID CHAR"

    ''' <summary>
    ''' A name that fails the file-character check turns the box red. Single quotes are stripped as
    ''' they are typed. Setting Text moves the caret, so it is put back at the end. The reassignment
    ''' raises TextChanged again, and that second pass finds no quote and stops.
    ''' </summary>
    Private Sub txtSSNAME_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpecialNameTextBox.TextChanged
        If HasNoInvalidFileChars(SpecialNameTextBox.Text.Trim) = False Then
            SpecialNameTextBox.BackColor = Color.Red
        Else
            SpecialNameTextBox.BackColor = Color.Empty
        End If
        If InStr(SpecialNameTextBox.Text, "'", CompareMethod.Text) <> 0 Then
            SpecialNameTextBox.Text = Replace(SpecialNameTextBox.Text, "'", "", 1, -1, CompareMethod.Binary)
            SpecialNameTextBox.Select(SpecialNameTextBox.Text.Length, 0)
        End If
    End Sub

    ''' <summary>
    ''' The same checks as the special name box, applied to the subject title.
    ''' </summary>
    Private Sub txtSTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubjectTitleTextBox.TextChanged
        If HasNoInvalidFileChars(SubjectTitleTextBox.Text.Trim) = False Then
            SubjectTitleTextBox.BackColor = Color.Red
        Else
            SubjectTitleTextBox.BackColor = Color.Empty
        End If
        If InStr(SubjectTitleTextBox.Text, "'", CompareMethod.Text) <> 0 Then
            SubjectTitleTextBox.Text = Replace(SubjectTitleTextBox.Text, "'", "", 1, -1, CompareMethod.Binary)
            SubjectTitleTextBox.Select(SubjectTitleTextBox.Text.Length, 0)
        End If
    End Sub

#End Region

#Region "SUB BUTTON IMPORT FROM SCHOOL COCKPIT"

    ''' <summary>
    ''' Settings.Action is set to "School Cockpit" around the shared btnOK_Click call and cleared
    ''' afterwards. If btnOK_Click throws, the clearing line is skipped and the value stays set.
    ''' </summary>
    Private Sub btnIMPORTCPK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportCpkButton.Click
        LogMessage("")
        Try
            Settings.Action = "School Cockpit"
            btnOK_Click(sender, e)
            Settings.Action = ""
        Catch ex As Exception
            MessageBox.Show("Error Import Student Class !!! (" & ex.Message & ")", "Import Student Class", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            LogMessage("-@- MB:CM:btnImportCPK: Error Import Student Class !!!", ex, True)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Shows the options panel and lists the FormatName of each CVTPARAM row whose trimmed Showable
    ''' value is "Y". When the query returns rows, the first list entry is selected.
    ''' </summary>
    Private Sub btnIMPORTOTH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportOtherButton.Click
        Dim tmpRs As Recordset = New ADODB.Recordset
        LogMessage("CM: IMPORTother~")
        OptionsPanel.Visible = True
        With Me.ItemListBox.Items
            .Clear()
            If RunQuery(tmpRs, "SELECT * FROM CVTPARAM") = True Then
                Do Until tmpRs.EOF = True
                    If tmpRs.Fields("Showable").Value.Trim = "Y" Then
                        .Add(tmpRs.Fields("FormatName").Value)
                    End If
                    tmpRs.MoveNext()
                Loop
                If tmpRs.RecordCount > 0 Then
                    ItemListBox.SelectedIndex = 0
                End If
                tmpRs.Close()
            End If
        End With
        tmpRs = Nothing
    End Sub

#Region "SUB RENAME CLASS OR LEVEL"

    ''' <summary>
    ''' Renaming is offered only from tab 0. Navigation is disabled so the selection and the copied
    ''' values cannot change while the panel is open. btnRenameExit_Click or btnRenameOK_Click
    ''' enables it again.
    ''' </summary>
    Private Sub mnuRENAME_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RenameMenuItem.Click
        If ClassManagementTabs.SelectedIndex <> 0 Then Exit Sub

        FooterPanel.Enabled = False
        ClassManagementTabs.Enabled = False
        YearChoiceListBox.Enabled = False
        CollapseButton.Enabled = False
        ExpandButton.Enabled = False
        NodeTreeView.Enabled = False
        BackupPath = ""
        ShowRenameOption()
    End Sub

#End Region

#Region "SUB SHOW THE RENAME OPTION"

    ''' <summary>
    ''' Copies the year, level and old class into the panel. The rename routines read these boxes:
    ''' CodeTextBox for the year, ValueTextBox for the level, DetailTextBox for the old class and
    ''' RenameTextBox for the new name.
    ''' </summary>
    Private Sub ShowRenameOption()
        RenamePanel.Top = ClassListView.Top
        RenamePanel.Left = 160 'Set Panel Position
        RenamePanel.Visible = True
        CodeTextBox.Text = Me.DetailTextBox2.Text
        ValueTextBox.Text = LevelTextBox.Text
        DetailTextBox.Text = ClassNameTextBox.Text
        RenameTextBox.Text = ""
        RenameTextBox.Focus()
        ' Only image 8, a standard class node, is worded as a class rename. Every other selection
        ' is worded as a level rename.
        If _deleteAction = 8 Then
            CountLabel.Text = "Please Type New Class Name"
            RenameLabel.Text = "Rename Class :"
        Else
            CountLabel.Text = "Please Type New Level Name"
            RenameLabel.Text = "Rename Level :"
            DetailTextBox.Enabled = False
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Closes the panel and enables navigation again without touching any data.
    ''' </summary>
    Private Sub btnRenameExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RenameExitButton.Click
        RenamePanel.Visible = False
        FooterPanel.Enabled = True
        ClassManagementTabs.Enabled = True
        YearChoiceListBox.Enabled = True
        CollapseButton.Enabled = True
        ExpandButton.Enabled = True
        NodeTreeView.Enabled = True


    End Sub

#Region "SUB RENAME OK"

    ''' <summary>
    ''' Validation runs in this order: the name is not blank, has no invalid characters and does not
    ''' already exist. A failed check exits and leaves the panel open for another try. A valid name
    ''' leads to a backup, the rename, then removal of the backup on cancel or success, or a restore
    ''' on failure.
    ''' </summary>
    Private Sub btnRenameOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RenameOkButton.Click
        If _deleteAction = 8 Then
            ' The blank test uses the untrimmed text, so a name made only of spaces passes this
            ' check.
            If RenameTextBox.Text <> "" Then
                If HasNoInvalidFileChars(RenameTextBox.Text.Trim) Then
                    If ScanControl.ClassExist(CodeTextBox.Text, "C", ValueTextBox.Text, RenameTextBox.Text, "") = False Then 'Rename Class in Live Database

                        ' Each status flag is set True before its routine runs, and the routine
                        ' sets it False on failure. The same pattern is used for RenameSucceeded
                        ' and RestoreSucceeded.
                        BackupSucceeded = True
                        BackupDatabase("C")
                        If BackupSucceeded = True Then
                            RenameSucceeded = True
                            RenameCancelled = False
                            RenameStandardClass()
                            RenamePanel.Visible = False
                            ' A declined confirmation changes no data, so the backup file is
                            ' simply deleted.
                            If RenameCancelled = True Then
                                System.IO.File.Delete(BackupPath & ".mdb")
                            Else
                                FooterPanel.Enabled = True
                                If RenameSucceeded = True Then
                                    MessageBox.Show("All Data Successfully Renamed.", "Rename Class", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    LogMessage("MB:-CM:  btnRenameOK: All Data Successfully Renamed.")

                                    System.IO.File.Delete(BackupPath & ".mdb")
                                Else
                                    RestoreSucceeded = True
                                    RestoreDatabase("C")
                                    If RestoreSucceeded = True Then
                                        MessageBox.Show("Renamed Class Failed." & vbCrLf & "Database had been successfully Restored", "Rename Class", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        LogMessage("MB:-CM:  btnRenameOK: Renamed Class Failed." & vbCrLf & "Database had been successfully Restored")
                                        System.IO.File.Delete(BackupPath & ".mdb")
                                    Else
                                        MessageBox.Show("Renamed Class Failed." & vbCrLf & "Restore Backup Database Failed.", "Rename Class", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        LogMessage("MB:-CM:  btnRenameOK: Renamed Class Failed." & vbCrLf & "Restore Backup Database Failed.")
                                        RenamePanel.Visible = False
                                        ' When the restore fails, the backup file is kept and the
                                        ' form closes. RestoreDatabase logs the manual restore
                                        ' steps.
                                        Me.Close()
                                        ShowAlerts = True
                                        IsLoggingOn = True
                                        Exit Sub
                                    End If
                                End If
                            End If
                        Else
                            ' When the backup fails, the rename is never attempted.
                            RenamePanel.Visible = False
                            MsgBox("Backup Database Failed !!!" & vbCrLf & "Renamed Class Failed.", MsgBoxStyle.Exclamation)
                            LogMessage("MB:-CM: btnRenameOK:  Backup Database Failed !!!" & vbCrLf & "Renamed Class Failed.")
                        End If


                    Else
                        MsgBox("Class " & CodeTextBox.Text & "-" & ValueTextBox.Text & "-" & RenameTextBox.Text & " Have Already Exist In Database !!!", MsgBoxStyle.Exclamation)
                        LogMessage("MB:-CM: btnRenameOK: Class " & CodeTextBox.Text & "-" & ValueTextBox.Text & "-" & RenameTextBox.Text & " Have Already Exist In Database !!!")
                        Exit Sub
                    End If
                Else
                    MsgBox("New Class Name Contains Invalid Character !!!", MsgBoxStyle.Exclamation)
                    LogMessage("MB:-CM: btnRenameOK: New Class Name Contains Invalid Character !!!")
                    Exit Sub
                End If
            Else
                MsgBox("New Class Name Cannot Be Blank!!", MsgBoxStyle.Exclamation)
                LogMessage("MB:-CM:  btnRenameOK: New Class Name Cannot Be Blank!!")
                Exit Sub
            End If
            RenamePanel.Visible = False
        ElseIf _deleteAction = 0 And NodeTreeView.SelectedNode.Text <> "Virtual" And NodeTreeView.SelectedNode.Text <> "Enhanced Virtual" Then
            If RenameTextBox.Text <> "" Then
                If HasNoInvalidFileChars(RenameTextBox.Text.Trim) Then
                    ' The level check passes the year, type "C" and the new level name.
                    If ScanControl.LevelExist(CodeTextBox.Text, "C", RenameTextBox.Text) = False Then 'Rename Level in Live Database
                        BackupSucceeded = True
                        BackupDatabase("L")

                        If BackupSucceeded = True Then
                            RenameCancelled = False
                            RenameStandardLevel()
                            RenamePanel.Visible = False
                            If RenameCancelled = True Then
                                System.IO.File.Delete(BackupPath & ".mdb")
                            Else
                                FooterPanel.Enabled = True
                                If RenameSucceeded = True Then
                                    MessageBox.Show("All Data Successfully Renamed.", "Rename Level", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    LogMessage("MB:CM:btnRenameOK: All Data Successfully Renamed.Rename Level")
                                    System.IO.File.Delete(BackupPath & ".mdb")
                                Else
                                    RestoreSucceeded = True
                                    RestoreDatabase("L")
                                    If RestoreSucceeded = True Then
                                        MessageBox.Show("Renamed Level Failed." & vbCrLf & "Backup Database had been successfully Restored", "Rename Level", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        LogMessage("MB:CM:btnRenameOK: Renamed Level Failed." & vbCrLf & "Backup Database had been successfully Restored: Rename Level")
                                        System.IO.File.Delete(BackupPath & ".mdb")
                                    Else
                                        MessageBox.Show("Renamed Level Failed." & vbCrLf & "Restore Backup Database Failed.", "Rename Class", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        LogMessage("MB:CM:btnRenameOK: Renamed Level Failed." & vbCrLf & "Restore Backup Database Failed. Rename Class")
                                        RenamePanel.Visible = False
                                        Me.Close()
                                        ShowAlerts = True
                                        IsLoggingOn = True
                                        Exit Sub
                                    End If
                                End If
                            End If
                        Else
                            RenamePanel.Visible = False
                            MsgBox("Backup Database Failed !!!" & vbCrLf & "Renamed Level Failed.", MsgBoxStyle.Exclamation)
                            LogMessage("MB:CM:  btnRenameOK: Backup Database Failed !!!" & vbCrLf & "Renamed Level Failed.")
                        End If
                    Else
                        MsgBox("Level " & CodeTextBox.Text & "-" & RenameTextBox.Text & " Have Already Exist In Database !!!", MsgBoxStyle.Exclamation)
                        LogMessage("MB:CM:  btnRenameOK: Level " & CodeTextBox.Text & "-" & RenameTextBox.Text & " Have Already Exist In Database !!!")
                        Exit Sub
                    End If
                Else
                    MsgBox("New Level Name Contains Invalid Character !!!", MsgBoxStyle.Exclamation)
                    LogMessage("MB:CM:  btnRenameOK: New Level Name Contains Invalid Character !!!")
                    Exit Sub
                End If
            Else
                MsgBox("New Level Name Cannot Be Blank!!", MsgBoxStyle.Exclamation)
                LogMessage("MB:CM:  btnRenameOK: New Level Name Cannot Be Blank!!")
                Exit Sub
            End If
            RenamePanel.Visible = False
        End If

        ' Reached after any completed, failed or cancelled rename, and after a selection that
        ' matched neither branch. The year list and tree are then reloaded from the database.
        FooterPanel.Enabled = True
        ClassManagementTabs.Enabled = True
        YearChoiceListBox.Enabled = True
        CollapseButton.Enabled = True
        ExpandButton.Enabled = True
        NodeTreeView.Enabled = True
        IsFirstRun = True

        LoadLBYear()
        LoadTVWContent()
        CollapseNodes()
        ' Moving to tab 1 and then back to 0 makes tab 0 a fresh selection change, even if it was
        ' already selected.
        ClassManagementTabs.SelectedIndex = 1
        ClassManagementTabs.SelectedIndex = 0
        ' ExistingKeys starts again as an empty Collection.
        Settings.ExistingKeys = New Collection
    End Sub

#End Region

End Class
