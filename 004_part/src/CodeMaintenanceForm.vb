''' <summary>
''' Maintains the rows of the CODES table for two code types, 1 for subjects and 2 for tests, which
''' the two radio buttons choose between. Choosing a type stores it in shtOption and reloads the
''' list view from the database. Clicking a row copies its number, description and Editable flag
''' into the label, the box and sCodeListInd, and SaveCode and DeleteCode then act on those values.
''' New proposes the number after ScanControl.LastUsedCodeNo, and Save writes the box back as an
''' editable row. Delete removes a row only when the row exists, is editable, is not reported in use
''' by ScanControl.CodeInUsed and the user confirms.
''' </summary>
Public Class CodeMaintenanceForm
    Private Const SubjectOption As Short = 1
    Private Const TestOption As Short = 2

    ''' <summary>
    ''' Holds the current code type and stays 0 until a radio button is chosen; New refuses to run
    ''' while it is 0, and the form's CODES queries filter on it as CodeType.
    ''' </summary>
    Private shtOption As Short = 0

    ''' <summary>
    ''' Holds the Editable flag of the shown code, read from the list's fourth column; "N" blocks
    ''' both Save and Delete, and New clears it so that a new code can be saved.
    ''' </summary>
    Private sCodeListInd As String = "" 'E - Editable, N - Non-Editable

    Private Sub frmCDMaint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LogMessage("FCDM~")
        ' Changing Checked raises CheckedChanged, which colours the buttons and loads the subject
        ' list through StartOption.
        SubjectRadio.Checked = True
    End Sub

    Private Sub radSUBJECT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubjectRadio.CheckedChanged
        'SUBJECT
        Me.SubjectRadio.BackgroundImage = ImageResources.Yellow
        Me.TestRadio.BackgroundImage = ImageResources.Gray
        ' Switches the form to type 1 and reloads the list for that type.
        StartOption(1)
    End Sub

    Private Sub radTEST_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestRadio.CheckedChanged
        'TEST
        Me.TestRadio.BackgroundImage = ImageResources.Yellow
        Me.SubjectRadio.BackgroundImage = ImageResources.Gray
        StartOption(2)
    End Sub

    Private Sub btnNEW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click

        If shtOption > 0 Then
            sCodeListInd = ""
            Me.CodeValueLabel.Text = ""
            Me.DescriptionBox.Text = ""

            Me.DescriptionBox.Enabled = True
            ' The proposed number is one past the last used number for this type, padded to three
            ' digits, so a last used 12 shows "013"; nothing is written to the table until Save.
            Me.CodeValueLabel.Text = Format(ScanControl.LastUsedCodeNo(shtOption) + 1, "000")

            Me.DescriptionBox.Focus()
        Else
            MsgBox("Plese Select An Option ...", MsgBoxStyle.Question)
            LogMessage("MB:- fCDM: Plese Select An Option ...")
        End If

    End Sub
    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        LogMessage("fCDM: btnSave~")
        SaveCode()

    End Sub
    Private Sub btnDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        LogMessage("fCDM: btnDELETE~")
        ' An empty list offers no code to delete, so the click does nothing.
        If Me.CodesListView.Items.Count > 0 Then
            DeleteCode()
        End If
    End Sub

    Private Sub lvwCDMAINT_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CodesListView.MouseClick

        If Me.CodesListView.Items.Count > 0 Then
            ' Column 0 is the item's own text, so column 1 holds the description and column 3
            ' holds the Editable flag.
            Me.CodeValueLabel.Text = Me.CodesListView.FocusedItem.Text
            Me.DescriptionBox.Text = Me.CodesListView.FocusedItem.SubItems(1).Text
            sCodeListInd = Me.CodesListView.FocusedItem.SubItems(3).Text
            Me.DescriptionBox.Enabled = True
        End If

    End Sub
    Private Sub StartOption(ByVal Index As Short)

        shtOption = Index
        LoadCodeList()
    End Sub

    Private Sub LoadCodeList()
        Dim rs As New ADODB.Recordset
        Dim lstItems As ListView.ListViewItemCollection

        lstItems = Me.CodesListView.Items
        ' The list is cleared first so that rows of the other code type do not stay after a
        ' switch.
        lstItems.Clear()

        'Load Codes ListView
        If RunQuery(rs, "SELECT * FROM CODES WHERE CodeType = " & shtOption) Then
            While Not rs.EOF

                ' Each row shows the code number padded to three digits, so 7 becomes "007". It
                ' then shows the description, "Yes" or "-" for whether ScanControl reports the
                ' code in use, and the Editable flag. The click handler and SaveCode read these
                ' columns by position.
                lstItems.Add(Format(rs.Fields("CodeNo").Value, "000"))
                With lstItems(lstItems.Count - 1).SubItems
                    .Add(rs.Fields("Description").Value)

                    If ScanControl.CodeInUsed(shtOption, rs.Fields("CodeNo").Value) Then
                        .Add("Yes")
                    Else
                        .Add("-")
                    End If


                    .Add(rs.Fields("Editable").Value)

                End With
                rs.MoveNext()

            End While
            ' After loading, the first row is selected and its values are copied into the edit
            ' fields, so after a save or delete the fields show the first code rather than the one
            ' just changed.
            lstItems(0).Selected = True
            lstItems(0).Focused = True

            Me.CodeValueLabel.Text = Me.CodesListView.FocusedItem.Text
            Me.DescriptionBox.Text = Me.CodesListView.FocusedItem.SubItems(1).Text
            sCodeListInd = Me.CodesListView.FocusedItem.SubItems(3).Text

            Me.DescriptionBox.Enabled = True

        End If
        lstItems = Nothing
        Me.CodesListView.Focus()
        rs.Close()
        rs = Nothing


    End Sub

    Private Sub SaveCode()
        Dim CurrentDesc As String

        ' Keeps the stored description so the box can be put back when an edit of a standard code
        ' is refused. An empty list has no focused row; its first new code is never a standard one.
        If Me.CodesListView.FocusedItem IsNot Nothing Then CurrentDesc = Me.CodesListView.FocusedItem.SubItems(1).Text
        ' The checks run in order: a code number must be shown, the trimmed description must not
        ' be empty, and HasNoInvalidFileChars must accept it. Each failure shows its own message
        ' and saves nothing.
        If Me.CodeValueLabel.Text <> "" Then
            If Me.DescriptionBox.Text.Trim <> "" Then
                If HasNoInvalidFileChars(Me.DescriptionBox.Text) Then
                    ' An editable code is saved by deleting its row and inserting it again under
                    ' the same number with Editable 'Y'. The duplicate check leaves out the
                    ' code's own row, so keeping its description is not taken as a duplicate.
                    If sCodeListInd = "N" Then
                        MsgBox("Code : " & CurrentDesc & vbCrLf & vbCrLf & "This Standard Code Cannot Be Modified !!!", MsgBoxStyle.Exclamation)
                        LogMessage("MB:- fCDM:SaveCode: Code : " & CurrentDesc & "This Standard Code Cannot Be Modified !!!")
                        Me.DescriptionBox.Text = CurrentDesc
                        Exit Sub
                    Else
                        'check duplicate
                        If Not DuplicateName(shtOption, Me.DescriptionBox.Text.Trim) Then
                            'remove code
                            MainDb.Execute("DELETE FROM CODES WHERE CodeNo = " & Val(Me.CodeValueLabel.Text) & " AND CodeType = " & shtOption)
                            'add codes
                            MainDb.Execute("INSERT INTO CODES (CodeType,CodeNo,Description,Editable) VALUES (" & shtOption & "," & Val(Me.CodeValueLabel.Text) & ",'" & Replace(Me.DescriptionBox.Text.Trim, "'", "''") & "','Y')")
                            ' Reloading rebuilds the list from the table, so the new or changed
                            ' row appears with its in-use column up to date.
                            Call LoadCodeList()
                            IsFirstRun = True
                        Else
                            ' Only types 1 and 2 have a duplicate message, so with any other
                            ' shtOption value the save is refused with no message.
                            If shtOption = 1 Then
                                MsgBox(" Subject Name Exist In Database !!!", MsgBoxStyle.Exclamation)
                                LogMessage("fCDM:SaveCode: Subject Name Exist In Database !!!")
                            End If

                            If shtOption = 2 Then
                                MsgBox(" Test Name Exist In Database !!!", MsgBoxStyle.Exclamation)
                                LogMessage("fCDM:SaveCode: Test Name Exist In Database !!!")
                            End If

                        End If
                    End If
                Else
                    MsgBox("Code Description Contains Invalid Character !!!", MsgBoxStyle.Exclamation)
                    LogMessage("MB:-fCDM:SaveCode: Code Description Contains Invalid Character !!!")
                End If
            Else
                MsgBox("Code Description Not Specified !!!", MsgBoxStyle.Exclamation)
                LogMessage("MB:- fCDM:SaveCode: Code Description Not Specified !!!")
            End If
        Else
            MsgBox("No Code Selected !!!", MsgBoxStyle.Exclamation)
            LogMessage("MB:- FCDM:SaveCode: No Code Selected !!!")
        End If

    End Sub
    ''' <summary>
    ''' Returns True when another code of this type already has the description in the box. A NULL or zero
    ''' count gives False.
    ''' </summary>
    Private Function DuplicateName(ByVal pshtOPTION As String, ByVal pDescription As String) As Boolean
        Dim r As New ADODB.Recordset
        Dim bResult As Boolean = True
        Dim strSQL As String

        ' Quotes in the description are doubled for the SQL literal, so Rock's is sent as Rock''s.
        ' Val turns the shown "013" into 13 to match the numeric CodeNo.
        strSQL = "SELECT COUNT(*) FROM CODES WHERE CodeType = " & pshtOPTION & " AND Description = '" & Replace(Me.DescriptionBox.Text.Trim, "'", "''") & "' AND CodeNo <> " & Val(Me.CodeValueLabel.Text)

        RunQuery(r, strSQL)
        If IsDBNull(r.Fields(0).Value) = True Or r.Fields(0).Value = 0 Then
            bResult = False
        End If

        r.Close()
        r = Nothing

        DuplicateName = bResult

    End Function

    Private Sub DeleteCode()


        ' A blank description means no row is shown, and this is reported as No Code Selected.
        If Me.DescriptionBox.Text.Trim <> "" Then

            ' The code must still be stored for this type; a number that New proposed but Save
            ' never wrote fails here.
            If DescExist(shtOption, Val(Me.CodeValueLabel.Text)) = True Then

                If sCodeListInd = "N" Then
                    MsgBox("Code : " & Me.DescriptionBox.Text & vbCrLf & vbCrLf & "This Standard Code Cannot Be Deleted !!!", MsgBoxStyle.Exclamation)
                    LogMessage("MB:- fCDM: Code : " & Me.DescriptionBox.Text & "This Standard Code Cannot Be Deleted !!!")
                    Exit Sub
                Else
                    ' Codes that ScanControl reports in use can't be deleted. Otherwise the user
                    ' confirms, with Yes as the default button, and the row is then deleted and
                    ' the list reloaded.
                    If ScanControl.CodeInUsed(shtOption, Val(Me.CodeValueLabel.Text)) = False Then
                        LogMessage(Format(Now, "dd_MM_yyyy hh:mm:ss") & "  MB:- fCDM: Are You Sure You Want To Delete Code ( " & Me.DescriptionBox.Text & ") ?", False)
                        If MessageBox.Show("Are You Sure You Want To Delete Code ( " & Me.DescriptionBox.Text & ") ?", "Delete Code", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, 0, False) = Windows.Forms.DialogResult.Yes Then
                            LogMessage("MB:->>Yes")
                            MainDb.Execute("DELETE FROM CODES WHERE CodeNo = " & Val(Me.CodeValueLabel.Text) & " AND CodeType = " & shtOption)
                            Call LoadCodeList()
                        Else
                            LogMessage("MB:->>No")
                        End If
                    Else
                        MsgBox("Code : " & Me.DescriptionBox.Text.Trim & " Is Currently In Used, Deletion Not Allow !!!", MsgBoxStyle.Exclamation)
                        LogMessage("MB:-Code : " & Me.DescriptionBox.Text.Trim & " Is Currently In Used, Deletion Not Allow !!!")
                        Exit Sub
                    End If
                End If
            Else
                MsgBox("No Code Selected !!!", MsgBoxStyle.Exclamation)
                LogMessage("MB:- fCDM: No Code Selected !!!")
                Exit Sub
            End If
        Else
            MsgBox("No Code Selected !!!", MsgBoxStyle.Exclamation)
            LogMessage("MB:- fCDM: No Code Selected !!!")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Returns whatever RunQuery reports for a select on this type and number; DeleteCode relies on
    ''' it to confirm that the shown code is stored. Val's result is narrowed to the Short
    ''' parameter, so "013" arrives as 13.
    ''' </summary>
    Public Function DescExist(ByVal pCodeType As Short, ByVal pCodeNo As Short) As Boolean

        Dim cmd As New ADODB.Recordset
        Dim sSQL As String

        sSQL = "SELECT * FROM CODES WHERE CodeType =  " & pCodeType & " AND CodeNo = " & pCodeNo

        DescExist = False

        If RunQuery(cmd, sSQL) Then
            DescExist = True
        End If

        cmd.Close()
        cmd = Nothing


    End Function

End Class
