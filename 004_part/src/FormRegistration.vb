' Maintains the FORMTYPE table through a form made of a list view, a number box, a description box
' and a default check box. LoadLVFormType fills the list, a click on a row copies it into the
' boxes, and Save or Delete writes to MainDb and then reloads the list. The list view is also the
' lookup that FormRegistered searches. It must therefore be reloaded after every write, or a later
' save could miss an existing row and insert a duplicate number. At most one row carries the "*"
' default marker.
Imports ADODB
Public Class FormRegistration
    Private Sub frmFormReg_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the list at start-up, so FormRegistered can already find existing numbers on the first
    ''' save.
    ''' </summary>
    Private Sub frmFormReg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        WriteDebugLog("FReg~")
        LoadLVFormType()
    End Sub

    ''' <summary>
    ''' Unlocks the number box, which a row click leaves read-only, so a new number can be typed.
    ''' </summary>
    Private Sub btnNEW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        WriteDebugLog("FReg: btnew~")
        FormNoTextBox.Text = ""
        FormNoTextBox.ReadOnly = False
        FormNoTextBox.BackColor = Color.White
        DescriptionTextBox.Text = ""
        DescriptionTextBox.ReadOnly = False
        DescriptionTextBox.BackColor = Color.White
        SetAsDefaultCheckBox.Checked = False
        FormNoTextBox.Focus()
    End Sub

    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        WriteDebugLog("FReg: btnSave~")
        Call SaveForm()
    End Sub

    Private Sub btnDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' The log line is written after DeleteForm returns, so it comes after any dialogs that
        ' DeleteForm showed.
        Call DeleteForm()
        WriteDebugLog("FReg: btnDelete~")
    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        WriteDebugLog("FReg:x:")
        Me.Close()
    End Sub

    Private Sub btnFILEDIALOG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileDialogButton.Click
        WriteDebugLog("FReg:btnFILEDIALOG~")
        ' The picked path goes straight into the box. If it comes back blank, the Trim test below
        ' leaves it untouched.
        FormNoTextBox.Text = PickExcelFile(Application.StartupPath, 6)
        ' Keeps the three characters just before the last "." in the picked path, so
        ' "C:\Forms\Scan123.xls" gives "123".
        If FormNoTextBox.Text.Trim <> "" Then FormNoTextBox.Text = Mid(FormNoTextBox.Text, InStrRev(FormNoTextBox.Text, ".", -1, CompareMethod.Text) - 3, 3)
    End Sub

    ''' <summary>
    ''' Column 2 holds "*" for the default row. Locking the number means a save replaces this same
    ''' row and only its description or default can change.
    ''' </summary>
    Private Sub lvwFORMREG_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormListView.MouseUp
        If FormListView.Items.Count > 0 AndAlso FormListView.FocusedItem IsNot Nothing Then
            With FormListView.FocusedItem
                SetAsDefaultCheckBox.Checked = (.SubItems(2).Text = "*")
                FormNoTextBox.Text = .Text
                FormNoTextBox.ReadOnly = True
                FormNoTextBox.BackColor = Color.WhiteSmoke
                DescriptionTextBox.Text = .SubItems(1).Text
                DescriptionTextBox.SelectionStart = Len(DescriptionTextBox.Text)
                DescriptionTextBox.BackColor = Color.White
                DescriptionTextBox.ReadOnly = False
                DescriptionTextBox.Focus()
            End With
        End If
    End Sub

    Private Sub LoadLVFormType()
        Dim rs As New Recordset
        ' The list is rebuilt from scratch in number order. Appending "" to each field turns a
        ' database Null into an empty string before it reaches the list.
        If RunQuery(rs, "SELECT * FROM FORMTYPE ORDER BY STPAppsNum") Then
            With FormListView.Items
                .Clear()
                Do Until rs.EOF
                    .Add(rs.Fields("STPAppsNum").Value & "")
                    ' Sub-item 1 is the description and sub-item 2 is the default marker, the
                    ' positions that the row click reads back.
                    With .Item(.Count - 1).SubItems
                        .Add(rs.Fields("Description").Value & "")
                        .Add(rs.Fields("SetAsDefault").Value & "")
                    End With
                    rs.MoveNext()
                Loop
                rs.Close()
            End With
        End If
        rs = Nothing
    End Sub

    ''' <summary>
    ''' An edit is done as delete-then-insert on the same number. Val reads the leading digits of
    ''' the text, so "12A" is stored as 12.
    ''' </summary>
    Private Sub SaveForm()
        Dim SetAsD As String = ""
        If ValidEntries() Then
            If FormRegistered() Then
                MainDb.Execute("DELETE FROM FORMTYPE WHERE STPAppsNum = " & Val(FormNoTextBox.Text))
            End If
            ' Clearing the marker on every row before the insert keeps the "*" on the new row
            ' alone.
            If SetAsDefaultCheckBox.Checked Then
                MainDb.Execute("UPDATE FORMTYPE SET SetAsDefault = ''")
                SetAsD = "*"
            End If
            Dim InsCmd As New ADODB.Command
            InsCmd.ActiveConnection = MainDb
            ' The description is passed as a wide-character parameter of size 50. The number and
            ' the marker ("" or "*") are placed straight into the SQL text.
            InsCmd.CommandText = "INSERT INTO FORMTYPE(STPAppsNum,Description,SetAsDefault) VALUES (" & Val(FormNoTextBox.Text) & ",?,'" & SetAsD & "')"
            InsCmd.Parameters.Append(InsCmd.CreateParameter("Description", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 50, DescriptionTextBox.Text))
            InsCmd.Execute()
            LoadLVFormType()
            ' The check box and both text boxes are cleared, so the next save starts from empty
            ' fields.
            SetAsDefaultCheckBox.Checked = False
            FormNoTextBox.Text = ""
            FormNoTextBox.ReadOnly = False
            FormNoTextBox.BackColor = Color.WhiteSmoke
            DescriptionTextBox.Text = ""
            DescriptionTextBox.ReadOnly = False
            DescriptionTextBox.BackColor = Color.WhiteSmoke
        End If
    End Sub

    Private Sub DeleteForm()
        ' Both boxes must hold text, which normally comes from clicking a row. Otherwise the "No
        ' Item Selected" branch runs.
        If FormNoTextBox.Text <> "" And DescriptionTextBox.Text <> "" Then
            ' Deletion is refused when TSESSION refers to this number.
            If FormNotInUsed() Then
                If MessageBox.Show("Delete Form (" & FormNoTextBox.Text & "-" & DescriptionTextBox.Text & ") ?" & vbNewLine & _
                                "Do You Want To Proceed ?", _
                                "Form Registration", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    MainDb.Execute("DELETE FROM FORMTYPE WHERE STPAppsNum = " & Val(FormNoTextBox.Text))
                    LoadLVFormType()

                    ' The confirmation still shows the old number and description, because the
                    ' boxes are cleared only after it.
                    MessageBox.Show("Form (" & FormNoTextBox.Text & "-" & DescriptionTextBox.Text & ") Deleted.", _
                                       "Form Registration", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                    SetAsDefaultCheckBox.Checked = False
                    FormNoTextBox.Text = ""
                    FormNoTextBox.ReadOnly = False
                    FormNoTextBox.BackColor = Color.White
                    DescriptionTextBox.Text = ""
                    DescriptionTextBox.ReadOnly = False
                    DescriptionTextBox.BackColor = Color.White
                    FormNoTextBox.Focus()
                End If
            Else
                MessageBox.Show("Form Is Currently In Used, Deletion Is Not Allowed !!!", _
                                     "Form Registration", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                WriteDebugLog("MB:- FReg:Form Is Currently In Used, Deletion Is Not Allowed !!!")
            End If
        Else
            MessageBox.Show("No Item Selected !!!", _
                                        "Form Registration", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            WriteDebugLog("MB:-FReg: No Item Selected !!!")
        End If
    End Sub

    ''' <summary>
    ''' Matches on numeric value, so "007" in the list equals "7" in the box. It searches only what
    ''' the last LoadLVFormType loaded, not the database.
    ''' </summary>
    Private Function FormRegistered() As Boolean
        Dim IsF As Boolean = False
        With FormListView
            For I As Int16 = 0 To .Items.Count - 1
                If Val(.Items(I).Text.Trim) = Val(FormNoTextBox.Text.Trim) Then
                    IsF = True
                    Exit For
                End If
            Next
        End With
        Return IsF
    End Function

    Private Function FormNotInUsed() As Boolean
        Dim NoUsed As Boolean = True, rsC As New ADODB.Recordset
        ' Any True return from RunQuery on TSESSION marks the form as in use.
        If RunQuery(rsC, "SELECT * FROM TSESSION WHERE STPAppsNum = " & Val(FormNoTextBox.Text)) Then
            NoUsed = False
        End If
        ' The recordset is closed only if it was left open, so an unopened recordset is not
        ' closed.
        If rsC.State = ObjectStateEnum.adStateOpen Then rsC.Close()
        rsC = Nothing
        Return NoUsed
    End Function

    ''' <summary>
    ''' Gathers both missing-field messages into one warning instead of stopping at the first. A box
    ''' holding only spaces counts as empty.
    ''' </summary>
    Private Function ValidEntries() As Boolean
        Dim RetV As Boolean = True, Err As String = ""
        If FormNoTextBox.Text.Trim = "" Then Err = Err & "- Form Number Not Specified" & vbNewLine
        If DescriptionTextBox.Text.Trim = "" Then Err = Err & "- Form Description Not Specified" & vbNewLine
        If Err.Trim.Length > 0 Then
            MessageBox.Show("Entry Erros :-" & vbNewLine & vbNewLine & Err, _
                                       "Form Registration", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            RetV = False
        End If
        Return RetV
    End Function

    Private Sub chkASDEFAULT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAsDefaultCheckBox.CheckedChanged

    End Sub
End Class
