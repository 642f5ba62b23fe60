''' <summary>
''' The session student list ("frmSStudList") that owns ClassManagementForm when students are put
''' into classes; ImportListView holds the class in column 1 and NRIC, index and name in 3 to 5.
''' </summary>
Public Class StudentListForm
    Inherits Form

    Friend ReadOnly ImportListView As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}

    Public Sub New()
        Name = "frmSStudList"
        Controls.Add(ImportListView)
    End Sub
End Class

''' <summary>
''' The class student list ("frmStudList"): NRIC, index and name sit in columns 2 to 4.
''' </summary>
Public Class StudentListForm2
    Inherits StudentListForm

    Public Sub New()
        Name = "frmStudList"
    End Sub
End Class
