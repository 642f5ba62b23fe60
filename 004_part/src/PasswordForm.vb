Public Class PasswordForm
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Me.Close()
    End Sub

    Private Sub frmLoginPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ReportMessage = ""
    End Sub

    ''' <summary>
    ''' Runs on every close, including the title bar, so the typed text is checked however the form
    ''' is dismissed. The password is the settings file's [MAIN] SupportPassword; without one, no
    ''' text opens the settings.
    ''' </summary>
    Private Sub frmLoginPassword_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ReportMessage = PasswordTextBox.Text
        If ReportMessage <> "" AndAlso ReportMessage = ReadIni("MAIN", "SupportPassword") Then
            TgParamForm.Show()
        End If
    End Sub
End Class
