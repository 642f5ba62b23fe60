' Manages special classes (ClassType 'S') on the class management form. It fills the class combo
' box with the levels found in STUDLIST's ClassType 'C' rows for a year. A click on the
' special-class list view copies that row into the year, label, class and subject fields and locks
' them. DeleteSpecialClass uses the form-level _deleteAction to choose between deleting one
' session (9) or every special session of a level (8), then refreshes the list, the tree and the
' fields. FoundDuplicate compares '|'-delimited entries against three given values.
Imports ADODB

Partial Public Class ClassManagementForm
    Inherits Form

    ''' <summary>
    ''' Returns three digits in the order pREGNO, pNRIC, pNAME, each '1' on a match. It scans the
    ''' 1-based collection and stops at the first entry with any match. If nothing matches, it
    ''' returns the last entry's "000", and an empty collection also gives "000". Example: entry
    ''' "R1|N1|NM" with "R1", "X", "NM" yields "101".
    ''' </summary>
    Private Function FoundDuplicate(ByVal pDUP As Collection, ByVal pREGNO As String, ByVal pNRIC As String, ByVal pNAME As String) As String
        Dim sSelStr As String = ""
        Dim test(3) As String
        If pDUP.Count > 0 Then
            For i As Integer = 1 To pDUP.Count
                ' Each entry needs at least three '|'-separated fields, or indexing test(1) or
                ' test(2) raises an exception.
                test = Split(CStr(pDUP.Item(i)), "|", -1, CompareMethod.Text)

                sSelStr = ""
                If (test(0) = pREGNO) Then
                    sSelStr = sSelStr & "1"
                Else
                    sSelStr = sSelStr & "0"
                End If

                ' An NRIC match counts only when pNRIC is not blank, so two blank NRIC values are
                ' not reported as duplicates.
                If (test(1) = pNRIC And pNRIC.Trim <> "") Then
                    sSelStr = sSelStr & "1"
                Else
                    sSelStr = sSelStr & "0"
                End If

                If (test(2) = pNAME) Then
                    sSelStr = sSelStr & "1"
                Else
                    sSelStr = sSelStr & "0"
                End If
                ' Any single matching field ends the scan, so later entries are not examined.
                If InStr(sSelStr, "1", CompareMethod.Text) > 0 Then
                    Exit For
                End If
            Next
        Else
            sSelStr = "000"
        End If

        FoundDuplicate = sSelStr
    End Function

    Private Sub lvwSPECIAL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpecialClassListView.Click

        ' Selecting several items clears and locks the edit fields instead of showing one row.
        If SpecialClassListView.SelectedItems.Count > 0 Then
            If SpecialClassListView.SelectedItems.Count > 1 Then
                StartYearTextBox.Text = ""
                ClassComboBox.Text = ""
                StartYearTextBox.Enabled = False
                ClassComboBox.Enabled = False
                ClassComboBox.DropDownStyle = ComboBoxStyle.DropDown
                SubjectTitleTextBox.Enabled = False
                Exit Sub
            End If
            Dim lstItem As ListViewItem
            ' The row is read from FocusedItem, not from SelectedItems.
            lstItem = SpecialClassListView.FocusedItem
            StartYearTextBox.Text = lstItem.Text
            ' A row with no year text leaves the fields cleared and locked.
            If StartYearTextBox.Text = "" Then
                ClassComboBox.Text = ""
                StartYearTextBox.Enabled = False
                ClassComboBox.Enabled = False
                ClassComboBox.DropDownStyle = ComboBoxStyle.DropDown
                SubjectTitleTextBox.Enabled = False
                Exit Sub
            End If
            StartYearTextBox.Enabled = False
            ' The combo box must be reloaded for the row's year before its entries are matched
            ' below.
            LoadSLevel()
            SpecialClassLabel.Text = lstItem.SubItems(1).Text
            ' Column 2 is expected as "<word> <number>_<subject>", and both the '_' and the space
            ' must be present or indexing fails. Example: "T 101_Math" gives LVTeach1(1) = "101"
            ' and subject "Math".
            Dim LVTeach As String() = Split(lstItem.SubItems(2).Text, "_", -1, CompareMethod.Text)

            Dim LVTeach1 As String() = Split(LVTeach(0), " ", -1, CompareMethod.Text)
            Dim iFound As Integer = -1
            For i As Integer = 0 To ClassComboBox.Items.Count - 1
                ' Compares the numeric value of each entry's first three characters, so "101A"
                ' matches 101. If several entries match, the last one wins. CDbl throws on a
                ' non-numeric token.
                If Val(Microsoft.VisualBasic.Left(ClassComboBox.Items.Item(i).ToString, 3)) = CDbl(LVTeach1(1)) Then
                    iFound = i
                End If
            Next
            If iFound <> -1 Then
                ClassComboBox.SelectedIndex = iFound
            End If
            SubjectTitleTextBox.Text = LVTeach(1)

            StartYearTextBox.Enabled = False
            ClassComboBox.Enabled = False
            ClassComboBox.DropDownStyle = ComboBoxStyle.DropDown
            SubjectTitleTextBox.Enabled = False

            lstItem = Nothing
        End If
    End Sub

    Private Sub DeleteSpecialClass()

        Dim msg As String
        ' These three tables are cleared along with SCANFORM, all with the same filter.
        Dim Tarr(2) As String
        Tarr(0) = "ANSWERKEY"
        Tarr(1) = "STUDLIST"
        Tarr(2) = "TSESSION"

        msg = ""
        ' Action 9 deletes the single session identified by _sessionId. The filters use _yearText,
        ' not the year text box.
        If _deleteAction = 9 Then
            msg = "Delete Session Number : " & StartYearTextBox.Text & "-" & SpecialClassLabel.Text & "-" & SubjectTitleTextBox.Text
            msg = msg & vbCrLf & "Note : All Scanned Data, Student List, Answer Key and Images Will Be Deleted From Database."
            LogMessage(Format(Now, "dd_MM_yyyy hh:mm:ss") & "  MB:-CM: DeleteSpecialClass: " & msg & ". Do You Want To Proceed ?  ", False)
            If (MessageBox.Show(msg & vbCrLf & vbCrLf & "Do You Want To Proceed ?", "Delete Session",
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes) Then
                LogMessage("MB:->>YEs")
                DeleteImages(CShort(_yearText), 0, 0, _sessionId, "S")

                ' Single quotes in the level are doubled so the SQL string literal stays valid.
                MainDb.Execute("DELETE FROM SCANFORM WHERE Yr = " & Val(_yearText) & " AND StudLevel = '" & Replace(ClassComboBox.Text, "'", "''") & "' AND ClassType = 'S' AND SSID = " & _sessionId)

                For i As Short = 0 To CShort(Tarr.GetUpperBound(0))
                    ' "DELETE *" is Access/Jet SQL syntax, run once for each table in Tarr.
                    MainDb.Execute("DELETE * FROM " & Tarr(i) & " WHERE Yr = " & Val(_yearText) & " AND ClassType = 'S' AND StudLevel = '" & Replace(ClassComboBox.Text, "'", "''") & "' AND SSID = " & _sessionId)
                Next

                ' After deletion the session list is reloaded unfiltered, the fields are cleared
                ' and locked, and the tree is rebuilt and collapsed.
                LoadLVSessions("", "", "")
                LogMessage("MB:-CM: DeleteSpecialClass: Session(s) Deleted. ")
                MessageBox.Show("Session(s) Deleted.", "Delete Session", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                SpecialClassLabel.Text = ""
                StartYearTextBox.Text = ""
                ClassComboBox.Items.Clear()
                SubjectTitleTextBox.Text = ""

                StartYearTextBox.Enabled = False
                ClassComboBox.Enabled = False
                ClassComboBox.DropDownStyle = ComboBoxStyle.DropDown
                SubjectTitleTextBox.Enabled = False


                StartYearTextBox.BackColor = System.Drawing.Color.LightGray

                ' IsFirstRun is set back to True before the tree is reloaded.
                IsFirstRun = True

                LoadTVWContent()
                CollapseNodes()
            Else

                LogMessage("MB:->>No")
            End If
        ElseIf _deleteAction = 8 Then

            ' Action 8 omits the SSID filter, so every special session for that year and level is
            ' removed.
            msg = "Delete All Session Number : " & StartYearTextBox.Text & "-" & ClassComboBox.Text & vbCrLf
            msg = msg & vbCrLf & "Note : All Scanned Data, Student List, Answer Key and Images Will Be Deleted From Database."
            LogMessage(Format(Now, "dd_MM_yyyy hh:mm:ss") & "  MB:- CM: DeleteSpecialClass: " & msg & "Do You Want To Proceed ?    ", False)
            If (MessageBox.Show(msg & vbCrLf & vbCrLf & "Do You Want To Proceed ?", "Delete Session",
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes) Then
                LogMessage("MB:->>Yes")

                ' The image deletion is scoped by levelCode rather than a session id.
                DeleteImages(CShort(_yearText), levelCode, 0, 0, "S")
                MainDb.Execute("DELETE FROM SCANFORM WHERE Yr = " & Val(_yearText) & " AND StudLevel = '" & Replace(ClassComboBox.Text, "'", "''") & "' AND ClassType = 'S'")

                For i As Short = 0 To CShort(Tarr.GetUpperBound(0))
                    MainDb.Execute("DELETE * FROM " & Tarr(i) & " WHERE Yr = " & Val(_yearText) & " AND StudLevel = '" & Replace(ClassComboBox.Text, "'", "''") & "' AND ClassType = 'S' ")
                Next
                LoadLVSessions("", "", "")
                LogMessage("MB:-CM:  DeleteSpecialClass: Session(s) Deleted.")
                MessageBox.Show("Session(s) Deleted.", "Delete Session", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                SpecialClassLabel.Text = ""
                StartYearTextBox.Text = ""
                ClassComboBox.Items.Clear()
                SubjectTitleTextBox.Text = ""

                StartYearTextBox.Enabled = False
                ClassComboBox.Enabled = False
                ClassComboBox.DropDownStyle = ComboBoxStyle.DropDown
                SubjectTitleTextBox.Enabled = False

                StartYearTextBox.BackColor = System.Drawing.Color.LightGray
                IsFirstRun = True

                LoadTVWContent()
                CollapseNodes()

            Else
                LogMessage("MB:->>No")
            End If
        Else
            ' Any other _deleteAction value only reports that no session is selected.
            MessageBox.Show("No Enhanced Virtual Session Selected !!!", "Delete Session", MessageBoxButtons.OK,
                            MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            LogMessage("MB:CM:DeleteSpecialClass: No Enhanced Virtual Session Selected !!!")
        End If

    End Sub

    ''' <summary>
    ''' Leave reloads the levels unconditionally, while LostFocus below reloads them only for a
    ''' non-empty, valid year. Both can fire, so the list may load twice.
    ''' </summary>
    Private Sub txtSYEAR_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartYearTextBox.Leave
        LoadSLevel()
    End Sub

    Private Sub txtSYEAR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartYearTextBox.LostFocus
        If StartYearTextBox.Text = "" Then
            Exit Sub
        End If
        If IsValidYear(StartYearTextBox.Text) Then
            LoadSLevel()
        End If
    End Sub

    Private Sub LoadSLevel()
        Dim rs1 As New Recordset

        ' The offered levels come from the regular-class (ClassType 'C') student lists of that
        ' year. Val turns a non-numeric year into 0. The combo box is cleared only when the query
        ' succeeds.
        If RunQuery(rs1, "SELECT DISTINCT StudLevel FROM STUDLIST WHERE ClassType = 'C' AND Yr= " & Val(StartYearTextBox.Text) & " ORDER BY StudLevel") Then
            ClassComboBox.Items.Clear()

            While Not rs1.EOF
                ClassComboBox.Items.Add(rs1.Fields("StudLevel").Value)
                rs1.MoveNext()
            End While
        End If
        rs1.Close()
        rs1 = Nothing
    End Sub

    ''' <summary>
    ''' Same as LoadSLevel, but the year comes from the argument instead of the text box.
    ''' </summary>
    Private Sub LoadSelSLevel(pYear As String)
        Dim rs1 As New Recordset

        If RunQuery(rs1, "SELECT DISTINCT StudLevel FROM STUDLIST WHERE ClassType = 'C' AND Yr= " & Val(pYear) & " ORDER BY StudLevel") Then
            ClassComboBox.Items.Clear()

            While Not rs1.EOF
                ClassComboBox.Items.Add(rs1.Fields("StudLevel").Value)
                rs1.MoveNext()
            End While
        End If
        rs1.Close()
        rs1 = Nothing
    End Sub

End Class
