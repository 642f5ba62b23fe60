''' <summary>
''' Dialog that copies the license text to the clipboard on load and, on button click, opens the
''' urlLic resource address with that text appended.
''' </summary>
Public Class frmLicensePrompt
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
    Private Sub ButtonLaunchURL_Click(sender As Object, e As EventArgs) Handles Button1.Click
        System.Diagnostics.Process.Start(My.Resources.urlLic & txtLic.Text)
    End Sub
    Private Sub frmLicensePrompt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtLic.SelectAll()
        Clipboard.Clear()
        ' SetText rejects an empty string, so an empty box leaves the clipboard cleared.
        If txtLic.Text.Length > 0 Then Clipboard.SetText(txtLic.Text)
    End Sub
End Class
