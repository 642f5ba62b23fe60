' Adds the students selected in a list view to the class student list in the STUDLIST table, and
' handles the menu, button and text box events that open the class management dialog and tidy its
' inputs. SaveStudent copies the target year, level, class, class type and session into
' MainModule.ClassInfo, then walks the selected rows in order: it reads each student's fields,
' checks them against ClassInfo.Entries for a duplicate, and writes the row through ExecuteInsert.
' ExecuteInsert binds its values in order to the "?" placeholders over MainModule.MainDb.
' MainModule.IsFirstRun is the shared flag that records an insert, and btnMngClass_Click uses it
' to decide whether the main form's tree is reloaded.
Partial Public Class ClassManagementForm
    Inherits System.Windows.Forms.Form

    Private Sub SaveStudent(ByVal strYear As String, ByVal strSTUDLEVEL As String, ByVal strSTUDCLASS As String, ByVal frmStudListLV As ListView)
        Dim strStudentNRIC As String = ""
        Dim strStudentRegNo As String = ""
        Dim strStudentIndexNo As String = ""
        Dim strStudentName As String = ""
        Dim intNewCount As Integer = 1
        Dim strCheckRegNo As String = ""
        Dim clsStud As New ExamDatabase4
        Dim intCount As Integer = 0
        Dim strListTable As New Collection
        Dim intCountSucc As Integer = 0

        Dim strSubjGroupCode As String = ""
        Dim intSeqNo As Integer = 0

        Try
            MainModule.ClassInfo.SubjectCode = strYear
            MainModule.ClassInfo.ClassType = classType.Trim()
            MainModule.ClassInfo.LevelCode = strSTUDLEVEL
            MainModule.ClassInfo.StdSuffix = strSTUDCLASS
            MainModule.ClassInfo.SSID = _sessionId

            ' Rows are handled in selection order, and an abort leaves the rows before it already
            ' inserted.
            While intCount < frmStudListLV.SelectedItems.Count 'include the current student
                If strCheckRegNo = "" Then
                    ' The column layout depends on the caller: "frmStudList" puts NRIC, index
                    ' number and name in subitems 2 to 4 and trims them, while "frmSStudList" uses
                    ' subitems 3 to 5 as they are. For any other caller, the three values keep
                    ' what they held before.
                    If CallerFormName.Trim() = "frmStudList" Then
                        strStudentNRIC = frmStudListLV.SelectedItems(intCount).SubItems(2).Text.Trim()
                        strStudentIndexNo = frmStudListLV.SelectedItems(intCount).SubItems(3).Text.Trim()
                        strStudentName = frmStudListLV.SelectedItems(intCount).SubItems(4).Text.Trim()
                    ElseIf CallerFormName.Trim() = "frmSStudList" Then
                        strStudentNRIC = frmStudListLV.SelectedItems(intCount).SubItems(3).Text
                        strStudentIndexNo = frmStudListLV.SelectedItems(intCount).SubItems(4).Text
                        strStudentName = frmStudListLV.SelectedItems(intCount).SubItems(5).Text
                    End If
                    ' With TrimNric on, only the last four characters are kept, so "S1234567A"
                    ' becomes "567A". The duplicate test and the insert both use this shortened
                    ' form.
                    If MainModule.Settings.TrimNric = True Then strStudentNRIC = Strings.Right(strStudentNRIC, 4).Trim
                    ' The list is loaded again for each student before Entries is read.
                    clsStud.LoadStudentList()
                    If MainModule.ClassInfo.Entries.Count = 0 Then
                        ' The registration number is the entry count plus one, so with 3 entries
                        ' the student gets "4".
                        strStudentRegNo = "1"
                    Else
                        strStudentRegNo = (MainModule.ClassInfo.Entries.Count + 1).ToString()
                    End If

                    'check for duplicact and if increase the sequence number
                    ' The list is rebuilt from the first entry for every student.
                    strListTable.Clear()
                    intNewCount = 1
                    While intNewCount <= MainModule.ClassInfo.Entries.Count
                        ' Each rebuilt string orders the entry's "|" fields as 1, 0, 3. Position 1
                        ' therefore holds the entry's field 0 and position 2 its field 3, which is
                        ' what the test below compares with the NRIC and the name.
                        strListTable.Add((MainModule.ClassInfo.Entries.Item(intNewCount).ToString.Split("|"c)(1)).ToString & "|" & _
                                         (MainModule.ClassInfo.Entries.Item(intNewCount).ToString.Split("|"c)(0)).ToString & "|" & _
                                         (MainModule.ClassInfo.Entries.Item(intNewCount).ToString.Split("|"c)(3)).ToString)
                        intNewCount += 1
                    End While

                    ' The student is saved only when no entry of the list holds the same NRIC and
                    ' name (its fields 1 and 2); otherwise the run stops at this student.
                    If Not strListTable.Cast(Of String)().Any(Function(s) s.Split("|"c)(1) = strStudentNRIC And s.Split("|"c)(2) = strStudentName) Then
                        'save
                        Dim sqlstr As String = ""

                        If MainModule.ClassInfo.ClassType = "C" Then
                            ' The comparison ignores case, so level "sec1" matches "SEC1". If
                            ' year, level or class differ from ClassInfo, nothing is inserted for
                            ' this student.
                            If strYear = MainModule.ClassInfo.SubjectCode And (String.Compare(strSTUDLEVEL, MainModule.ClassInfo.LevelCode, True) = 0 And String.Compare(strSTUDCLASS, MainModule.ClassInfo.StdSuffix, True) = 0) Then
                                'insert record to the student list table

                                sqlstr = "INSERT INTO STUDLIST (Yr,StudLevel,StudClass,StudNRIC,StudRegNo,StudIndexNo,StudName,ClassType,Org) VALUES (?,?,?,?,?,?,?,?,?)"
                                ' Val turns the year text into a Double, so "12" is bound as 12.0.
                                ExecuteInsert(sqlstr, Val(strYear), strSTUDLEVEL, strSTUDCLASS, strStudentNRIC, strStudentRegNo, strStudentIndexNo, strStudentName, MainModule.ClassInfo.ClassType, MainModule.ReportDate)
                                MainModule.IsFirstRun = True
                            End If
                        ElseIf MainModule.ClassInfo.ClassType = "V" Then
                            'insert record to the student list table
                            sqlstr = "INSERT INTO STUDLIST (Yr,SSID,StudLevel,StudNRIC,StudRegNo,StudIndexNo,StudName,ClassType,Org) VALUES (?,?,?,?,?,?,?,?,?)"
                            ExecuteInsert(sqlstr, Val(strYear), MainModule.ClassInfo.SSID, strSTUDLEVEL, strStudentNRIC, strStudentRegNo, strStudentIndexNo, strStudentName, MainModule.ClassInfo.ClassType, MainModule.ReportDate)
                            MainModule.IsFirstRun = True
                        ElseIf MainModule.ClassInfo.ClassType = "S" Then
                            'insert record to the student list table
                            Dim strClass As String

                            ' With students listed by class, the class name comes from subitem 1
                            ' only for "frmSStudList" callers, and the sequence number follows the
                            ' current entry count. Otherwise the class is left empty and subitem 1
                            ' is read as the sequence number. If that text is not numeric, CInt
                            ' throws and the Catch below ends the run.
                            If MainModule.Settings.StudListBy.Trim() = "Class" Then
                                If CallerFormName.Trim() = "frmSStudList" Then
                                    strClass = frmStudListLV.SelectedItems(intCount).SubItems(1).Text
                                Else
                                    strClass = strSTUDCLASS
                                End If
                                intSeqNo = MainModule.ClassInfo.Entries.Count + 1
                            Else
                                strClass = ""
                                intSeqNo = CInt(frmStudListLV.SelectedItems(intCount).SubItems(1).Text)
                            End If

                            strStudentName = strStudentName.Trim()

                            ' The subject group code is read from subitem 6 only when SubjListBy
                            ' is set.
                            If MainModule.Settings.SubjListBy.Trim() <> "" Then
                                strSubjGroupCode = frmStudListLV.SelectedItems(intCount).SubItems(6).Text
                            Else
                                strSubjGroupCode = ""
                            End If

                            With MainModule.ClassInfo
                                sqlstr = "INSERT INTO STUDLIST (ClassType,Yr,StudLevel,StudClass,StudNRIC,StudRegNo,StudIndexNo,StudName,SSID,AcademicYr,SubGroupCode,SeqNo,Org) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                ExecuteInsert(sqlstr, MainModule.ClassInfo.ClassType, Val(.SubjectCode), .LevelCode, strClass, strStudentNRIC, strStudentRegNo, strStudentIndexNo, strStudentName, .SSID, MainModule.ClassInfo.Room, strSubjGroupCode, Val(intSeqNo), MainModule.ReportDate)
                            End With
                            MainModule.IsFirstRun = True
                        End If
                        ' The success count rises whenever IsFirstRun is set at this point.
                        If MainModule.IsFirstRun Then intCountSucc += 1
                    Else
                        ' The message shows the last four NRIC characters, the name and the index
                        ' number, joined by "-".
                        strCheckRegNo = Strings.Right(strStudentNRIC, 4).Trim & "-" & strStudentName & "-" & strStudentIndexNo
                        MessageBox.Show("Manage Class: This student already exist in this class student list, process aborted :-" & _
                                        vbCrLf & vbCrLf & strCheckRegNo, "Manage Class", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                        MainModule.LogMessage("MB:CM:SaveStudent: Manage Class: This student already exist in this class student list, process aborted :-")
                        Exit While
                    End If
                Else
                    MessageBox.Show("Manage class error, process aborted :-" & vbCrLf & vbCrLf & strCheckRegNo, _
                                          "Manage Class", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    MainModule.LogMessage("MB:CM:SaveStudent: Manage class error, process aborted :-")
                    Exit While
                End If
                intCount += 1
            End While

            ' The summary compares the successful count with all selected rows, so an abort shows
            ' how far the run got.
            MessageBox.Show("Class assign successful for " & intCountSucc & " of " & frmStudListLV.SelectedItems.Count & " selected student(s).", _
                            "Manage Class")
            MainModule.LogMessage("MB:CM:SaveStudent: Class assign successful for " & intCountSucc & " of " & frmStudListLV.SelectedItems.Count & " selected student(s).")

            strListTable.Clear()
            strListTable = Nothing
        Catch ex As Exception
            ' Any exception ends the loop for the remaining students. Rows inserted before it are
            ' not undone here.
            MessageBox.Show("Manage Class Error :-" & vbCrLf & vbCrLf & ex.Message, "Manage Class", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            MainModule.LogMessage("-@- MB:CM:SaveStudent: Manage Class Error :-", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Each value becomes a positional input parameter in the order given, so the order of values
    ''' must match the order of the "?" marks in sqlstr.
    ''' </summary>
    Private Sub ExecuteInsert(ByVal sqlstr As String, ByVal ParamArray values() As Object)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = MainModule.MainDb
        cmd.CommandText = sqlstr
        cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
        For Each value As Object In values
            If value Is Nothing OrElse TypeOf value Is String Then
                ' Nothing is sent as an empty string. The size is kept at least 1 so an empty
                ' string still gets a valid length.
                Dim text As String = If(CStr(value), "")
                cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, text.Length), text))
            ElseIf TypeOf value Is Integer Then
                cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 0, value))
            Else
                ' Any other type, such as the Double returned by Val, is sent as adDouble.
                cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, value))
            End If
        Next
        cmd.Execute()
    End Sub

    'Manage School Class
    Private Sub mnuMngClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManageClassMenuItem.Click
        ' The menu item runs the same code as the button.
        btnMngClass_Click(sender, e)
    End Sub
    Private Sub btnMngClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManageClassButton.Click
        Dim frmStudMngCls As New ManageClassDialog
        Dim p, q As Point
        Try
            ' This form is placed 20 px right of and 160 px below the main form's corner. The
            ' dialog goes 5 px to the right of this form and 5 px below the main form's top.
            p.Y = My.Forms.MainForm.Location.Y + 160
            p.X = My.Forms.MainForm.Location.X + 20
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = p
            ' With no node selected, this throws, and the Catch shows the message without opening
            ' the dialog.
            frmStudMngCls.lblCategory.Text = NodeTreeView.SelectedNode.Text

            q.Y = My.Forms.MainForm.Location.Y + 5
            q.X = Me.Location.X + Me.Width + 5
            frmStudMngCls.StartPosition = FormStartPosition.Manual
            frmStudMngCls.Location = q

            ' ClassInfo is filled from the text boxes before the dialog opens.
            MainModule.ClassInfo.SubjectCode = DetailTextBox2.Text.Trim
            MainModule.ClassInfo.LevelCode = LevelTextBox.Text.Trim
            MainModule.ClassInfo.StdSuffix = ClassNameTextBox.Text.Trim
            MainModule.ClassInfo.ClassType = classType.Trim()

            frmStudMngCls.ShowDialog(Me)
            frmStudMngCls.Dispose()
            frmStudMngCls = Nothing
            ' The tree is reloaded only if IsFirstRun is set when the dialog closes.
            If MainModule.IsFirstRun Then
                My.Forms.MainForm.LoadTVWContent()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            MainModule.LogMessage("-@- MB:CM:btnMngClass_Click: ", ex, True)
        End Try
    End Sub

    'show class
    Private Sub txtCLASS_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClassNameTextBox.Leave
        ' The class name is stored upper-case and trimmed once focus leaves the box.
        ClassNameTextBox.Text = ClassNameTextBox.Text.ToUpper().Trim()
    End Sub

    'show level
    Private Sub txtLEVEL_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LevelTextBox.Leave
        ' The level is normalised the same way as the class name.
        LevelTextBox.Text = LevelTextBox.Text.ToUpper().Trim()
    End Sub

    'year
    Private Sub txtVYEAR_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToYearTextBox.Leave
        ' The new session id is padded to three digits, so 7 shows as "007".
        SpecialYearLabel.Text = Format(GetNewSSID(), "000")
    End Sub

End Class
