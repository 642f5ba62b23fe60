' The form removes stored scan images when class or test-title records are deleted. It validates
' and saves virtual test titles, special-session test titles and standard classes, and it loads
' import-format parameters. Data moves from the form's text boxes through validation helpers into
' SQL run on MainDb, while reads go through RunQuery into ADODB recordsets. SaveSession picks its
' branch from the selected tab, and DeleteImages picks its SCANFORM filter from the class type,
' the shared _deleteAction field and the selected tree node, so those must be set before it is
' called. GetImportParams copies one CVTPARAM row into the shared Settings object and then asks
' for the file to import.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports ADODB
Imports System.IO

Partial Class ClassManagementForm
    Inherits Form

#Region "Declaration"
#End Region

#Region "Delete Previously Capture Scan Image"
    '====================================================================================
    ' DeleteImages
    '
    ' ENTRY: pYEAR - Year #
    '        pSTUDLEVEL - Student level
    '        pSTUDCLASS - Student Class
    '        pSSID - Test Title
    '        pCLASSTYPE - Class Type
    '
    ' EXIT: none
    '
    ' PURPOSE: This routine delete all previously capture images when a class record
    '          or test title is deleted.
    '====================================================================================
    Private Sub DeleteImages(ByVal pYEAR As Short, ByVal pSTUDLEVEL As String, ByVal pSTUDCLASS As String, ByVal pSSID As Integer, ByVal pCLASStYPE As String)
        Dim rsSF As New Recordset
        Dim page As Short
        Dim stSql As String = ""

        ' The virtual branch ignores the level and class arguments and matches rows by year and
        ' SSID only, with StudLevel and ClassType both fixed to 'V'.
        If pCLASStYPE = "V" Then
            stSql = "SELECT * FROM SCANFORM WHERE Yr = " & pYEAR & " AND SSID = " & pSSID & " AND StudLevel = " & "'V'AND ClassType = 'V'"
        ElseIf pCLASStYPE = "S" Then
            ' For special sessions, action 8 clears every SSID of one level in the year, action 9
            ' narrows that to a single SSID, and action 0 with the "Enhanced Virtual" node clears
            ' all special images of the year.
            If _deleteAction = 8 Then
                ' Replace doubles single quotes so that a level such as O'Lvl is written as
                ' 'O''Lvl' inside the SQL literal.
                stSql = "SELECT * FROM SCANFORM WHERE Yr = " & pYEAR & " AND StudLevel = " & "'" & Replace(pSTUDLEVEL, "'", "''") & "'" & "AND ClassType = 'S'"
            ElseIf _deleteAction = 9 Then
                stSql = "SELECT * FROM SCANFORM WHERE Yr = " & pYEAR & " AND StudLevel = " & "'" & Replace(pSTUDLEVEL, "'", "''") & "'" & "AND SSID = " & pSSID & " AND ClassType = 'S'"
            ElseIf _deleteAction = 0 And NodeTreeView.SelectedNode.Text = "Enhanced Virtual" Then
                stSql = "SELECT * FROM SCANFORM WHERE Yr = " & pYEAR & " AND ClassType = 'S'"
            End If
        Else
            ' For standard classes, actions 7 and 3 match one year, level, class and SSID, action
            ' 8 matches every SSID of one class, and action 0 matches a whole level unless a
            ' virtual node is selected.
            If _deleteAction = 7 Or _deleteAction = 3 Then
                stSql = "SELECT * FROM SCANFORM WHERE Yr = " & pYEAR & " AND StudLevel = " & "'" & Replace(pSTUDLEVEL, "'", "''") & "'" & " AND StudClass = " & "'" & Replace(pSTUDCLASS, "'", "''") & "'" & " AND SSID = " & pSSID & "AND ClassType = 'C'"
            ElseIf _deleteAction = 8 Then
                stSql = "SELECT * FROM SCANFORM WHERE Yr = " & pYEAR & " AND StudLevel = " & "'" & Replace(pSTUDLEVEL, "'", "''") & "'" & " AND StudClass = " & "'" & Replace(pSTUDCLASS, "'", "''") & "'" & "AND ClassType = 'C'"
            ElseIf _deleteAction = 0 And Not NodeTreeView.SelectedNode.Text = "Virtual" And Not NodeTreeView.SelectedNode.Text = "Enhanced Virtual" Then
                stSql = "SELECT * FROM SCANFORM WHERE Yr = " & pYEAR & " AND StudLevel = " & "'" & Replace(pSTUDLEVEL, "'", "''") & "'" & "AND ClassType = 'C'"
            End If
        End If

        ' The rows are scanned only when RunQuery reports success, and each matched row can name
        ' up to two page images.
        If RunQuery(rsSF, stSql) = True Then
            While rsSF.EOF = False
                ' The loop counter builds the column names FormPg1 and FormPg2.
                For page = 1 To 2
                    If rsSF.Fields("FormPg" & page.ToString.Trim()).Value <> "" Then
                        ' The folder and the trimmed name are joined with no separator, so
                        ' ImageFolder must end in one. For example, with a folder of Img\ and a
                        ' FormPg1 value of "A12 ", the path is Img\A12.jpg.
                        If File.Exists(MainModule.Settings.ImageFolder & rsSF.Fields("FormPg" & page.ToString.Trim()).Value.Trim & ".jpg") Then
                            ' The existence check means an image that is already gone is passed
                            ' over without any message.
                            File.Delete(MainModule.Settings.ImageFolder & rsSF.Fields("FormPg" & page.ToString.Trim()).Value.Trim & ".jpg")
                        End If
                    End If
                Next
                ' Without MoveNext the While loop would never reach EOF.
                rsSF.MoveNext()
            End While
        End If
        rsSF.Close()
        rsSF = Nothing
    End Sub

#End Region

#Region "Create Test Title and Class Records"
    '====================================================================================
    ' SaveSession
    '
    ' ENTRY: none
    '
    ' EXIT: none
    '
    ' PURPOSE: This routine creates new class/test title for use during image capture proocess.
    '          For virtual class, it will check all data before creating the test title.
    '          For special sessions, it will verify whether data is complete before saving the test title.
    '          For Standard Class, it will verify whether data is complete before creating
    '          the class.
    '====================================================================================
    Private Sub SaveSession()
        Dim TestTitle As String = ""

        ' Tab 1 saves a virtual test title, tab 2 saves a special-session test title and tab 0
        ' creates a standard class, while any other tab does nothing. Each failed check shows a
        ' message, logs the same text with the "MB:-CM:" prefix and exits.
        If ClassManagementTabs.SelectedIndex = 1 Then
            If SpecialYearLabel.Text <> "" And ToYearTextBox.Text.Trim() <> "" And SpecialNameTextBox.Text.Trim() <> "" Then
                If IsValidYear(ToYearTextBox.Text) = True Then
                    If HasNoInvalidFileChars(SpecialNameTextBox.Text.Trim()) = True Then
                        ' The survey count is optional. A blank or "0" skips the numeric check,
                        ' and Val later turns a blank into 0.
                        If SearchTextBox.Text.Trim() <> "" And SearchTextBox.Text.Trim() <> "0" Then
                            If IsNumericText(SearchTextBox.Text.Trim()) = False Then
                                MessageBox.Show("Total Survey is not a number!", "Error")
                                LogMessage("MB:-CM: SaveSession: Total Survey is not a number! Error")
                                Exit Sub
                            End If
                        End If

                        ' Any existing row with the same SSID, year and type 'V' is deleted first,
                        ' so saving again replaces the test title instead of adding a duplicate.
                        If ScanControl.SessionExist(Val(SpecialYearLabel.Text), Val(ToYearTextBox.Text), "", "", Nothing, Nothing, "V") = True Then  'Search and delete record if exists
                            MainDb.Execute("DELETE FROM TSESSION WHERE SSID = " & Val(SpecialYearLabel.Text) & " AND Yr = " & Val(ToYearTextBox.Text) & " AND ClassType = 'V'")
                        End If

                        ' Val parses the label and text boxes. A year of "2030", an SSID label of
                        ' "007" and a survey count of "12" are stored as Yr 2030, SSID 7 and
                        ' SurveyQn 12.
                        MainDb.Execute("INSERT INTO TSESSION(Yr,SSID,VirtualClassName,ClassType,SurveyQn) VALUES (" & Val(ToYearTextBox.Text) & "," & Val(SpecialYearLabel.Text) & ",'" & Replace(SpecialNameTextBox.Text, "'", "''") & "','V'," & Val(SearchTextBox.Text.Trim()) & ")")
                        ' The inputs are cleared and disabled after a save, so the tab has to be
                        ' set up again before another title can be entered.
                        SpecialYearLabel.Text = ""
                        SpecialNameTextBox.Text = ""
                        ToYearTextBox.Text = ""
                        SpecialNameTextBox.BackColor = Color.LightGray
                        SpecialNameTextBox.Enabled = False
                        ToYearTextBox.Enabled = False
                        SearchTextBox.Text = "0"
                        SearchTextBox.BackColor = Color.LightGray
                        SearchTextBox.Enabled = False
                        IsFirstRun = True

                        ' Empty filters make LoadLVSessions reload the whole session list, which
                        ' then shows the row just written.
                        LoadLVSessions("", "", "")
                    Else
                        MsgBox("Test Title Contains Invalid Character !!!", MsgBoxStyle.Exclamation)
                        LogMessage("MB:-CM: SaveSession: Test Title Contains Invalid Character !!!")
                        Exit Sub
                    End If
                Else
                    MsgBox("Invalid Year !!!" & CrLf & CrLf & "Note : Year must be a 4 digit year", MsgBoxStyle.Exclamation)
                    LogMessage("MB:-CM: SaveSession: Invalid Year !!!" & CrLf & CrLf & "Note : Year must be a 4 digit year")
                    Exit Sub
                End If
            Else
                MsgBox("Data Entry Error !!!", MsgBoxStyle.Exclamation)
                LogMessage("MB:-CM: SaveSession: Data Entry Error !!!")
                Exit Sub
            End If
        ElseIf ClassManagementTabs.SelectedIndex = 2 Then
            ' The SSID is assigned only once the year and level are filled, so GetNewSSID
            ' numbers within them.
            If SpecialClassLabel.Text = "" And StartYearTextBox.Text <> "" And ClassComboBox.Text.Trim <> "" Then
                ' The "000" pattern pads the number, so an SSID of 5 is shown as "005", and Val
                ' turns it back into 5 when the row is saved.
                SpecialClassLabel.Text = Format(GetNewSSID(), "000")
            End If
            ' The SSID label is tested again because the step above fills it only when the year
            ' and level are present.
            If SpecialClassLabel.Text <> "" And StartYearTextBox.Text <> "" And ClassComboBox.Text.Trim <> "" And SubjectTitleTextBox.Text.Trim <> "" Then
                If IsValidYear(StartYearTextBox.Text) = True Then
                    If HasNoInvalidFileChars(SubjectTitleTextBox.Text) = True Then
                        ' The existence check and the delete include the level, so the same SSID
                        ' may exist under other levels of the same year.
                        If ScanControl.SessionExist(Val(SpecialClassLabel.Text), Val(StartYearTextBox.Text), ClassComboBox.Text, "", Nothing, Nothing, "S") = True Then
                            MainDb.Execute("DELETE FROM TSESSION WHERE SSID = " & Val(SpecialClassLabel.Text) & " AND Yr = " & Val(StartYearTextBox.Text) & " AND ClassType = 'S'AND StudLevel = '" & Replace(ClassComboBox.Text, "'", "''") & "' ")
                        End If
                        ' The title is trimmed before it is stored, while the character check
                        ' above ran on the untrimmed text.
                        TestTitle = SubjectTitleTextBox.Text.Trim
                        MainDb.Execute("INSERT INTO TSESSION(Yr,SSID,VirtualClassName,ClassType,StudLevel) VALUES (" & Val(StartYearTextBox.Text) & "," & Val(SpecialClassLabel.Text) & ",'" & Replace(TestTitle, "'", "''") & "','S','" & Replace(ClassComboBox.Text, "'", "''") & "')")
                        SpecialClassLabel.Text = ""
                        StartYearTextBox.Text = ""
                        ' Clearing the combo items and resetting its style leaves the level list
                        ' empty until it is filled again elsewhere.
                        ClassComboBox.Items.Clear()
                        SubjectTitleTextBox.Text = ""
                        StartYearTextBox.Enabled = False
                        ClassComboBox.Enabled = False
                        ClassComboBox.DropDownStyle = ComboBoxStyle.DropDown
                        SubjectTitleTextBox.Enabled = False
                        IsFirstRun = True

                        LoadLVSessions("", "", "")
                    Else
                        MsgBox("Test Title Contains Invalid Character !!!", MsgBoxStyle.Exclamation)
                        LogMessage("MB:-CM: SaveSession: Test Title Contains Invalid Character !!!")
                        Exit Sub
                    End If
                Else
                    MsgBox("Invalid Year !!!" & CrLf & CrLf & "Note : Year must be a 4 digit year", MsgBoxStyle.Exclamation)
                    LogMessage("MB:-CM: SaveSession: Invalid Year !!!" & CrLf & CrLf & "Note : Year must be a 4 digit year")
                    Exit Sub
                End If
            Else
                MsgBox("Data Entry Error !!!", MsgBoxStyle.Exclamation)
                LogMessage("MB:-CM: SaveSession: Data Entry Error !!!")
                Exit Sub
            End If
        ElseIf ClassManagementTabs.SelectedIndex = 0 Then
            ' A standard class needs a year, a level and a class name, and each text is checked
            ' for invalid file characters.
            If DetailTextBox2.Text <> "" And LevelTextBox.Text.Trim() <> "" And ClassNameTextBox.Text.Trim() <> "" Then
                If IsValidYear(DetailTextBox2.Text) = True Then
                    If HasNoInvalidFileChars(LevelTextBox.Text) = True Then
                        If HasNoInvalidFileChars(ClassNameTextBox.Text) = True Then
                            ' An existing class is not replaced the way test titles are. A
                            ' duplicate year, level and name is reported and nothing is written.
                            If ScanControl.ClassExist(DetailTextBox2.Text, "C", LevelTextBox.Text, ClassNameTextBox.Text, "") = False Then
                                ' Classes go into STUDCLASS rather than TSESSION with type 'C',
                                ' and the session list is not reloaded on this path.
                                MainDb.Execute("INSERT INTO STUDCLASS (Yr,StudLevel,StudClass,ClassType) VALUES (" & Val(DetailTextBox2.Text) & ",'" & Replace(LevelTextBox.Text, "'", "''") & "','" & Replace(ClassNameTextBox.Text, "'", "''") & "','C')")
                                MessageBox.Show("Class " & DetailTextBox2.Text & "-" & LevelTextBox.Text & "-" & ClassNameTextBox.Text & " Successfully Created.", "Save Standard Class", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                LogMessage("MB:-CM: SaveSession: Class " & DetailTextBox2.Text & "-" & LevelTextBox.Text & "-" & ClassNameTextBox.Text & " Successfully Created.")
                                DetailTextBox2.Text = ""
                                ClassNameTextBox.Text = ""
                                LevelTextBox.Text = ""

                                IsFirstRun = True
                            Else
                                MsgBox("Class " & DetailTextBox2.Text & "-" & LevelTextBox.Text & "-" & ClassNameTextBox.Text & " Have Already Exist In Database !!!", MsgBoxStyle.Exclamation)
                                LogMessage("MB:-CM: SaveSession: Class " & DetailTextBox2.Text & "-" & LevelTextBox.Text & "-" & ClassNameTextBox.Text & " Have Already Exist In Database !!!")
                                Exit Sub
                            End If
                        Else
                            MsgBox("Class Contains Invalid Character !!!", MsgBoxStyle.Exclamation)
                            LogMessage("MB:-CM: SaveSession: Class Contains Invalid Character !!!")
                            Exit Sub
                        End If
                    Else
                        MsgBox("Level Contains Invalid Character !!!", MsgBoxStyle.Exclamation)
                        LogMessage("MB:-CM: SaveSession: Level Contains Invalid Character !!!   ")
                        Exit Sub
                    End If
                Else
                    MsgBox("Invalid Year !!!" & CrLf & CrLf & "Note : Year must be a 4 digit year", MsgBoxStyle.Exclamation)
                    LogMessage("MB:-CM: SaveSession: Invalid Year !!!  " & CrLf & CrLf & "Note : Year must be a 4 digit year   ")
                    Exit Sub
                End If
            Else
                MsgBox("Data Entry Error !!!", MsgBoxStyle.Exclamation)
                LogMessage("MB:-CM: SaveSession: Data Entry Error !!!  ")
                Exit Sub
            End If
        End If
    End Sub

    '====================================================================================
    ' GetNewSSID
    '
    ' ENTRY: none
    '
    ' EXIT: the next SSID
    '
    ' PURPOSE: This routine get the next highest available SSID.
    '====================================================================================
    Private Function GetNewSSID() As Integer
        Dim rsSSID As New Recordset
        Dim NewSSID As Integer = 0

        ' On tab 2 the SSID is numbered within the special-session year and level, and otherwise
        ' within the virtual year taken from ToYearTextBox.
        If ClassManagementTabs.SelectedIndex = 2 Then
            RunQuery(rsSSID, "SELECT MAX(SSID) FROM TSESSION WHERE Yr = " & Val(StartYearTextBox.Text) & " AND StudLevel = '" & Replace(ClassComboBox.Text, "'", "''") & "' AND ClassType = 'S'")
        Else
            RunQuery(rsSSID, "SELECT MAX(SSID) FROM TSESSION WHERE Yr = " & Val(ToYearTextBox.Text) & " AND ClassType = 'V'")
        End If
        ' MAX returns one row, which is NULL when no session matches, giving 1; otherwise the
        ' result is the maximum plus one, so a maximum of 4 gives 5. If the recordset is empty,
        ' the function returns 0.
        If rsSSID.EOF = False Then
            If IsDBNull(rsSSID.Fields(0).Value) Then
                NewSSID = 1
            Else
                NewSSID = CInt(rsSSID.Fields(0).Value + 1)
            End If
        End If
        rsSSID.Close()
        rsSSID = Nothing
        Return NewSSID
    End Function
#End Region

#Region "Capture Correction Routines"
    '===============================================================================================================
    ' GetImportParams
    '
    ' ENTRY: pFormatName - format name
    '
    ' EXIT: none
    '
    ' PURPOSE: This routine get all the parameters (eg. specification/format) for the specify format
    '          from the CVTPARAM table and asks for the file to import.
    '===============================================================================================================
    Private Sub GetImportParams(ByVal pFormatName As String)
        Dim rsFOR As New ADODB.Recordset

        ' Only the current, first row of the result is read, so with several rows for one format
        ' name the others are ignored.
        If RunQuery(rsFOR, "SELECT * FROM CVTPARAM WHERE FormatName = '" & Replace(pFormatName, "'", "''") & "'") = True Then
            With Settings
                ' Appending "" turns a DBNull column into an empty string before it is stored in
                ' Settings.
                .FormatName = rsFOR.Fields("FormatName").Value & ""
                .FormatType = rsFOR.Fields("FormatType").Value & ""
                .Delimiter = rsFOR.Fields("Delimiter").Value & ""
                .NRIC = rsFOR.Fields("NRIC").Value & ""
                .StudName = rsFOR.Fields("StudName").Value & ""
                .Yr = rsFOR.Fields("Yr").Value & ""
                .StudLevel = rsFOR.Fields("StudLevel").Value & ""
                .StudClass = rsFOR.Fields("StudClass").Value & ""
                .RegNo = rsFOR.Fields("RegNo").Value & ""

                ' The format type chooses the PickExcelFile mode: F uses 4, T uses 2, and D uses 1
                ' for the "Commas" format and 0 otherwise. Any other type leaves FilePath as it
                ' was.
                Select Case (.FormatType)
                    Case "F" : .FilePath = PickExcelFile("", CShort(4))
                    Case "T" : .FilePath = PickExcelFile("", CShort(2))
                    Case "D" : If .FormatName = "Commas" Then .FilePath = PickExcelFile("", CShort(1)) Else .FilePath = PickExcelFile("", CShort(0))
                End Select

                .Part1File = ""
                If .FilePath <> "" Then
                    .Part1File = GetFileName(Settings.FilePath)
                    ' The last four characters of the file name are removed and ".log" is appended
                    ' under LogFolder, so marks.csv becomes LogFolder & "marks.log".
                    .Part1File = MainModule.Settings.LogFolder & Strings.Left(.Part1File, Len(.Part1File.Trim()) - 4) & ".log"
                End If

                ' FileInfo.Extension includes the leading dot, for example ".csv". It is empty
                ' when no file was picked or the picked file is not present.
                If File.Exists(.FilePath) = True Then
                    Dim fInfo As New FileInfo(.FilePath)
                    .FileExtension = fInfo.Extension
                    fInfo = Nothing
                Else
                    .FileExtension = ""
                End If
            End With
            rsFOR.Close()
        End If
        rsFOR = Nothing
    End Sub

#End Region

End Class
