' Manages school classes and their test sessions. Lists of years, levels and classes filter the
' sessions shown on the tabs, and the tab index picks standard ('C'), virtual ('V') or special
' ('S') rows. The lists cascade: the year feeds the level query, year and level feed the class
' query, and all three feed the standard session query, so they must reload in that order. Deletes
' remove matching rows through MainModule.MainDb, set MainModule.IsFirstRun and rebuild the tree
' with LoadTVWContent and CollapseNodes. Form fields such as _deleteAction, _sessionId and
' _currentRecord carry the selection between the options panel, the delete routines and the list
' loaders.
Partial Public Class ClassManagementForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the year list with each distinct year in YEARLIST, ascending, and selects the last
    ''' one, the latest year. Setting that selection fires lstYEAR_SelectedIndexChanged, which
    ''' rebuilds the tree.
    ''' </summary>
    Private Sub LoadLBYear()
        Dim rsST As New ADODB.Recordset
        Dim SQLStr As String = ""
        Me.YearChoiceListBox.Items.Clear()

        SQLStr = "SELECT DISTINCT Yr FROM YEARLIST ORDER BY Yr"     'Version 8.0.0.648 - Replace SCANFORM with YEARLIST
        If MainModule.RunQuery(rsST, SQLStr) = True Then
            Do Until rsST.EOF
                ' Appending "" turns a Null field into an empty string for the list entry.
                YearChoiceListBox.Items.Add(rsST.Fields(0).Value & "")
                rsST.MoveNext()
            Loop
            ' Every pass sets the same index, Count - 1. With an empty result the body never runs
            ' and nothing is selected.
            For intLoop As Int16 = 0 To YearChoiceListBox.Items.Count - 1
                YearChoiceListBox.SelectedIndex = YearChoiceListBox.Items.Count - 1       'Year displayed in the list should be the last Year so that user dont need to scroll for latest Year
            Next
        End If
        rsST.Close()

        rsST = Nothing
    End Sub

    ''' <summary>
    ''' Fills the class list with the distinct classes for the chosen year and level. Val turns the
    ''' year text into a number, so an empty year becomes 0. Doubling quotes keeps a level such as
    ''' O'Level inside the SQL literal.
    ''' </summary>
    Private Sub LoadLBClass()
        Dim rsST As New ADODB.Recordset
        Dim SQLStr As String = ""
        Me.YearListBox.Items.Clear()

        SQLStr = "SELECT DISTINCT StudClass FROM STUDCLASS WHERE Yr = " & Val(Me.YearChoiceListBox.Text) & " AND StudLevel = '" & Replace(Me.ClassYearListBox.Text, "'", "''") & "' ORDER BY StudClass"
        If MainModule.RunQuery(rsST, SQLStr) = True Then
            With YearListBox.Items
                Do Until rsST.EOF
                    .Add(rsST.Fields(0).Value & "")
                    rsST.MoveNext()
                Loop
            End With
            'Select the class name in the selection node
            'If the selected class is empty then select the first element

            If _currentRecord.SelectedClass <> "" Then
                ' The remembered class is restored by exact text match. If it is no longer listed,
                ' no match is found, and the list, cleared above, keeps no selection.
                For intLoop As Int16 = 0 To YearListBox.Items.Count - 1
                    If YearListBox.Items(intLoop) = _currentRecord.SelectedClass Then
                        YearListBox.SelectedIndex = intLoop
                        Exit For
                    End If
                Next
            Else
                ' With no remembered class the first class is taken, or none when the level has no
                ' classes.
                If YearListBox.Items.Count > 0 Then
                    YearListBox.SelectedIndex = 0
                Else
                    YearListBox.SelectedIndex = -1
                End If
            End If
        End If
        rsST.Close()

        rsST = Nothing
    End Sub

    ''' <summary>
    ''' Fills the level list for the chosen year and reselects _currentRecord.SelectedLevel the same
    ''' way LoadLBClass reselects the class. LoadLBClass reads this selection, so this method must
    ''' run first.
    ''' </summary>
    Private Sub LoadLBLevel()
        Dim rsST As New ADODB.Recordset
        Dim SQLStr As String = ""
        Me.ClassYearListBox.Items.Clear()

        SQLStr = "SELECT DISTINCT StudLevel FROM STUDCLASS WHERE Yr = " & Val(Me.YearChoiceListBox.Text) & " ORDER BY StudLevel"
        If MainModule.RunQuery(rsST, SQLStr) = True Then
            With ClassYearListBox.Items
                Do Until rsST.EOF
                    .Add(rsST.Fields(0).Value & "")
                    rsST.MoveNext()
                Loop
            End With

            'Select the level name in the selection node
            'If the selected level is empty then select the first element
            If _currentRecord.SelectedLevel <> "" Then
                For intLoop As Int16 = 0 To ClassYearListBox.Items.Count - 1
                    If ClassYearListBox.Items(intLoop) = _currentRecord.SelectedLevel Then
                        ClassYearListBox.SelectedIndex = intLoop
                        Exit For
                    End If
                Next
            Else
                If ClassYearListBox.Items.Count > 0 Then
                    ClassYearListBox.SelectedIndex = 0
                Else
                    ClassYearListBox.SelectedIndex = -1
                End If
            End If
        End If
        rsST.Close()

        rsST = Nothing
    End Sub

    ''' <summary>
    ''' Loads the session list of the current tab. Tabs 1 and 2 read the year from the year list and
    ''' ignore the parameters. The standard tab filters by pYEAR, pLEVEL and pCLASS.
    ''' </summary>
    Private Sub LoadLVSessions(ByVal pYEAR As String, ByVal pLEVEL As String, ByVal pCLASS As String)
        Dim rsLIST As New ADODB.Recordset
        Dim SQLStr As String = ""

        ' Repeats the class reselection of LoadLBClass so the class list still matches
        ' _currentRecord after a reload.
        If _currentRecord.SelectedClass <> "" Then
            For intLoop As Int16 = 0 To YearListBox.Items.Count - 1
                If YearListBox.Items(intLoop) = _currentRecord.SelectedClass Then
                    YearListBox.SelectedIndex = intLoop
                    Exit For
                End If
            Next
        Else
            If YearListBox.Items.Count > 0 Then
                YearListBox.SelectedIndex = 0
            Else
                YearListBox.SelectedIndex = -1
            End If
        End If


        If Me.ClassManagementTabs.SelectedIndex = 1 Then          'Version 8.0.648.640
            With Me.VirtualClassListView.Items
                .Clear()
                SQLStr = "SELECT * FROM TSESSION WHERE ClassType = 'V' AND Yr = " & Val(YearChoiceListBox.Text) & " ORDER BY Yr,SSID,VirtualClassName"
                If MainModule.RunQuery(rsLIST, SQLStr) = True Then
                    Do Until rsLIST.EOF
                        .Add(rsLIST.Fields("Yr").Value & "")
                        With .Item(.Count - 1).SubItems
                            ' Format pads the session number to three digits, so 7 shows as 007.
                            .Add(Format(rsLIST.Fields("SSID").Value, "000") & "")
                            .Add(rsLIST.Fields("VirtualClassName").Value & "")
                        End With
                        rsLIST.MoveNext()
                    Loop
                End If
            End With

        ElseIf Me.ClassManagementTabs.SelectedIndex = 2 Then
            With Me.SpecialClassListView.Items
                .Clear()
                SQLStr = "SELECT * FROM TSESSION WHERE ClassType = 'S' AND Yr = " & Val(YearChoiceListBox.Text) & " ORDER BY Yr,SSID,VirtualClassName"
                If MainModule.RunQuery(rsLIST, SQLStr) = True Then
                    Do Until rsLIST.EOF
                        .Add(rsLIST.Fields("Yr").Value & "")
                        With .Item(.Count - 1).SubItems
                            .Add(Format(rsLIST.Fields("SSID").Value, "000") & "")
                            .Add(rsLIST.Fields("VirtualClassName").Value & "")
                        End With
                        rsLIST.MoveNext()
                    Loop
                End If
            End With

        Else
            With Me.ClassListView.Items
                .Clear()
                'Version 8.0.648.638
                SQLStr = "SELECT * FROM TSESSION WHERE ClassType = 'C' AND Yr = " & Val(pYEAR) & " AND StudLevel = '" & Replace(pLEVEL, "'", "''") & "' AND StudClass = '" & Replace(pCLASS, "'", "''") & "' ORDER BY Yr,SSID"
                If MainModule.RunQuery(rsLIST, SQLStr) = True Then
                    Do Until rsLIST.EOF
                        .Add(rsLIST.Fields("Yr").Value & "")
                        With .Item(.Count - 1).SubItems
                            .Add(rsLIST.Fields("StudLevel").Value & "")
                            .Add(rsLIST.Fields("StudClass").Value & "")
                            ' The fourth column joins the padded session number with the names
                            ' CodeName gives for the subject and test codes. btnPROCEED_Click
                            ' reads the session number back from its first three characters.
                            .Add(Format(rsLIST.Fields("SSID").Value, "000") & "-" & MainModule.ScanControl.CodeName(1, rsLIST.Fields("Subject").Value) & "-" & MainModule.ScanControl.CodeName(2, rsLIST.Fields("Test").Value & ""))
                        End With
                        rsLIST.MoveNext()
                    Loop
                End If

            End With

        End If
        rsLIST.Close()

        rsLIST = Nothing

    End Sub

    ''' <summary>
    ''' Opens the delete options panel over the tree and lists each selected standard session as
    ''' year-level-class-session text.
    ''' </summary>
    Private Sub ShowDeleteOption()

        Dim ctrlLV As ListView.ListViewItemCollection
        Dim item As ListViewItem

        Me.OptionsGroupBox.Top = 75
        Me.OptionsGroupBox.Left = 160
        Me.OptionsGroupBox.Visible = True
        ' Added to the form after the tree, the options would otherwise open behind it.
        Me.OptionsGroupBox.BringToFront()
        Me.ReferenceListBox.Items.Clear()
        ' Deleting single sessions is possible only when at least one row is selected. The option
        ' starts disabled and is re-enabled below once the count is known.
        Me.ThirdOptionRadioButton.Enabled = False

        'Load the list of Sessions to be deleted
        ctrlLV = Me.ClassListView.Items

        For i As Int16 = 0 To ctrlLV.Count - 1
            item = ctrlLV(i)
            If item.Selected = True Then
                Me.ReferenceListBox.Items.Add(item.Text & "-" & item.SubItems(1).Text & "-" & item.SubItems(2).Text & "-" & item.SubItems(3).Text)
            End If
            item = Nothing
        Next

        ctrlLV = Nothing
        If Me.ReferenceListBox.Items.Count > 0 Then Me.ThirdOptionRadioButton.Enabled = True

        ' The hint labels show the scope each option would delete: the class for one, the level
        ' for the other.
        Me.YearRangeHintLabel.Text = Me.YearChoiceListBox.Text & "-" & Me.ClassYearListBox.Text & "-" & Me.YearListBox.Text
        Me.OptionsLabel2.Text = Me.YearChoiceListBox.Text & "-" & Me.ClassYearListBox.Text

    End Sub

    ''' <summary>
    ''' Deletes standard-class data according to _deleteAction: 3 or 7 removes session _sessionId, 8
    ''' removes every session of the class, and 0 removes the whole level. Each branch asks first
    ''' and does nothing on No. Year, level and class come from DetailTextBox2, LevelTextBox and
    ''' ClassNameTextBox, which are cleared at the end, so a caller deleting several sessions must
    ''' refill them before each call.
    ''' </summary>
    Private Sub DeleteStandard()
        Dim tblName() As String = {"ANSWERKEY", "TSESSION", "STUDLIST", "STUDCLASS"}
        Dim strMsg As String = ""

        'Version 8.0.648.638
        MainModule.LogMessage(eventCount & " CM: DeleteStandard:~ Initial value Class " & Val(Me.DetailTextBox2.Text) & "  Level: " & Me.LevelTextBox.Text & "  Class: " & Me.ClassNameTextBox.Text)

        If _deleteAction = 7 Or _deleteAction = 3 Then
            strMsg = "Delete Session Number : " & Me.DetailTextBox2.Text & "-" & Me.LevelTextBox.Text & "-" & Me.ClassNameTextBox.Text & "-" & Mid(Me.ListLabel.Text, 14).Trim & vbCrLf & vbCrLf & "Note : Answer Key, All Scanned Data and Images Will Be Deleted From Database."

            MainModule.LogMessage(Format(Now(), "dd_MM_yyyy hh:mm:ss") & "  MB:- CM: DeleteStandard: 1  " & strMsg & "  .DeleteStandard: Are You Sure You Want To Delete ?    ", False)

            If MsgBox(strMsg & vbCrLf & vbCrLf & "Are You Sure You Want To Delete ?   ", vbYesNo) = vbYes Then
                MainModule.LogMessage("MB:->>Yes**")

                ' Images go first, with the session number narrowing the delete to this one
                ' session.
                DeleteImages(Val(Me.DetailTextBox2.Text), Me.LevelTextBox.Text, Me.ClassNameTextBox.Text, _sessionId, "C")        'Ver - 8.0.647q always work only with session number
                MainModule.MainDb.Execute("DELETE FROM SCANFORM WHERE Yr = " & Val(Me.DetailTextBox2.Text) & " AND StudLevel = '" & Replace(Me.LevelTextBox.Text, "'", "''") & "' AND StudClass = '" & Replace(Me.ClassNameTextBox.Text, "'", "''") & "' AND ClassType = 'C' AND SSID = " & Val(_sessionId))
                ' Only ANSWERKEY and TSESSION are cleared for a single session. The class's
                ' STUDLIST and STUDCLASS rows stay, so the class itself survives.
                For i As Int16 = 0 To 1        'Version 8.0.646 - Only 2 loops
                    MainModule.MainDb.Execute("DELETE FROM " & tblName(i) & " WHERE Yr = " & Val(Me.DetailTextBox2.Text) & " AND StudLevel = '" & Replace(Me.LevelTextBox.Text, "'", "''") & "' AND StudClass = '" & Replace(Me.ClassNameTextBox.Text, "'", "''") & "' AND SSID = " & Val(_sessionId) & " AND ClassType = 'C' ")
                Next

                MainModule.ClassInfo.Owner = "1|0|-|-"
                MainModule.IsFirstRun = True

                LoadTVWContent()

                CollapseNodes()

                MainModule.LogMessage("+" & eventCount & "CM:DeleteStandard: 1.Bef: Loadparts:")
            Else
                MainModule.LogMessage("MB:->>No@")
            End If

        ElseIf _deleteAction = 8 Then
            strMsg = "This Will Delete All Test Titles Under The Selected Class." & vbCrLf & vbCrLf & "Are You Sure You Want To Delete ?"

            MainModule.LogMessage(Format(Now(), "dd_MM_yyyy hh:mm:ss ") & "  MB:- CM: DeleteStandard:2 This Will Delete All Test Titles Under The Selected Class.Are You Sure You Want To Delete?? ?      ", False)

            If MsgBox(strMsg, vbYesNo) = vbYes Then
                MainModule.LogMessage(" MB:->>Yes. CT:Std-+- Year: " & Me.DetailTextBox2.Text & " L: " & Me.LevelTextBox.Text & " MyClass: " & Me.ClassNameTextBox.Text)

                DeleteImages(Val(Me.DetailTextBox2.Text), Me.LevelTextBox.Text, Me.ClassNameTextBox.Text, 0, "C")
                'Delete all the scanned forms
                MainModule.MainDb.Execute("DELETE FROM SCANFORM WHERE Yr = " & Val(Me.DetailTextBox2.Text) & " AND StudLevel = '" & Replace(Me.LevelTextBox.Text, "'", "''") & "' AND ClassType = 'C' AND StudClass = '" & Replace(Me.ClassNameTextBox.Text, "'", "''") & "' ")

                'Delete all the other session details 

                For i As Int16 = 0 To tblName.Length - 1
                    ' All four tables, including the student list and the class row, are cleared
                    ' for the class.
                    MainModule.MainDb.Execute("DELETE FROM " & tblName(i) & " WHERE Yr = " & Val(Me.DetailTextBox2.Text) & " AND StudLevel = '" & Replace(Me.LevelTextBox.Text, "'", "''") & "' AND StudClass = '" & Replace(Me.ClassNameTextBox.Text, "'", "''") & "' AND ClassType = 'C' ")
                Next

                ' The class no longer exists, so the remembered class is dropped and LoadLBClass
                ' falls back to the first class.
                _currentRecord.SelectedClass = ""
                MainModule.ClassInfo.Owner = "1|0|-|-"
                MainModule.IsFirstRun = True

                LoadTVWContent()

                CollapseNodes()
                MainModule.LogMessage("+" & eventCount & " CM:DeleteStandard:  2.Bef: Loadparts:")
            Else
                MainModule.LogMessage("MB:->>No!")
            End If

        ElseIf _deleteAction = 0 And Me.NodeTreeView.SelectedNode.Text <> "Virtual" And Me.NodeTreeView.SelectedNode.Text <> "Enhanced Virtual" Then
            strMsg = "This Will Delete All Classes and Test Titles Under The Selected Level." & vbCrLf & vbCrLf & "Are You Sure You Want To Delete ?"

            MainModule.LogMessage(Format(Now(), "dd_MM_yyyy hh:mm:ss") & " + " & eventCount & "time  3.MB:- CM: DeleteStandard: 3: This Will Delete All Classes and Test Titles Under The Selected Level.Are You Sure You Want To Delete ?CL-Std Class. YYYY::   " & Val(Me.DetailTextBox2.Text) & " Level::  " & Me.LevelTextBox.Text & "  ", False)
            If MsgBox(strMsg, vbYesNo) = vbYes Then
                MainModule.LogMessage(" 3.MB:->>Yes..........   ")
                ' Zero for class and session widens the image delete to the whole level.
                DeleteImages(Val(Me.DetailTextBox2.Text), Me.LevelTextBox.Text, 0, 0, "C")
                'Delete all the scanned forms
                MainModule.MainDb.Execute("DELETE FROM SCANFORM WHERE Yr = " & Val(Me.DetailTextBox2.Text) & " AND StudLevel = '" & Replace(Me.LevelTextBox.Text, "'", "''") & "' AND ClassType = 'C' ")
                'Delete all the other session details 
                For i As Int16 = 0 To 3
                    MainModule.MainDb.Execute("DELETE FROM " & tblName(i) & " WHERE Yr = " & Val(Me.DetailTextBox2.Text) & " AND StudLevel = '" & Replace(Me.LevelTextBox.Text, "'", "''") & "' AND ClassType = 'C'")
                Next

                ' Both remembered names are dropped, so the lists fall back to their first
                ' entries.
                _currentRecord.SelectedLevel = ""
                _currentRecord.SelectedClass = ""
                MainModule.ClassInfo.Owner = "1|0|-|-"
                MainModule.IsFirstRun = True

                LoadTVWContent()

                CollapseNodes()
                MainModule.LogMessage("+ " & eventCount & " CM:DeleteStandard:  3.Bef: Loadparts:")
            Else
                MainModule.LogMessage(" MB:->>No")
            End If
        End If

        ' The lists reload in dependency order: year, level, class, then sessions. Each query
        ' reads the selection the previous one made. This also runs after a No answer.
        LoadLBYear()
        LoadLBLevel()
        LoadLBClass()
        LoadLVSessions(Me.YearChoiceListBox.Text, Me.ClassYearListBox.Text, Me.YearListBox.Text)
        MainModule.LogMessage("+ " & eventCount & " time CM:DeleteStandard: before clear the Year: " & Me.DetailTextBox2.Text & " Level: " & Me.LevelTextBox.Text & Me.ClassNameTextBox.Text)
        eventCount += 1
        ' Clearing the fields means a later delete cannot reuse a stale year, level or class.
        Me.DetailTextBox2.Text = "" : Me.LevelTextBox.Text = "" : Me.ClassNameTextBox.Text = ""
    End Sub 'DeleteStandard

    ''' <summary>
    ''' Deletes virtual session _sessionId of year _yearText after a confirmation. Only
    ''' _deleteAction 2 counts as a virtual selection. Any other value just reports that none is
    ''' selected.
    ''' </summary>
    Private Sub DeleteVirtualClass()
        Dim tblName() As String = {"ANSWERKEY", "STUDLIST", "TSESSION"}
        Dim strMsg As String = ""

        If _deleteAction = 2 Then
            strMsg = "Delete Session Number : " & Me.ToYearTextBox.Text & "-" & Me.SpecialYearLabel.Text & "-" & Me.SpecialNameTextBox.Text & vbCrLf & "Note : All Scanned Data, Student List, Answer Key and Images Will Be Deleted From Database."
            MainModule.LogMessage(Format(Now(), "dd_MM_yyyy hh:mm:ss") & "  MB:-CM:DeleteVirtualClass: " & strMsg & "Do You Want To Proceed ?", False)

            If MessageBox.Show(strMsg & vbCrLf & vbCrLf & "Do You Want To Proceed ?", "Delete Session", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                MainModule.LogMessage("MB:->>Yes. CT:Virtual  Year:" & Val(_yearText) & "--" & _sessionId)

                DeleteImages(_yearText, 0, 0, _sessionId, "V")
                ' SCANFORM rows for virtual sessions are matched by StudLevel 'V', while the other
                ' tables are matched by ClassType.
                MainModule.MainDb.Execute("DELETE FROM SCANFORM WHERE Yr = " & Val(_yearText) & " AND StudLevel = 'V'" & "AND SSID = " & _sessionId)

                ' GetUpperBound(0) is 2 here, so the loop covers all three tables.
                For i As Int16 = 0 To tblName.GetUpperBound(0)
                    MainModule.MainDb.Execute("DELETE * FROM " & tblName(i) & " WHERE Yr = " & Val(_yearText) & " AND ClassType = 'V' AND SSID = " & _sessionId)
                Next


                ' On the virtual tab the arguments are unused, because that branch reads the year
                ' from the year list.
                LoadLVSessions("", "", "")
                MainModule.LogMessage("MB:-CM: DeleteVirtualClass: Session(s) Deleted.")
                MessageBox.Show("Session(s) Deleted.", "Delete Session", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' The entry fields return to their disabled grey state, and the search value goes
                ' back to "0" as btnNEW_Click sets it.
                Me.SpecialYearLabel.Text = "" : Me.ToYearTextBox.Text = "" : Me.ToYearTextBox.BackColor = System.Drawing.Color.LightGray : Me.ToYearTextBox.Enabled = False
                Me.SpecialNameTextBox.Text = "" : Me.SpecialNameTextBox.BackColor = System.Drawing.Color.LightGray : Me.SpecialNameTextBox.Enabled = False
                Me.SearchTextBox.Text = "0" : Me.SearchTextBox.BackColor = System.Drawing.Color.LightGray : Me.SearchTextBox.Enabled = False

                MainModule.IsFirstRun = True

                LoadTVWContent()
                CollapseNodes()

            Else
                MainModule.LogMessage("MB:->>No")

            End If


        Else
            MessageBox.Show("No Virtual Session Selected !!!", "Delete Session", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            MainModule.LogMessage("MB:-CM: DeleteVirtualClass: No Virtual Session Selected !!!")
        End If

    End Sub

    ''' <summary>
    ''' A fresh ExistingKeys collection is made on each load. The year list is filled before the
    ''' tree loads, so the tree has a chosen year to show.
    ''' </summary>
    Private Sub frmClassMgtm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Settings.ExistingKeys = New Collection
        ' Opened by a student list, the tree offers to paste that list's selected students.
        CallerFormName = If(TypeOf Owner Is StudentListForm, Owner.Name, "")
        LoadLBYear()
        LoadTVWContent()
        CollapseNodes()
    End Sub

    ' The tree shows the year chosen in the year list.
    Private Sub lstYEAR_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles YearChoiceListBox.SelectedIndexChanged
        LoadTVWContent()
        CollapseNodes()
    End Sub

    ''' <summary>
    ''' Clears the entry fields of the current tab for a new class or session. The year is the one
    ''' chosen in the year list, or this year when the list is empty.
    ''' </summary>
    Private Sub btnNEW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' For example, an empty year list in 2024 yields "2024"; otherwise the chosen year is
        ' used.
        Dim sYear As String = If(YearChoiceListBox.Text <> "", YearChoiceListBox.Text, CStr(Now.Year))
        If ClassManagementTabs.SelectedIndex = 0 Then
            DetailTextBox2.Text = sYear : LevelTextBox.Text = "" : ClassNameTextBox.Text = ""
            LevelTextBox.Focus()
        ElseIf ClassManagementTabs.SelectedIndex = 1 Then
            ToYearTextBox.Text = sYear : ToYearTextBox.Enabled = True
            ' A new virtual session takes the number GetNewSSID returns, padded to three digits.
            SpecialYearLabel.Text = Format(GetNewSSID(), "000")
            SpecialNameTextBox.Text = "" : SpecialNameTextBox.Enabled = True : SpecialNameTextBox.BackColor = Color.White
            SearchTextBox.Text = "0" : SearchTextBox.Enabled = True : SearchTextBox.BackColor = Color.White
        Else
            StartYearTextBox.Text = sYear : StartYearTextBox.Enabled = True
            SpecialClassLabel.Text = ""
            LoadSLevel()
            ' DropDownList limits the class to a listed entry instead of free text.
            ClassComboBox.Enabled = True : ClassComboBox.DropDownStyle = ComboBoxStyle.DropDownList
            SubjectTitleTextBox.Text = "" : SubjectTitleTextBox.Enabled = True
        End If
    End Sub

    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' The flag is cleared first, so the reload below runs only when SaveSession sets it again.
        MainModule.IsFirstRun = False
        SaveSession()
        If MainModule.IsFirstRun Then
            LoadLBYear()
            LoadTVWContent()
            CollapseNodes()
        End If
    End Sub

    ' On the Standard Class tab the delete options are shown first; the other tabs delete the
    ' selected session as the tree's Delete does.
    Private Sub btnDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If ClassManagementTabs.SelectedIndex = 0 Then ShowDeleteOption() Else mnuDELETE_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Deletes the selected level, class or test titles, as the chosen option says, through
    ''' DeleteStandard, which asks before each delete.
    ''' </summary>
    Private Sub btnPROCEED_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProceedButton.Click
        ' The panel is hidden before the confirmation boxes appear.
        OptionsGroupBox.Visible = False
        If FirstOptionRadioButton.Checked Then
            _deleteAction = 0 : DeleteStandard()
        ElseIf SecondOptionRadioButton.Checked Then
            _deleteAction = 8 : DeleteStandard()
        ElseIf ThirdOptionRadioButton.Checked Then
            ' The fields are copied first because DeleteStandard clears them at its end. They are
            ' restored before each pass.
            Dim sYear As String = DetailTextBox2.Text, sLevel As String = LevelTextBox.Text, sClass As String = ClassNameTextBox.Text
            ' The session number leads the fourth column, e.g. "007-Subject-Test".
            For Each ssid As Integer In (From item As ListViewItem In ClassListView.SelectedItems Select CInt(Val(Strings.Left(item.SubItems(3).Text, 3)))).ToList
                DetailTextBox2.Text = sYear : LevelTextBox.Text = sLevel : ClassNameTextBox.Text = sClass
                ' Action 3 takes the single-session branch, so the user is asked once per selected
                ' session.
                _sessionId = ssid : _deleteAction = 3
                DeleteStandard()
            Next
        End If
    End Sub

    Private Sub btnCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        OptionsGroupBox.Visible = False
    End Sub

End Class
