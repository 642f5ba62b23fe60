' Lists survey sessions from the TSESSION table and lets the user create, edit and delete them. On
' load the form fills the project letters and form types, lists the sessions and preselects the
' default form type. Clicking a row copies its columns into the edit controls. NewSession fills
' those controls with a fresh number and defaults, and SaveSession validates them and then updates
' or inserts before clearing and reloading. DeleteSession removes image files, scan rows and
' session rows for each selected row. The year list handlers set sesyear, and LoadLVData filters
' rows by it.
Imports System.IO
Imports ADODB

Partial Public Class SessionForm3
    ''' <summary>
    ''' Column sorter shared by LoadLVData, which replaces it on every reload, and the column-click
    ''' handler, which changes its column and order.
    ''' </summary>
    Private lvwSession_Sorter As ListViewColumnSorter
    ''' <summary>
    ''' Year filter for LoadLVData, compared as text with the Yr field. An empty value lists every
    ''' year; the year list handlers and LoadLBYears set it.
    ''' </summary>
    Private sesyear As String = ""
    ''' <summary>
    ''' LoadCBFormType must run before the combo text is set, so that the default form text matches
    ''' a loaded item. sesyear is still empty here, so sessions from every year are listed.
    ''' </summary>
    Private Sub frmSession_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StartDatePicker.Value = Now
        IsFirstRun = False
        LoadProject()
        LoadCBFormType()
        LoadLVData()
        Dim FormName As String = GetDefaultForm()
        FormTypeComboBox.Text = FormName
    End Sub
    Private Sub frmSession_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub
    Private Sub btnNEW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        NewSession()
    End Sub
    Private Sub btnSAVE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        SaveSession()
    End Sub
    Private Sub btnDELETE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Dim frmDELETEVERIFY As New SurveyExporter
        ' DeleteSession shows its own confirmation and does nothing unless the user answers Yes.
        DeleteSession()
    End Sub
    Private Sub btnCLOSE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' All three year list handlers do the same thing. An arrow key moves the selection after
    ''' KeyDown has fired, so KeyUp picks up the new year and KeyDown reloads with the old one.
    ''' </summary>
    Private Sub lstYEAR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles YearListBox.KeyDown
        If YearListBox.Text <> "" Then
            sesyear = YearListBox.Text
            LoadLVData()
        End If
    End Sub
    Private Sub lstYEAR_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles YearListBox.KeyUp
        If YearListBox.Text <> "" Then
            sesyear = YearListBox.Text
            LoadLVData()
        End If
    End Sub
    Private Sub lstYEAR_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles YearListBox.MouseUp
        If YearListBox.Text <> "" Then
            sesyear = YearListBox.Text
            LoadLVData()
        End If
    End Sub
    ''' <summary>
    ''' Reads the focused row by fixed column index: 0 SSID, 1 Description, 2 date, 3 location, 4
    ''' user, 5 year, 6 MaxQNs, 8 STPAppsNum, 9 FormOrder. This order must match the SubItems order
    ''' in LoadLVData.
    ''' </summary>
    Private Sub lvwSESSION_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SessionList.MouseUp
        If SessionList.Items.Count > 0 Then
            With SessionList.FocusedItem
                SessionNoValueLabel.Text = .Text
                YearValueLabel.Text = .SubItems(5).Text
                ' Description holds the project letter followed by the number, so "B1234" splits
                ' into "B" for the combo and "1234" for the text box.
                ProjectComboBox.Text = Strings.Left(.SubItems(1).Text, 1)
                ProjectNoTextBox.Text = Mid(.SubItems(1).Text, 2, Len(.SubItems(1).Text))
                ProjectNoTextBox.BackColor = Color.WhiteSmoke
                ProjectNoTextBox.Enabled = True
                ProjectNoTextBox.SelectionStart = Len(ProjectNoTextBox.Text)
                ProjectNoTextBox.Focus()
                ' The cell holds text in the dd-MMM-yyyy form written by LoadLVData and is
                ' converted implicitly, so the picker gets no time of day.
                StartDatePicker.Value = .SubItems(2).Text
                LocationTextBox.Text = .SubItems(3).Text
                UserIdTextBox.Text = .SubItems(4).Text
                MaxQnTextBox.Text = .SubItems(6).Text
                MaxQnTextBox.BackColor = Color.WhiteSmoke
                ' Rebuilds the "STPAppsNum - FormOrder - Description" text in the same shape as
                ' the items from LoadCBFormType, so the combo shows the matching entry.
                FormTypeComboBox.Text = .SubItems(8).Text & " - " & .SubItems(9).Text & " - " & GetFormTypeName(Val(.SubItems(8).Text), Val(.SubItems(9).Text))
                ' When scan data already exists for the session, the settings group and project
                ' controls are locked so the scanned session cannot change. Otherwise they are
                ' unlocked again for editing.
                If ExportEngineInstance.ScanDataExist(Val(SessionList.FocusedItem.SubItems(4).Text), Val(SessionNoValueLabel.Text)) Then
                    SettingGroup.Enabled = False
                    ProjectComboBox.Enabled = False
                    ProjectNoTextBox.Enabled = False
                Else
                    SettingGroup.Enabled = True
                    ProjectComboBox.Enabled = True
                    ProjectNoTextBox.Enabled = True
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Session numbers come from GetNewSSNo and are shown with three digits, so a largest SSID of
    ''' 41 gives "042". The year is always the current year. Val turns a missing or non-numeric
    ''' MaxQnOnForm ini value into 0.
    ''' </summary>
    Private Sub NewSession()
        Dim FormName As String = ""
        SettingGroup.Enabled = True
        SessionNoValueLabel.Text = Format(GetNewSSNo, "000")
        YearValueLabel.Text = Today.Year
        ProjectNoTextBox.Text = ""
        LocationTextBox.Text = ""
        ' The new session is saved under the signed-in user, and ValidEntries checks duplicates
        ' for the user shown here.
        UserIdTextBox.Text = Settings.LoginUser
        ProjectNoTextBox.BackColor = Color.WhiteSmoke
        ProjectNoTextBox.Enabled = True
        MaxQnTextBox.Text = Val(ReadIni("MAIN", "MaxQnOnForm").Trim())
        FormName = GetDefaultForm()
        StartDatePicker.Value = Now
        FormTypeComboBox.Text = FormName
        ProjectComboBox.Text = "B"
        ProjectNoTextBox.Focus()
        ProjectComboBox.Enabled = True
        ProjectNoTextBox.Enabled = True
    End Sub
    ''' <summary>
    ''' Walks every list item and acts on each one marked Selected, so one or many rows are handled
    ''' by the same loop. Each row is deleted by SSID only, whatever its year.
    ''' </summary>
    Private Sub DeleteSession()
        Dim MsgStr As String
        Dim ItemSelected As ListView.ListViewItemCollection
        Dim ItemSsno As String = ""
        If SessionList.SelectedItems.Count > 0 Then
            MsgStr = "Delete Session Number " & SessionNoValueLabel.Text & " - " & ProjectNoTextBox.Text & " ?"
            If SessionList.SelectedItems.Count > 1 Then MsgStr = "Delete Selected Session Number(s) ?"
            If MessageBox.Show(MsgStr & ControlChars.NewLine & ControlChars.NewLine & "Note : All Data Associated With The Selected Session Number(s) Will Be Deleted From Database. ", "Delete Session(s)", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                ItemSelected = SessionList.Items()
                For g As Integer = 0 To ItemSelected.Count - 1
                    If ItemSelected(g).Selected = True Then
                        ItemSsno &= Format(Val(ItemSelected(g).Text), "000") & ","
                        ' Image files are deleted first because DeleteClipImages reads their names
                        ' from the SCANDATA rows removed on the next line.
                        DeleteClipImages(Val(ItemSelected(g).SubItems(2).Text), Val(ItemSelected(g).Text))
                        MainDb.Execute("DELETE FROM SCANDATA WHERE SSID = " & Val(ItemSelected(g).Text))
                        MainDb.Execute("DELETE FROM TSESSION WHERE SSID = " & Val(ItemSelected(g).Text))
                        ' Each deletion is logged with the user, session number, description and
                        ' location.
                        WriteSupportLog(" : " & Settings.LoginUser & ", " & "Delete Session" & ", " & ItemSelected(g).Text & "-" & ItemSelected(g).SubItems(1).Text & "-" & ItemSelected(g).SubItems(3).Text)
                    End If
                Next
                ' The year list and session list are reloaded because a deleted session may have
                ' been the last one for its year.
                LoadLBYears()
                LoadLVData()
                MessageBox.Show("Selected Session Number(s) Deleted.", "Delete Session", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' Clears and greys the edit fields so the form no longer shows a deleted session.
                SessionNoValueLabel.Text = "" : YearValueLabel.Text = "" : ProjectNoTextBox.Text = "" : ProjectNoTextBox.BackColor = Color.LightGray : ProjectNoTextBox.Enabled = False : MaxQnTextBox.Text = "" : LocationTextBox.Text = "" : MaxQnTextBox.BackColor = Color.LightGray
                LoadProject()
                IsFirstRun = True
            End If
        Else
            MessageBox.Show("No Item Selected !!!", "Delete Session", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
    End Sub
    ''' <summary>
    ''' Nothing happens unless ValidEntries passes. After a valid entry the fields are cleared and
    ''' the lists reloaded, even when no session number was shown and nothing was written.
    ''' </summary>
    Private Sub SaveSession()
        Dim FormNum, FormOrder, ResponceType As Int16
        Dim AppFormName As String
        Dim FormSplit As String = "-"
        Dim NameAppsNum As String = ""
        Dim NameLoc As String = ""

        If ValidEntries() Then
            If SessionNoValueLabel.Text <> "" Then
                ' Every inserted session gets response type 2.
                ResponceType = 2
                AppFormName = FormTypeComboBox.Text
                FormNum = Val(ExportEngineInstance.piece1(AppFormName, FormSplit))
                FormOrder = Val(ExportEngineInstance.piece1(AppFormName, FormSplit))
                ' Stored description is the project letter plus the trimmed number in upper case,
                ' so "R" and "0123" give "R0123".
                NameAppsNum = UCase(ProjectComboBox.Text & ProjectNoTextBox.Text.Trim())
                NameLoc = UCase(LocationTextBox.Text.Trim())
                ' A row with the same SSID and year is updated. An update changes only the
                ' description, location and start date, so MaxQNs, form and user stay as they were
                ' first inserted.
                If ExportEngineInstance.SessionExist(Val(SessionNoValueLabel.Text), Val(YearValueLabel.Text)) Then
                    ' Single quotes are doubled for SQL literals. The date is written as
                    ' #MM/dd/yyyy HH:mm:ss# in the invariant culture, so the literal has the same
                    ' form whatever the machine's regional settings.
                    MainDb.Execute("UPDATE TSESSION SET Description = '" & Replace(NameAppsNum, "'", "''") & "',Location = '" & Replace(NameLoc, "'", "''") & "',DateStarted = #" & StartDatePicker.Value.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "# WHERE Yr = " & Val(YearValueLabel.Text) & " AND SSID = " & Val(SessionNoValueLabel.Text))
                Else
                    MainDb.Execute("INSERT INTO TSESSION(SSID,Yr,Description,MaxQNs,ResponseType,STPAppsNum,FormOrder,UserID,Location,DateStarted) VALUES (" & Val(SessionNoValueLabel.Text) & "," & Val(YearValueLabel.Text) & ",'" & Replace(NameAppsNum, "'", "''") & "'," & Val(MaxQnTextBox.Text) & "," & ResponceType & "," & FormNum & "," & FormOrder & ",'" & Replace(Settings.LoginUser, "'", "''") & "','" & Replace(NameLoc, "'", "''") & "',#" & StartDatePicker.Value.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#)")
                End If
            End If
            YearValueLabel.Text = ""
            SessionNoValueLabel.Text = ""
            ProjectNoTextBox.Text = ""
            LocationTextBox.Text = ""
            StartDatePicker.Value = Now
            MaxQnTextBox.Text = ""
            LoadProject()
            LoadLBYears()
            LoadLVData()
            IsFirstRun = True
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the session list from TSESSION. A fresh sorter is attached, which discards any
    ''' column and order chosen by earlier header clicks.
    ''' </summary>
    Private Sub LoadLVData()
        Dim objRSLocal As New ADODB.Recordset
        Dim SQL As String = ""
        With Me.SessionList.Items
            .Clear()
            lvwSession_Sorter = New ListViewColumnSorter
            SessionList.ListViewItemSorter = lvwSession_Sorter
            ' Access rights "A" and "S" list every session. Any other right lists only sessions
            ' whose UserID matches the signed-in user. Once a year is chosen, only its sessions are listed.
            If Settings.UserCategory <> "A" And Settings.UserCategory <> "S" Then
                SQL = "SELECT * FROM TSESSION WHERE UserID = '" & Replace(Settings.LoginUser, "'", "''") & "' ORDER BY SSID"
            Else
                SQL = "SELECT * FROM TSESSION ORDER BY SSID"
            End If
            If RunQuery(objRSLocal, SQL) Then
                Do While Not objRSLocal.EOF                   'Add data to each row of the corresponding columns
                    ' The year filter runs in code rather than in SQL. Rows from every year are
                    ' fetched, and a row is skipped when its Yr text differs from a non-empty
                    ' sesyear.
                    If sesyear <> "" AndAlso objRSLocal.Fields("Yr").Value & "" <> sesyear Then objRSLocal.MoveNext() : Continue Do
                    ' SSID is shown with three digits, and the other columns follow in the index
                    ' order that the row-click handler reads. Appending "" turns a DBNull field
                    ' into an empty string.
                    .Add(Format(objRSLocal.Fields("SSID").Value, "000"))
                    With .Item(.Count - 1).SubItems
                        .Add(objRSLocal.Fields("Description").Value & "")
                        .Add(Format(objRSLocal.Fields("DateStarted").Value, "dd-MMM-yyyy") & "")
                        .Add(objRSLocal.Fields("Location").Value & "")
                        .Add(objRSLocal.Fields("UserID").Value & "")
                        .Add(objRSLocal.Fields("Yr").Value & "")
                        .Add(objRSLocal.Fields("MaxQNs").Value & "")
                        .Add(objRSLocal.Fields("ResponseType").Value & "")
                        .Add(objRSLocal.Fields("STPAppsNum").Value & "")
                        .Add(objRSLocal.Fields("FormOrder").Value & "")
                    End With
                    objRSLocal.MoveNext()
                Loop
                ' The count shows only the rows that passed the year filter.
                StatusLabel.Text = "Total Number of Session(s) : " & .Count
            End If
        End With
        objRSLocal.Close() : objRSLocal = Nothing
    End Sub
    ''' <summary>
    ''' Fills the form type combo with "STPAppsNum - FormOrder - Description" entries, the shape
    ''' also built by GetDefaultForm and the row-click handler. If the query fails, the old items
    ''' stay.
    ''' </summary>
    Private Sub LoadCBFormType()
        Dim objRSLocal As New ADODB.Recordset
        With FormTypeComboBox
            If RunQuery(objRSLocal, "SELECT * FROM FORMTYPE ORDER BY FormOrder") Then
                .Items.Clear()
                Do While Not objRSLocal.EOF
                    .Items.Add(objRSLocal.Fields("STPAppsNum").Value & " - " & objRSLocal.Fields("FormOrder").Value & " - " & objRSLocal.Fields("Description").Value)
                    objRSLocal.MoveNext()
                Loop
            End If
        End With
        objRSLocal.Close() : objRSLocal = Nothing
    End Sub
    ''' <summary>
    ''' Fixed list of project letters. NewSession defaults to "B", and ValidEntries requires a
    ''' description only for "O".
    ''' </summary>
    Private Sub LoadProject()
        With ProjectComboBox.Items
            .Clear()
            .Add("B")
            .Add("R")
            .Add("M")
            .Add("P")
            .Add("C")
            .Add("X")
            .Add("S")
            .Add("O")
        End With
    End Sub
    ''' <summary>
    ''' Lists each distinct session year. If the current year is present, it is selected and copied
    ''' into sesyear, so the next LoadLVData shows only that year. Otherwise sesyear keeps its
    ''' previous value.
    ''' </summary>
    Private Sub LoadLBYears()
        Dim objRSLocal As New ADODB.Recordset
        Dim SQL As String = "SELECT DISTINCT Yr FROM TSESSION ORDER BY Yr"
        Dim idx As Int16
        With YearListBox.Items
            .Clear()
            If RunQuery(objRSLocal, SQL) Then
                Do While Not objRSLocal.EOF
                    .Add(objRSLocal.Fields("Yr").Value)
                    objRSLocal.MoveNext()
                Loop
                For idx = 0 To YearListBox.Items.Count - 1
                    If Val(YearListBox.Items.Item(idx)) = Today.Year Then
                        YearListBox.SelectedIndex = idx
                        sesyear = YearListBox.Text
                        Exit For
                    End If
                Next
            End If
        End With
        objRSLocal.Close() : objRSLocal = Nothing
    End Sub
    ''' <summary>
    ''' Returns the combo text of the first form type, in STPAppsNum order, whose SetAsDefault is
    ''' "*". Null or other values are skipped. It returns an empty string when none is marked, which
    ''' leaves the combo text blank.
    ''' </summary>
    Private Function GetDefaultForm() As String
        Dim objRSLocal As New ADODB.Recordset
        Dim FormName As String = ""
        If RunQuery(objRSLocal, "SELECT * FROM FORMTYPE ORDER BY STPAppsNum") Then
            Do While Not objRSLocal.EOF
                If Not IsDBNull(objRSLocal.Fields("SetAsDefault").Value) Then
                    If objRSLocal.Fields("SetAsDefault").Value <> "" AndAlso objRSLocal.Fields("SetAsDefault").Value = "*" Then
                        FormName = objRSLocal.Fields("STPAppsNum").Value & " - " & objRSLocal.Fields("FormOrder").Value & " - " & objRSLocal.Fields("Description").Value
                        Exit Do
                    End If
                End If
                objRSLocal.MoveNext()
            Loop
        End If
        objRSLocal.Close() : objRSLocal = Nothing
        Return FormName
    End Function
    Private Sub DeleteClipImages(ByVal pYEAR As Int16, ByVal pSSID As Int32)
        Dim objRSLocal As New ADODB.Recordset
        Dim SQL As String = "SELECT * FROM SCANDATA WHERE SSID = " & pSSID
        ' Scan rows are matched on SSID alone.
        objRSLocal.Open(SQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not objRSLocal.EOF Then
            Do While Not objRSLocal.EOF
                ' Each scan row has two FormPg and four ClipPg columns. Each non-null value is a
                ' file name under ImageFolder with ".jpg" appended. Files already missing are
                ' skipped.
                For rr As Int16 = 1 To 2
                    If objRSLocal.Fields("FormPg" & rr.ToString().Trim()).Value IsNot System.DBNull.Value Then
                        ' ImageFolder is joined to the file name with no separator, so its value
                        ' must already end with one.
                        If File.Exists(Settings.ImageFolder & objRSLocal.Fields("FormPg" & rr.ToString().Trim()).Value & ".jpg") Then File.Delete(Settings.ImageFolder & objRSLocal.Fields("FormPg" & rr.ToString().Trim()).Value & ".jpg")
                    End If
                Next
                For rr As Int16 = 1 To 4
                    If objRSLocal.Fields("ClipPg" & rr.ToString().Trim()).Value IsNot System.DBNull.Value Then
                        If File.Exists(Settings.ImageFolder & objRSLocal.Fields("ClipPg" & rr.ToString().Trim()).Value & ".jpg") Then File.Delete(Settings.ImageFolder & objRSLocal.Fields("ClipPg" & rr.ToString().Trim()).Value & ".jpg")
                    End If
                Next
                objRSLocal.MoveNext()
            Loop
        End If
        objRSLocal.Close() : objRSLocal = Nothing
    End Sub
    ''' <summary>
    ''' Returns one more than the largest SSID in any year, so numbers never restart with a new
    ''' year. An empty table gives a null MAX and yields 1.
    ''' </summary>
    Private Function GetNewSSNo() As Integer
        Dim objRSLocal As New ADODB.Recordset
        Dim SQL As String = "SELECT MAX(SSID) FROM TSESSION"
        Dim NewSno As Integer = 0
        objRSLocal.Open(SQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If Not objRSLocal.EOF Then
            If IsDBNull(objRSLocal.Fields(0).Value) Then
                NewSno = 1
            Else
                NewSno = objRSLocal.Fields(0).Value + 1
            End If
        End If
        objRSLocal.Close() : objRSLocal = Nothing
        Return NewSno
    End Function
    ''' <summary>
    ''' Returns the trimmed description of the first form type with this number and order. It
    ''' returns an empty string when RunQuery reports failure.
    ''' </summary>
    Private Function GetFormTypeName(ByVal pKEY As Int16, ByVal pFormOrder As Int16) As String
        Dim objRSLocal As New ADODB.Recordset
        Dim Fname As String = ""
        If RunQuery(objRSLocal, "SELECT * FROM FORMTYPE WHERE STPAppsNum = " & pKEY & " AND FormOrder = " & pFormOrder) Then
            Fname = objRSLocal.Fields("Description").Value.trim
        End If
        objRSLocal.Close() : objRSLocal = Nothing
        Return Fname
    End Function
    ''' <summary>
    ''' Collects every problem into one message and shows them together, returning False if there is
    ''' any.
    ''' </summary>
    Private Function ValidEntries() As Boolean
        Dim Msg As String
        ValidEntries = True
        Msg = ""
        Dim CheckProjectName As String = ""
        If ProjectNoTextBox.Text.Trim() = "" Then
            Msg &= "- Project No. Not Specified." & ControlChars.NewLine
        Else
            ' A four-character number is checked for inner spaces. A numeric number of any other
            ' length is rejected, so "123" and "12345" both fail. A non-numeric number of another
            ' length, such as "VHD", raises no error here but leaves CheckProjectName empty.
            If Len(ProjectNoTextBox.Text.Trim()) = 4 Then
                If ContainsSpacePlain(ProjectNoTextBox.Text.Trim()) Then
                    Msg &= "- Project No. Has Middle Space." & ControlChars.NewLine
                Else
                    CheckProjectName = ProjectComboBox.Text & ProjectNoTextBox.Text.Trim()
                End If
            ElseIf IsNumeric(ProjectNoTextBox.Text.Trim()) Then
                Msg &= "- Project No. Must be 4 digits or alpha characters(VHD)." & ControlChars.NewLine
            End If
        End If
        ' Location is required only for project "O".
        If LocationTextBox.Text.Trim() = "" AndAlso ProjectComboBox.Text = "O" Then Msg &= "- Description Not Specified." & ControlChars.NewLine
        ' The duplicate and invalid-character checks run only when a four-character project name
        ' was built and a location was entered. The character check is skipped once a duplicate is
        ' reported.
        If CheckProjectName.Trim() <> "" And LocationTextBox.Text.Trim() <> "" Then
            If ProjectNoExit(CheckProjectName.Trim(), LocationTextBox.Text.Trim(), UserIdTextBox.Text) Then
                Msg &= "-UserID (" & UserIdTextBox.Text & "), Project Number (" & CheckProjectName & "), Description (" & LocationTextBox.Text & ") Exist In Database." & ControlChars.NewLine
            Else
                If Not HasNoInvalidFileChars(LocationTextBox.Text.Trim()) Then Msg &= "- Description Contains Invalid Character !!!" & ControlChars.NewLine
            End If
        End If
        If Msg.Trim().Length > 0 Then MessageBox.Show("Entry Errors :-" & ControlChars.NewLine & ControlChars.NewLine & Msg, "Create/Delete Session", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) : ValidEntries = False
    End Function

    ''' <summary>
    ''' Looks for sessions with the same description, upper-cased location and user. A match whose
    ''' SSID equals the session number shown is ignored, so re-saving an edited session does not
    ''' flag itself.
    ''' </summary>
    Public Function ProjectNoExit(pSName As String, pDesc As String, pUserID As String) As Boolean
        Dim objRSTemp As New ADODB.Recordset
        Dim SQL As String = ""
        Dim FoundGrp As Boolean = False
        SQL = "SELECT DISTINCT SSID FROM TSESSION WHERE Description = '" & Replace(pSName, "'", "''") & "' AND Location = '" & UCase$(Replace(pDesc, "'", "''")) & "' AND UserID= '" & Replace(pUserID, "'", "''") & "' "
        If RunQuery(objRSTemp, SQL) Then
            Do While Not objRSTemp.EOF
                If Not (SessionNoValueLabel.Text = objRSTemp.Fields(0).Value) Then
                    FoundGrp = True
                End If
                objRSTemp.MoveNext()
            Loop
        End If
        objRSTemp.Close() : objRSTemp = Nothing
        Return FoundGrp
    End Function
    ''' <summary>
    ''' Lets through digits, control keys such as Backspace, and V, H or D in either case. Every
    ''' other key is dropped by setting Handled.
    ''' </summary>
    Private Sub txtSSDESC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ProjectNoTextBox.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If Char.IsControl(e.KeyChar) = False AndAlso e.KeyChar <> "V" AndAlso e.KeyChar <> "H" AndAlso e.KeyChar <> "D" AndAlso e.KeyChar <> "v" AndAlso e.KeyChar <> "h" AndAlso e.KeyChar <> "d" Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The sorter is attached at construction so that header clicks work before the first reload.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        lvwSession_Sorter = New ListViewColumnSorter
        SessionList.ListViewItemSorter = lvwSession_Sorter
    End Sub
    Private Sub lvwSession_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles SessionList.ColumnClick
        ' Clicking the current sort column reverses the order, while clicking a new column sorts
        ' it ascending.
        If e.Column = lvwSession_Sorter.SortColumn Then
            'Check if sort order is ascending
            If lvwSession_Sorter.Order = SortOrder.Ascending Then
                'Change sort order to descending
                lvwSession_Sorter.Order = SortOrder.Descending
            Else
                'Change sort order to ascending
                lvwSession_Sorter.Order = SortOrder.Ascending
            End If
        Else
            'Sort by new column.
            lvwSession_Sorter.SortColumn = e.Column
            lvwSession_Sorter.Order = SortOrder.Ascending
        End If

        'Then perform sort
        Me.SessionList.Sort()
    End Sub

    Private Sub txtSSDESC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjectNoTextBox.TextChanged
    End Sub
End Class
