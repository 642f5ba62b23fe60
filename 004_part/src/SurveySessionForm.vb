''' <summary>
''' Manages survey sessions for the current class type: it lists sessions by year, lets the user
''' fill an editor panel to create, update or delete one, and writes changes straight to the
''' TSESSION and SCANFORM tables through MainModule.MainDb. On load, the form-type combo and year
''' list are filled before the session list, because LoadLBYears sets strSELECTEDYEAR, which
''' LoadLVData filters on. Picking a list row copies its sub-items into the editor, NewSession fills
''' it with a fresh number instead, and SaveSession writes the editor back as a delete followed by
''' an insert. Session and scan queries are scoped by MainModule.ClassInfo.ClassType with single
''' quotes doubled, but the year list spans all class types.
''' </summary>
Public Class SurveySessionForm

    ''' <summary>
    ''' Year whose sessions LoadLVData shows. LoadLBYears sets it to the current year when that year
    ''' is listed, and the year list handlers set it to the clicked or keyed year. It starts empty,
    ''' which Val turns into 0.
    ''' </summary>
    Private strSELECTEDYEAR As String = ""

    Private Sub frmSession_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Cleared here; SaveSession and DeleteSession set it back to True after they change the
        ' database.
        MainModule.IsFirstRun = False
        Call LoadCBFormType()
        Call LoadLBYears()
        Call LoadLVData()
    End Sub

    Private Sub frmSession_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub btnNEW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        Call NewSession()
    End Sub

    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Call SaveSession()
    End Sub

    Private Sub btnDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Call DeleteSession()
    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' KeyDown fires before an arrow key moves the selection, so it reloads the year still
    ''' selected; KeyUp below then reloads the newly selected one.
    ''' </summary>
    Private Sub lstYEAR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles YearListBox.KeyDown
        If YearListBox.Text <> "" Then
            strSELECTEDYEAR = YearListBox.Text
            Call LoadLVData()
        End If
    End Sub

    Private Sub lstYEAR_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles YearListBox.KeyUp
        If YearListBox.Text <> "" Then
            strSELECTEDYEAR = YearListBox.Text
            Call LoadLVData()
        End If
    End Sub

    Private Sub lstYEAR_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles YearListBox.MouseUp
        ' The empty-text guard skips the reload when no year is selected.
        If YearListBox.Text <> "" Then
            strSELECTEDYEAR = YearListBox.Text
            Call LoadLVData()
        End If
    End Sub

    Private Sub lvwSESSION_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SessionListView.MouseUp
        ' FocusedItem can be Nothing when the click lands on empty space before any row has been
        ' focused.
        If SessionListView.Items.Count > 0 AndAlso SessionListView.FocusedItem IsNot Nothing Then
            With SessionListView.FocusedItem
                SessionNoValueLabel.Text = .Text
                ' Sub-item indexes follow the order in which LoadLVData adds columns: 0 SSID, 1
                ' Subject, 2 Yr, 3 MaxQNs, 4 ResponseType, 5 STPAppsNum.
                YearValueLabel.Text = .SubItems(2).Text
                DescriptionTextBox.Text = .SubItems(1).Text
                DescriptionTextBox.BackColor = System.Drawing.Color.WhiteSmoke
                DescriptionTextBox.Enabled = True
                DescriptionTextBox.SelectionStart = DescriptionTextBox.Text.Length
                DescriptionTextBox.Focus()
                MaxQnTextBox.Text = .SubItems(3).Text
                MaxQnTextBox.BackColor = System.Drawing.Color.WhiteSmoke
                ' Rebuilds the combo text in the same "key-Description" shape that LoadCBFormType
                ' uses, so key 3 with description Standard gives "3-Standard", which SaveSession
                ' later parses back to 3.
                FormTypeComboBox.Text = .SubItems(5).Text & "-" & GetFormTypeName(Val(.SubItems(5).Text))

                ' When scan data already exists for this session, year and class type, the whole
                ' settings group is disabled; otherwise it is re-enabled for editing.
                If MainModule.ScanControl.ScanDataExist(Val(SessionNoValueLabel.Text), Val(SessionListView.FocusedItem.SubItems(2).Text), MainModule.ClassInfo.ClassType) Then
                    SettingsGroup.Enabled = False
                Else
                    SettingsGroup.Enabled = True
                End If
            End With
        End If
    End Sub

    Private Sub NewSession()
        SettingsGroup.Enabled = True
        ' GetNewSSNo returns the next number for today's year, zero-padded; a current maximum of 7
        ' gives "008".
        SessionNoValueLabel.Text = Format(GetNewSSNo, "000")
        YearValueLabel.Text = CStr(Today.Year)
        DescriptionTextBox.Text = ""
        DescriptionTextBox.BackColor = System.Drawing.Color.WhiteSmoke
        DescriptionTextBox.Enabled = True
        ' Zero is rejected by ValidEntries, so the user must type a question count before saving.
        ' The form type combo keeps whatever it last showed.
        MaxQnTextBox.Text = 0
        Exit Sub
    End Sub

    Private Sub DeleteSession()
        Dim varResponse As String = ""
        Dim varREMOVEDITEM As String = ""

        If SessionListView.SelectedItems.Count > 0 Then
            varResponse = "Delete Session Number " & SessionNoValueLabel.Text & " - " & DescriptionTextBox.Text & " ?"
            ' With several rows selected the prompt names none of them, since the editor holds
            ' only one session.
            If SessionListView.SelectedItems.Count > 1 Then
                varResponse = "Delete Selected Session Number(s) ?"
            End If
            Select Case MessageBox.Show(varResponse & vbCrLf _
          & vbCrLf & "Note : All Data Associated With The Selected Session Number(s) Will Be Deleted From Database. ", _
          "Delete Session(s)", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Case Windows.Forms.DialogResult.Yes
                    With SessionListView.Items
                        ' Walks every item by index and acts only on selected ones. Rows are not
                        ' removed from the list inside the loop, so the indexes stay valid until
                        ' LoadLVData rebuilds it.
                        For intINDEX As Integer = 0 To .Count - 1
                            If SessionListView.Items(intINDEX).Selected = True Then
                                varREMOVEDITEM = varREMOVEDITEM & Format(Val(SessionListView.Items(intINDEX).Text), "000") & ","

                                ' Image files go first because DeleteClipImages reads their names
                                ' from the SCANFORM rows that the next statement removes. The year
                                ' comes from sub-item 2 and the SSID from the item text, so "007"
                                ' gives 7.
                                DeleteClipImages(Val(SessionListView.Items(intINDEX).SubItems(2).Text), Val(SessionListView.Items(intINDEX).Text))
                                MainModule.MainDb.Execute("DELETE FROM SCANFORM WHERE Yr = " & Val(SessionListView.Items(intINDEX).SubItems(2).Text) _
                                                        & " AND SSID = " _
                                                        & Val(SessionListView.Items(intINDEX).Text) _
                                                        & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' " _
                                                        )

                                ' The session row is removed only after its scan rows and images.
                                MainModule.MainDb.Execute("DELETE FROM TSESSION WHERE Yr = " & Val(SessionListView.Items(intINDEX).SubItems(2).Text) _
                                                        & " AND SSID = " _
                                                        & Val(SessionListView.Items(intINDEX).Text) _
                                                        & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' " _
                                                        )

                            End If
                        Next
                    End With
                    Call LoadLVData()
                    MessageBox.Show("Session (" & SessionNoValueLabel.Text & ") Deleted.", "Delete Session", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information, _
                                    MessageBoxDefaultButton.Button1)
                    ' The editor is emptied and greyed out because the session it showed no longer
                    ' exists.
                    SessionNoValueLabel.Text = ""
                    YearValueLabel.Text = ""
                    DescriptionTextBox.Text = ""
                    DescriptionTextBox.BackColor = Drawing.Color.LightGray
                    DescriptionTextBox.Enabled = False
                    MaxQnTextBox.Text = 0
                    FormTypeComboBox.Text = ""
                    MaxQnTextBox.BackColor = DescriptionTextBox.BackColor
                    MainModule.IsFirstRun = True
                Case Windows.Forms.DialogResult.No
            End Select
        Else
            MessageBox.Show("No Item Selected !!!", "Delete Session", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, _
                            MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub SaveSession()
        Dim strSTPAPPSNUM As Short = 2
        Dim intFORMTYPEKEY As Short
        ' Priority is taken from the question box before validation, so it changes even when the
        ' save is then rejected.
        MainModule.ClassInfo.Priority = Val(MaxQnTextBox.Text)
        If ValidEntries() Then
            ' An empty session number means neither NewSession nor a row pick has filled the
            ' editor; nothing is written, but the lists still reload.
            If SessionNoValueLabel.Text <> "" Then
                ' Val stops at the first non-digit, so "5-Standard" is cut to "5-S" and gives 5,
                ' and "12-Forms" gives 12; keys of up to three digits survive the cut.
                intFORMTYPEKEY = Val(Strings.Left(FormTypeComboBox.Text, 3))
                ' Delete original record first then insert new one
                If MainModule.ScanControl.SessionExist(Val(SessionNoValueLabel.Text), Val(YearValueLabel.Text), "", "", 0, 0, MainModule.ClassInfo.ClassType.Trim()) Then
                    ' The delete uses the same SSID, ClassType and Yr that the INSERT writes, so
                    ' saving an existing session acts as an update, while a new number simply
                    ' inserts.
                    MainModule.MainDb.Execute("DELETE FROM TSESSION WHERE SSID = " & Val(SessionNoValueLabel.Text) & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' AND Yr = " & Val(YearValueLabel.Text))
                End If
                ' Columns map in order: ResponseType receives strSTPAPPSNUM (2), STPAppsNum
                ' receives the combo key, and SessionName joins the padded number and description,
                ' so 7 and "Math" give "007-Math".
                MainModule.MainDb.Execute("INSERT INTO TSESSION(SSID,ClassType,Yr,Subject,MaxQNs,ResponseType,STPAppsNum,SessionName) VALUES " _
                                            & "(" & Val(SessionNoValueLabel.Text) & ",'" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "'," & Val(YearValueLabel.Text) & ",'" & DescriptionTextBox.Text.Replace("'", "''") & "'," _
                                            & Val(MaxQnTextBox.Text) & "," & strSTPAPPSNUM & "," & intFORMTYPEKEY & ",'" & Format(Val(SessionNoValueLabel.Text), "000") & "-" & DescriptionTextBox.Text.Replace("'", "''") & "')")
            End If
            ' Years are reloaded because a save can add a new year; this also resets
            ' strSELECTEDYEAR to the current year when that year is listed.
            Call LoadLBYears()
            Call LoadLVData()
            MainModule.IsFirstRun = True
            Exit Sub
        End If
    End Sub

    Private Sub LoadLVData()
        Dim rstLCL As New ADODB.Recordset

        With SessionListView.Items
            ' The list is cleared first, so a failed query leaves it empty; RecordCountLabel is
            ' only updated when RunQuery succeeds.
            .Clear()
            If MainModule.RunQuery(rstLCL, "SELECT * FROM TSESSION WHERE Yr = " _
                                 & Val(strSELECTEDYEAR) & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' ORDER BY Yr,Subject,SSID") Then
                Do While Not rstLCL.EOF
                    ' SSID is padded to three digits, so 7 shows as "007".
                    .Add(Format(rstLCL.Fields("SSID").Value, "000"))
                    With .Item(.Count - 1).SubItems
                        ' Appending "" turns a DBNull field into an empty string rather than
                        ' failing.
                        .Add(rstLCL.Fields("Subject").Value & "")
                        .Add(rstLCL.Fields("Yr").Value & "")
                        .Add(rstLCL.Fields("MaxQNs").Value & "")
                        .Add(rstLCL.Fields("ResponseType").Value & "")
                        .Add(rstLCL.Fields("STPAppsNum").Value & "")
                    End With
                    rstLCL.MoveNext()
                Loop
                RecordCountLabel.Text = "Total Number of Session(s) : " & .Count
            End If
        End With
        rstLCL.Close() : rstLCL = Nothing
    End Sub

    Private Sub LoadCBFormType()
        Dim rstLCL As New ADODB.Recordset
        Dim varSQLSTATEMENT As String = "SELECT * FROM FORMTYPE ORDER BY STPAppsNum"

        With FormTypeComboBox.Items
            .Clear()
            If MainModule.RunQuery(rstLCL, varSQLSTATEMENT) Then
                Do While Not rstLCL.EOF
                    ' Each entry reads "STPAppsNum-Description", the shape SaveSession and the
                    ' list click handler rely on.
                    .Add(rstLCL.Fields("STPAppsNum").Value & "-" & rstLCL.Fields("Description").Value)
                    ' If several rows are marked "*", the last one read decides the shown text.
                    If rstLCL.Fields("SetAsDefault").Value = "*" Then
                        FormTypeComboBox.Text = rstLCL.Fields("STPAppsNum").Value & "-" & rstLCL.Fields("Description").Value
                    End If
                    rstLCL.MoveNext()
                Loop
            End If
        End With
        rstLCL.Close() : rstLCL = Nothing
    End Sub

    Private Sub LoadLBYears()
        Dim rstLCL As New ADODB.Recordset
        Dim varSQLSTATEMENT As String = "SELECT DISTINCT Yr FROM TSESSION ORDER BY Yr"

        With YearListBox.Items
            .Clear()
            If MainModule.RunQuery(rstLCL, varSQLSTATEMENT) Then
                Do While Not rstLCL.EOF
                    .Add(rstLCL.Fields("Yr").Value)
                    rstLCL.MoveNext()
                Loop
                ' Picks the current year when it is listed; otherwise strSELECTEDYEAR keeps its
                ' earlier value. Setting SelectedIndex in code raises none of the key or mouse
                ' handlers, so callers run LoadLVData themselves.
                For intINDEX As Short = 0 To YearListBox.Items.Count - 1
                    If Val(YearListBox.Items(intINDEX)) = Today.Year Then
                        YearListBox.SelectedIndex = intINDEX
                        strSELECTEDYEAR = YearListBox.Text
                        Exit For
                    End If
                Next
            End If
        End With
        rstLCL.Close() : rstLCL = Nothing
    End Sub

    ''' <summary>
    ''' Returns the first "*"-marked form type in STPAppsNum order as "key-Description", or "" when
    ''' no row is marked or the query fails.
    ''' </summary>
    Private Function GetDefaultForm() As String
        Dim rstLCL As New ADODB.Recordset
        Dim strDEFAULTFORM As String = ""

        If MainModule.RunQuery(rstLCL, "SELECT * FROM FORMTYPE ORDER BY STPAppsNum") Then
            Do While Not rstLCL.EOF
                If rstLCL.Fields("SetAsDefault").Value = "*" Then
                    strDEFAULTFORM = rstLCL.Fields("STPAppsNum").Value & "-" & rstLCL.Fields("Description").Value
                    Exit Do
                End If
                rstLCL.MoveNext()
            Loop
        End If
        rstLCL.Close() : rstLCL = Nothing
        GetDefaultForm = strDEFAULTFORM
    End Function

    ''' <summary>
    ''' Each SCANFORM row for the session can name up to two page images, in FormPg1 and FormPg2.
    ''' Blank names and files that do not exist are skipped.
    ''' </summary>
    Private Sub DeleteClipImages(ByVal pYEAR As Short, ByVal pSSID As Integer)
        Dim rstLCL As New ADODB.Recordset
        Dim varSQLSTATEMENT As String = "SELECT * FROM SCANFORM WHERE Yr = " & pYEAR & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' AND SSID = " & pSSID
        Dim intPAGEINDEX As Short

        ' Opens the recordset directly on MainDb rather than through RunQuery.
        rstLCL.Open(varSQLSTATEMENT, MainModule.MainDb, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)

        If Not rstLCL.EOF Then
            Do While Not rstLCL.EOF
                For intPAGEINDEX = 1 To 2
                    If rstLCL.Fields("FormPg" & Trim(intPAGEINDEX.ToString)).Value <> "" Then
                        ' The path is joined without a separator, so ImageFolder must end with
                        ' one.
                        If System.IO.File.Exists(MainModule.Settings.ImageFolder & rstLCL.Fields("FormPg" & Trim(intPAGEINDEX.ToString)).Value & ".jpg") Then
                            System.IO.File.Delete(MainModule.Settings.ImageFolder & rstLCL.Fields("FormPg" & Trim(intPAGEINDEX.ToString)).Value & ".jpg")
                        End If
                    End If
                Next
                rstLCL.MoveNext()
            Loop
        End If
        rstLCL.Close() : rstLCL = Nothing
    End Sub

    ''' <summary>
    ''' Numbers are per year and class type and always use today's year, which matches the year
    ''' NewSession shows.
    ''' </summary>
    Private Function GetNewSSNo() As Integer
        Dim rstLCL As New ADODB.Recordset
        Dim varSQLSTATEMENT As String = "SELECT MAX(SSID) FROM TSESSION WHERE Yr = " _
         & Today.Year & " AND ClassType = '" & Replace(MainModule.ClassInfo.ClassType, "'", "''") & "' "
        Dim intSESSIONNO As Integer = 0

        rstLCL.Open(varSQLSTATEMENT, MainModule.MainDb, _
                ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdUnspecified)

        If Not rstLCL.EOF Then
            ' A NULL maximum means no sessions exist yet, so numbering starts at 1; otherwise a
            ' maximum of 7 gives 8. If no row comes back the result stays 0.
            If IsDBNull(rstLCL.Fields(0).Value) Then
                intSESSIONNO = 1
            Else
                intSESSIONNO = rstLCL.Fields(0).Value + 1
            End If
        End If

        rstLCL.Close() : rstLCL = Nothing
        GetNewSSNo = intSESSIONNO
    End Function

    Private Function GetFormTypeName(ByVal pKEY As Short) As String
        Dim rstLCL As New ADODB.Recordset
        Dim strNAME As String = ""

        ' Takes the trimmed Description of the first matching row; returns "" when RunQuery fails.
        If MainModule.RunQuery(rstLCL, "SELECT * FROM FORMTYPE WHERE STPAppsNum = " & pKEY) Then
            strNAME = rstLCL.Fields("Description").Value.trim
        End If
        rstLCL.Close() : rstLCL = Nothing
        GetFormTypeName = strNAME
    End Function

    ''' <summary>
    ''' Collects every failed check into one message rather than stopping at the first, and returns
    ''' False if any check failed.
    ''' </summary>
    Private Function ValidEntries() As Boolean
        Dim fctn_return As Boolean = True
        Dim strERROR As String = ""
        If DescriptionTextBox.Text.Trim = "" Then
            strERROR = strERROR & "- Session Description Not Specified" & vbCrLf
        Else
            ' The description is also stored in SessionName, and it must pass
            ' HasNoInvalidFileChars.
            If Not MainModule.HasNoInvalidFileChars(DescriptionTextBox.Text.Trim) Then
                strERROR = strERROR & "- Invalid Character Used For Session Name !!!" & vbCrLf
            End If
        End If
        If MaxQnTextBox.Text.Trim = "" Then
            strERROR = strERROR & "- Maximum Number of Survey Question Field Must Be Entered" & vbCrLf
        Else
            ' Val reads only a leading number, so "abc" gives 0 and is reported as zero, while
            ' "12abc" gives 12, passes this check and then fails IsNumeric.
            If Val(MaxQnTextBox.Text.Trim) = 0 Then
                strERROR = strERROR & "- Maximum Number of Survey Question Entered Must Be Greater Than Zero" & vbCrLf
            Else
                If Not IsNumeric(MaxQnTextBox.Text.Trim) Then
                    strERROR = strERROR & "- Maximum Number of Survey Question Entered Must Be Numeric" & vbCrLf
                Else
                    ' The upper limit comes from Settings.MaxQuestionsPerForm.
                    If Val(MaxQnTextBox.Text) > MainModule.Settings.MaxQuestionsPerForm Then
                        strERROR = strERROR & "- Maximum Number of Survey Question Entered Exceeded 120 !!!" & vbCrLf
                    End If
                End If
            End If
        End If

        If strERROR.Trim.Length > 0 Then
            MessageBox.Show("Entry Erros :-" & vbCrLf & vbCrLf & strERROR, "Create/Delete Session", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            fctn_return = False
        End If
        Return fctn_return
    End Function


End Class
