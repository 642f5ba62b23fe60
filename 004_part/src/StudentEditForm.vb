''' <summary>
''' Provides a dialog that adds a new student row to the STUDLIST table or updates the row currently
''' selected in the form that opened it. On load, the owner's Name and this form's Tag decide the
''' mode. In "EDIT" mode, the owner's single selected grid row or list item is copied into the text
''' boxes and the key fields are locked; otherwise the fields are cleared for a new record. The Save
''' button's caption, set during load, later decides whether a click builds an INSERT or an UPDATE
''' run through MainModule.MainDb. The UPDATE re-reads the record number from the owner's current
''' selection, so that selection must still point at the edited row when Save is clicked.
''' </summary>
Public Class StudentEditForm

    Private Sub frmStudEdit_Load(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                             Handles MyBase.Load
        Try

            ' The owner is recognised only by its Name string. Any other owner is cast to
            ' StudentImportForm, and if that cast fails, the Catch block below reports the error
            ' and closes the dialog.
            If (Me.Owner.Name.Trim() = "frmImportAllGrid") Then
                Dim myOwner As ImportStudentForm = CType(Me.Owner, ImportStudentForm)
                ' Only a Tag of "EDIT" (trimmed, any case) loads the selection. Any other Tag
                ' value opens a blank form for a new record.
                If (Me.Tag.ToString.Trim.ToUpper() = "EDIT") Then
                    If (myOwner.ImportGrid.Rows.Count > 0) Then
                        ' Overload resolution picks the DataGridView version here and the ListView
                        ' version in the other branch. Both fill the same text boxes from the same
                        ' column positions.
                        EditStudent(myOwner.ImportGrid)
                    Else
                        MessageBox.Show("No record to edit and update!", "Message")
                        Call LogMessage("MB: FSED:--No record to edit and update!")
                        ' Closing inside Load stops the dialog before the user can work with it,
                        ' so Save never runs against an empty owner.
                        Me.Close()
                    End If

                Else
                    NewStudent()
                End If
            Else
                Dim myOwner As StudentImportForm = CType(Me.Owner, StudentImportForm)

                If (Me.Tag.ToString.Trim.ToUpper() = "EDIT") Then
                    If (myOwner.StudentListView.Items.Count > 0) Then
                        EditStudent(myOwner.StudentListView)
                    Else
                        MessageBox.Show("No record to edit and update!", "Message")
                        Call LogMessage("MB: FSED:>> No record to edit and update!")
                        Me.Close()
                    End If
                Else
                    NewStudent()
                End If

            End If

        Catch ex As Exception
            ' Any exception raised while loading ends here, including a failed owner cast or a Tag
            ' of Nothing, and the dialog is closed instead of shown half-filled.
            MessageBox.Show("Error loading student add/edit Windows!", "Message")
            Call LogMessage("MB: FSED: Error loading student add/edit Windows!")
            Me.Close()
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the form from a ListView only when exactly one item is selected. If the first selected
    ''' item's text (column 0, the RecNo) is empty, no branch runs and the form keeps its designer
    ''' state.
    ''' </summary>
    Private Sub EditStudent(ByVal lvwImport As ListView)

        Dim myTotalSelectedItem As Integer
        If lvwImport.Items.Count > 0 Then

            myTotalSelectedItem = 0

            ' Counts selected items by scanning every item. For example, three highlighted rows
            ' give 3, which leads to the "Only 1 Record" message and closes the dialog.
            For iCnt As Integer = 0 To lvwImport.Items.Count - 1
                If lvwImport.Items(iCnt).Selected = True Then
                    myTotalSelectedItem = myTotalSelectedItem + 1
                End If
            Next

            With lvwImport.SelectedItems
                If (lvwImport.SelectedItems.Count > 0) Then

                    ' Column 0 holds the RecNo that SelectedRecNo later reads for the UPDATE's
                    ' WHERE clause. An empty value means there is no stored record to edit.
                    If Not (.Item(0).Text = "") Then
                        If (myTotalSelectedItem = 1) Then
                            Me.RecordGroupBox.Text = "[ Edit Student Record ]"
                            Me.SaveButton.Text = "Update"
                            ' Year, Level, Language and Index No are locked because the UPDATE
                            ' statement never writes those columns, so changes to them would be
                            ' silently lost. They are also the four values the duplicate check
                            ' uses on insert.
                            Me.YearTextBox.Enabled = False
                            Me.LevelTextBox.Enabled = False
                            Me.LanguageTextBox.Enabled = False
                            Me.IndexNoTextBox.Enabled = False


                            ' Sub-items 1 to 11 map to the fields in the same order as grid cells
                            ' 1 to 11 in the other overload. The owner's column order must match
                            ' this mapping.
                            Me.IndexNoTextBox.Text = .Item(0).SubItems(1).Text
                            Me.SchoolTextBox.Text = .Item(0).SubItems(2).Text
                            Me.NricTextBox.Text = .Item(0).SubItems(3).Text
                            Me.NameTextBox.Text = .Item(0).SubItems(4).Text
                            Me.YearTextBox.Text = .Item(0).SubItems(5).Text
                            Me.LevelTextBox.Text = .Item(0).SubItems(6).Text
                            Me.LanguageTextBox.Text = .Item(0).SubItems(7).Text
                            Me.ClassTextBox.Text = .Item(0).SubItems(8).Text
                            Me.StreamTextBox.Text = .Item(0).SubItems(9).Text
                            Me.OrgTextBox.Text = .Item(0).SubItems(10).Text
                            Me.CentreTextBox.Text = .Item(0).SubItems(11).Text


                        Else
                            MessageBox.Show("Please Select Only 1 Record To Edit !!!", "Message")
                            Call LogMessage("MB:-- FSED:- Please Select Only 1 Record To Edit !!!")
                            Me.Close()
                        End If
                    End If
                Else
                    MessageBox.Show("Please Select A Record To Edit !!!", "Message")
                    Call LogMessage("MB: FSED:- Please Select A Record To Edit !!!")
                    Me.Close()
                End If



            End With


        End If
    End Sub

    ''' <summary>
    ''' Grid version of the same fill. Here the selection count comes straight from
    ''' SelectedRows.Count, and the RecNo in cell 0 must be non-blank after trimming before any
    ''' field is filled.
    ''' </summary>
    Private Sub EditStudent(ByVal lvwImport As DataGridView)

        Dim myTotalSelectedItem As Integer
        If lvwImport.Rows.Count > 0 Then

            myTotalSelectedItem = lvwImport.SelectedRows.Count
            With lvwImport.SelectedRows
                If (lvwImport.SelectedRows.Count > 0) Then

                    If .Item(0).Cells(0).Value.Trim <> "" Then
                        If (myTotalSelectedItem = 1) Then
                            Me.RecordGroupBox.Text() = "[ Edit Student Record ]"
                            Me.SaveButton.Text = "Update"
                            Me.YearTextBox.Enabled = False
                            Me.LevelTextBox.Enabled = False
                            Me.LanguageTextBox.Enabled = False
                            Me.IndexNoTextBox.Enabled = False


                            ' Cell values are Objects assigned to Text through Visual Basic's
                            ' implicit conversion.
                            Me.IndexNoTextBox.Text = .Item(0).Cells(1).Value 'Index No.

                            Me.SchoolTextBox.Text = .Item(0).Cells(2).Value 'Name Of school
                            Me.NricTextBox.Text = .Item(0).Cells(3).Value 'NRIC No.
                            Me.NameTextBox.Text = .Item(0).Cells(4).Value 'Student Name
                            Me.YearTextBox.Text = .Item(0).Cells(5).Value 'Year
                            Me.LevelTextBox.Text = .Item(0).Cells(6).Value 'Level 
                            Me.LanguageTextBox.Text = .Item(0).Cells(7).Value 'Language
                            Me.ClassTextBox.Text = .Item(0).Cells(8).Value 'Class
                            Me.StreamTextBox.Text = .Item(0).Cells(9).Value 'Stream
                            Me.OrgTextBox.Text = .Item(0).Cells(10).Value 'Organization
                            Me.CentreTextBox.Text = .Item(0).Cells(11).Value 'Centre


                        Else
                            MessageBox.Show("Please Select Only 1 Record To Edit !!!", "Message")
                            Call LogMessage("MB:>FSED:> Please Select Only 1 Record To Edit !! !")
                            Me.Close()
                        End If
                    End If
                Else
                    MessageBox.Show("Please Select A Record To Edit !!!", "Message")
                    Call LogMessage("MB:FSED:$ Please Select A Record To Edit !! !")
                    Me.Close()
                End If
            End With


        End If
    End Sub

    ''' <summary>
    ''' Prepares the form for a new record. It unlocks the four key fields and empties every text
    ''' box, so a Save click takes the INSERT path.
    ''' </summary>
    Private Sub NewStudent()

        Me.SaveButton.Text = "Save"
        Me.YearTextBox.Enabled = True
        Me.LevelTextBox.Enabled = True
        Me.LanguageTextBox.Enabled = True
        Me.IndexNoTextBox.Enabled = True


        Me.YearTextBox.Text = ""

        Me.LevelTextBox.Text = ""
        Me.LanguageTextBox.Text = ""
        Me.IndexNoTextBox.Text = ""

        Me.NricTextBox.Text = ""
        Me.NameTextBox.Text = ""
        Me.SchoolTextBox.Text = ""

        Me.ClassTextBox.Text = ""
        Me.StreamTextBox.Text = ""
        Me.OrgTextBox.Text = ""
        Me.CentreTextBox.Text = ""

    End Sub

    ''' <summary>
    ''' Validates the text boxes and writes them to STUDLIST. The button caption chooses the path:
    ''' "SAVE" inserts a new row after required-field and duplicate checks, and "UPDATE" changes the
    ''' selected row, requiring only Class.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        Dim SQL As String = ""
        Dim myDate As DateTime
        Dim myYear As String = ""
        Dim myIndexNo As String = ""
        Dim myLevel As String = ""
        Dim myLanguage As String = ""
        Dim myNric As String = ""

        Dim myStudentName As String = ""
        Dim myNameOfSchool As String = ""
        Dim [myClass] As String = ""
        Dim myStream As String = ""
        Dim myOrg As String = ""
        Dim myCentre As String = ""

        Try

            ' Single quotes are handled two ways. For Index No, Year, Language, NRIC, Class and
            ' Stream they are removed, so "A'1" becomes "A1". For Level, Name, School, Org and
            ' Centre they are doubled, so "O'Neil" goes into the SQL as "O''Neil" and is stored as
            ' "O'Neil".
            myIndexNo = IndexNoTextBox.Text.Replace("'", "")

            myYear = YearTextBox.Text.Replace("'", "")
            myLevel = LevelTextBox.Text.Replace("'", "''")
            myLanguage = LanguageTextBox.Text.Replace("'", "")
            myNric = NricTextBox.Text.Replace("'", "")

            myStudentName = NameTextBox.Text.Replace("'", "''")
            myNameOfSchool = SchoolTextBox.Text.Replace("'", "''")
            [myClass] = ClassTextBox.Text.Replace("'", "")
            myStream = StreamTextBox.Text.Replace("'", "")
            myOrg = OrgTextBox.Text.Replace("'", "''")
            myCentre = CentreTextBox.Text.Replace("'", "''")

            ' Year is checked for digits before anything else because the INSERT places it
            ' unquoted into the numeric Yr column.
            If Not IsNumericText(myYear.Trim) Then
                MessageBox.Show("Year is not a number !!!")
                Call LogMessage("MB:- FSEdit: Year is not a number !!!")
                Exit Sub
            End If

            ' When the setting is on, only the last four characters of the NRIC are kept. For
            ' example, "ABCDEFGH" becomes "EFGH".
            If MainModule.Settings.TrimNric Then
                myNric = Microsoft.VisualBasic.Right(myNric, 4).Trim
            End If

            ' The caption was set to "Save" by NewStudent or to "Update" by EditStudent during
            ' load. It is the only record of which mode the dialog is in.
            If Me.SaveButton.Text.Trim.ToUpper() = "SAVE" Then
                ' Required fields are checked in this order: Index No, Level, Language, Year,
                ' Class. Only the first blank one is reported, and nothing is written.
                If Not (myIndexNo = "") Then
                    If Not (myLevel = "") Then
                        If Not (myLanguage = "") Then
                            If Not (myYear = "") Then
                                If Not ([myClass] = "") Then
                                    ' A row with the same index number, year, level and language
                                    ' blocks the insert, and the user sees the "Exist" message
                                    ' instead.
                                    If Not MainModule.ScanControl.StudIDExist("STUDLIST", myIndexNo, myYear, myLevel, myLanguage) Then


                                        ' Yr is written unquoted as a number, while AcademicYr
                                        ' gets the same year as quoted text. DateRecorded uses
                                        ' #-delimited MM/dd/yyyy HH:mm:ss formatted with the
                                        ' invariant culture, so the date literal does not depend
                                        ' on the machine's regional settings. ClassType comes from
                                        ' the shared MainModule.ClassInfo.
                                        SQL = "INSERT INTO STUDLIST " & _
                                        "(Yr" & _
                                        ",StudLevel" & _
                                        ",LanguageCD" & _
                                        ",StudIndexNo" & _
                                        ",StudNRIC" & _
                                        ",StudName" & _
                                        ",SchoolName" & _
                                        ",StudClass" & _
                                        ",Stream" & _
                                        ",Org" & _
                                        ",Centre" & _
                                        ",DateRecorded" & _
                                        ",ClassType" & _
                                        ",AcademicYr" & _
                                        ")" & _
                                        " VALUES (" & _
                                        myYear & _
                                        ",'" & myLevel & "'" & _
                                        ",'" & myLanguage & "'" & _
                                        ",'" & myIndexNo & "'" & _
                                        ",'" & myNric & "'" & _
                                        ",'" & myStudentName & "'" & _
                                        ",'" & myNameOfSchool & "'" & _
                                        ",'" & [myClass] & "'" & _
                                        ",'" & myStream & "'" & _
                                        ",'" & myOrg & "'" & _
                                        ",'" & myCentre & "'" & _
                                        ",#" & Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#" & _
                                        ",'" & MainModule.ClassInfo.ClassType & "'" & _
                                        ",'" & myYear & "'" & _
                                        ")"


                                        MainModule.MainDb.Execute(SQL)

                                        ' IsFirstRun is set True after each successful write here
                                        ' and after the UPDATE, and set False in the Catch block.
                                        MainModule.IsFirstRun = True
                                        MessageBox.Show("The record is added successfully.")
                                        Call LogMessage("MB:- FSEdit:The record is added successfully.")
                                    Else
                                        MessageBox.Show("Student Record Exist In Database !!!")
                                        Call LogMessage("MB: - FSEdit:Student Record Exist In Database !!!")
                                    End If

                                Else
                                    MessageBox.Show("Class Cannot Be Blank !!!")
                                    Call LogMessage("MB:- FSEdit: Class Cannot Be Blank !!!")

                                End If

                            Else
                                MessageBox.Show("Year Cannot Be Blank !!!")
                                Call LogMessage("MB: - FSEdit: Year Cannot Be Blank !!!")
                            End If


                        Else
                            MessageBox.Show("Language Cannot Be Blank !!!")
                            Call LogMessage("MB: - FSEdit: Language Cannot Be Blank !!!")
                        End If


                    Else
                        MessageBox.Show("Level Cannot Be Blank !!!")
                        Call LogMessage("MB: - FSEdit: Level Cannot Be Blank !!!")
                    End If
                Else
                    MessageBox.Show("Index No. Cannot Be Blank !!!")
                    Call LogMessage("MB: - FSEdit: Index No. Cannot Be Blank !!!")
                End If

            ElseIf Me.SaveButton.Text.Trim.ToUpper() = "UPDATE" Then

                ' In update mode only Class is required, and it is tested on the trimmed text box
                ' rather than the quote-stripped copy. The other editable fields may be saved
                ' blank.
                If Not (Me.ClassTextBox.Text.Trim = "") Then
                    myDate = Now()

                    ' Only the non-key fields and the timestamp are updated. The row is matched by
                    ' RecNo and the current ClassType. Val converts the selected RecNo text to a
                    ' number; for example, "42" gives 42.
                    SQL = "UPDATE STUDLIST SET " & _
                    "SchoolName = '" & myNameOfSchool & "'" & _
                    ",StudNRIC = '" & myNric & "'" & _
                    ",StudName = '" & myStudentName & "'" & _
                    ",StudClass = '" & [myClass] & "'" & _
                    ",Stream = '" & myStream & "'" & _
                    ",Org = '" & myOrg & "'" & _
                    ",Centre = '" & myCentre & "'" & _
                    ",DateRecorded = #" & myDate.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#" & _
                    " WHERE RecNo = " & Val(SelectedRecNo()) & _
                    " AND ClassType = '" & MainModule.ClassInfo.ClassType & "' "

                    MainModule.MainDb.Execute(SQL)

                    MainModule.IsFirstRun = True
                    MessageBox.Show("The record is updated successfully.")
                    Call LogMessage("MB: - FSEdit: The record is updated successfully.")
                Else
                    MessageBox.Show("Student Class Cannot Be Blank !!!")
                    Call LogMessage("MB: - FSEdit:) Student Class Cannot Be Blank !!!")
                    Exit Sub
                End If


            End If

        Catch ex As Exception
            ' On any failure, IsFirstRun is reset and the message shows the Tag text with the
            ' exception message. The log gets a 12-hour timestamped line followed by the exception
            ' details.
            MainModule.IsFirstRun = False
            MessageBox.Show(Me.Tag.ToString.Trim & " Student Class Error !!! " & ex.Message)
            Call LogMessage(Format(Now(), "dd_MM_yyyy hh:mm:ss") & Me.Tag.ToString.Trim & " Student Class Error !!! ", False)
            Call LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' The RecNo of the record being edited: the hidden first column of the owner's list or grid.
    ''' </summary>
    Private Function SelectedRecNo() As String
        ' An owner is recognised by its type here, not by Name as in Load. Appending "" turns a
        ' Nothing cell value into an empty string, and the first selected row or item must still
        ' exist when Save is clicked.
        If TypeOf Me.Owner Is ImportStudentForm Then Return CType(Me.Owner, ImportStudentForm).ImportGrid.SelectedRows(0).Cells(0).Value & ""
        Return CType(Me.Owner, StudentImportForm).StudentListView.SelectedItems.Item(0).Text
    End Function

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecordGroupBox.Enter

    End Sub

End Class
