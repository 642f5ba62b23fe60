''' <summary>
''' The "Manage Class" dialog ClassManagementForm opens beside itself for the selected tree node,
''' whose text lblCategory shows.
''' </summary>
Public Class ManageClassDialog
    Inherits Form

    Friend ReadOnly lblCategory As New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft}

    Public Sub New()
        Text = "Manage Class"
        ClientSize = New Size(360, 120)
        Controls.Add(lblCategory)
    End Sub
End Class
