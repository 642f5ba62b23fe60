Public Class PasswordForm
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Me.Close()
    End Sub

    Private Sub frmLoginPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ReportMessage = ""
    End Sub

    ''' <summary>
    ''' Runs on every close, including the title bar, so the typed text is checked however the form
    ''' is dismissed.
    ''' </summary>
    Private Sub frmLoginPassword_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ReportMessage = PasswordTextBox.Text
        If ReportMessage = "0407" Then
            TgParamForm.Show()
        End If
    End Sub
End Class
