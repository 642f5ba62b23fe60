' Lets the user install a license file. On load, any license text is copied to the clipboard. The
' install button picks a .lic file and copies it into the startup folder under the
' MSGothic.DS3001_lic name, overwriting any existing file. Then it reports the result and closes
' the form.
Imports System.IO
Public Class frmPrompt

    Private Sub frmPrompt_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.AcceptButton = btnClose
        txtLic.SelectAll()
        ' Clearing first leaves the clipboard empty when there is no license text, since SetText
        ' rejects an empty string.
        Clipboard.Clear()
        If txtLic.Text.Length > 0 Then Clipboard.SetText(txtLic.Text)
    End Sub


    Private Sub btnInstall_Click(sender As System.Object, e As System.EventArgs) Handles btnInstall.Click
        Dim fileName As String = SelectFile()

        Try
            ' An empty name means the dialog was cancelled, so the form stays open.
            If fileName <> "" Then

                File.Copy(fileName, AppendSlash(Application.StartupPath) & MSGothic.DS3001_lic, True)
                MessageBox.Show(MSGothic.The_license_file_has_been_successfully_copied, _
                MSGothic.Success, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(MSGothic.Copying_Failed, MSGothic.Error_, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Public Function SelectFile() As String
        Dim filename As String = ""
        Dim ofd As OpenFileDialog

        'show file dialog
        ofd = New OpenFileDialog
        ofd.Filter = "License file (*.lic)|*.lic"
        ofd.FilterIndex = 1
        ofd.Title = "File Selection Dialog"

        ' Any result other than OK leaves the path empty.
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            filename = ofd.FileName
        End If

        ofd.Dispose()
        ofd = Nothing


        Return filename


    End Function

    Private Function AppendSlash(ByVal outType As String, Optional ByVal inType As String = "") As String

        ' A blank first argument is replaced by the second and given a MSGothic.Backslash ending;
        ' otherwise a MSGothic.Forwardslash ending is added unless already present.
        If Trim(outType) = "" Then
            outType = inType
            If Not outType.EndsWith(MSGothic.Backslash) Then outType = outType + MSGothic.Backslash1
        ElseIf Not outType.EndsWith(MSGothic.Forwardslash) Then
            outType = outType + MSGothic.Forwardslash1
        End If
        Return outType
    End Function

End Class
