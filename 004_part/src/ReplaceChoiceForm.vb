''' <summary>
''' Asks during a session import whether a student list that already exists is replaced: TXTNOTE
''' holds the question, and DR the answer (0 cancel the import, 1 replace, 2 keep the list).
''' </summary>
Public Class ReplaceChoiceForm
    Inherits Form

    Public ReadOnly TXTNOTE As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill}
    Public DR As Integer

    Public Sub New()
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        For Each choice As String In {"Cancel", "Keep", "Replace"}
            Dim b As New Button With {.Text = choice, .Tag = Array.IndexOf({"Cancel", "Replace", "Keep"}, choice)}
            AddHandler b.Click, Sub(s As Object, e As EventArgs)
                                    DR = CInt(CType(s, Button).Tag)
                                    Hide()
                                End Sub
            buttons.Controls.Add(b)
        Next
        Text = "Import Session"
        ClientSize = New Size(420, 180)
        StartPosition = FormStartPosition.CenterScreen
        ControlBox = False
        Controls.Add(TXTNOTE)
        Controls.Add(buttons)
    End Sub
End Class
