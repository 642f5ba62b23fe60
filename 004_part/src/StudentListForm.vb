''' <summary>
''' The session student list ("frmSStudList") that owns ClassManagementForm when students are put
''' into classes: select students in ImportListView, then "Paste To Class..." opens Class Management,
''' whose tree item "Paste selected student(s) here." puts them into the clicked class or session.
''' ImportListView holds the year's enhanced virtual session students: RecNo, then SeqNo in column
''' 1, NRIC, index and name in 3 to 5 and the subject group in 6.
''' </summary>
Public Class StudentListForm
    Inherits Form

    Friend ReadOnly ImportListView As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}
    Friend ReadOnly PasteButton As New Button With {.Dock = DockStyle.Bottom, .Height = 28, .Text = "Paste To Class..."}
    Protected ListColumns As String = "RecNo,SeqNo,StudRegNo,StudNRIC,StudIndexNo,StudName,SubGroupCode"
    Protected ListTitles As String = "S/No.,Seq No.,Reg No.,NRIC,Index No.,Name,Subject Group"
    Protected ListWhere As String = "ClassType = 'S' ORDER BY SSID,SeqNo"

    Public Sub New()
        Name = "frmSStudList"
        Text = "Student List"
        ClientSize = New Size(560, 400)
        Controls.Add(ImportListView)
        Controls.Add(PasteButton)
        AddHandler PasteButton.Click, AddressOf PasteButton_Click
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Dim rs As New ADODB.Recordset
        Dim fields() As String = ListColumns.Split(","c)
        For Each title As String In ListTitles.Split(","c)
            ImportListView.Columns.Add(title, If(title = "Name", 160, 70))
        Next
        If RunQuery(rs, "SELECT " & ListColumns & " FROM STUDLIST WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND " & ListWhere) Then
            Do Until rs.EOF
                ImportListView.Items.Add(New ListViewItem(fields.Select(Function(f) CStr(rs.Fields(f).Value & "")).ToArray()))
                rs.MoveNext()
            Loop
        End If
        rs.Close()
    End Sub

    Private Sub PasteButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using classes As New ClassManagementForm
            classes.ShowDialog(Me)
        End Using
    End Sub
End Class

''' <summary>
''' The class student list ("frmStudList"): the year's class students, with the class in column 1
''' and NRIC, index and name in columns 2 to 4.
''' </summary>
Public Class StudentListForm2
    Inherits StudentListForm

    Public Sub New()
        Name = "frmStudList"
        ListColumns = "RecNo,StudClass,StudNRIC,StudIndexNo,StudName"
        ListTitles = "S/No.,Class,NRIC,Index No.,Name"
        ListWhere = "ClassType = 'C' ORDER BY StudLevel,StudClass,StudName"
    End Sub
End Class
