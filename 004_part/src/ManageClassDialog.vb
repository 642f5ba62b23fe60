''' <summary>
''' The "Manage Class" dialog ClassManagementForm opens beside itself for the selected tree node,
''' whose text lblCategory shows. It lists the students of the class ClassInfo names and opens the
''' student list they are put into classes from; ClassManagementForm reloads the main tree when
''' that sets IsFirstRun.
''' </summary>
Public Class ManageClassDialog
    Inherits Form

    Friend ReadOnly lblCategory As New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft}
    Friend ReadOnly StudentListView As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
    Friend ReadOnly StudentListButton As New Button With {.Dock = DockStyle.Bottom, .Height = 28, .Text = "Student List..."}
    Private classKey() As String

    Public Sub New()
        Text = "Manage Class"
        ClientSize = New Size(420, 320)
        Controls.Add(StudentListView)
        Controls.Add(StudentListButton)
        Controls.Add(lblCategory)
        For Each title As String In {"Reg No.", "NRIC", "Index No.", "Name"}
            StudentListView.Columns.Add(title, If(title = "Name", 180, 70))
        Next
        AddHandler StudentListButton.Click, AddressOf StudentListButton_Click
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        classKey = {ClassInfo.SubjectCode, ClassInfo.LevelCode, ClassInfo.StdSuffix, ClassInfo.ClassType}
        LoadStudents()
    End Sub

    ' Pasting into another class changes ClassInfo, so the dialog's own class is put back first.
    Private Sub LoadStudents()
        ClassInfo.SubjectCode = classKey(0) : ClassInfo.LevelCode = classKey(1) : ClassInfo.StdSuffix = classKey(2) : ClassInfo.ClassType = classKey(3)
        ScanControl.LoadStudentList()
        StudentListView.Items.Clear()
        For Each entry As String In ClassInfo.Entries
            Dim field() As String = entry.Split("|"c)
            StudentListView.Items.Add(New ListViewItem({field(1), field(0), field(2), field(3)}))
        Next
    End Sub

    Private Sub StudentListButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using list As StudentListForm = If(classKey(3) = "C", New StudentListForm2, New StudentListForm)
            list.ShowDialog(Me)
        End Using
        LoadStudents()
    End Sub
End Class
