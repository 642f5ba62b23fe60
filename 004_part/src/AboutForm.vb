Public Class AboutForm

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TitleLabel.Text = MainModule.Settings.Text & vbLf & MainModule.Settings.Description

        VersionLabel.Text = "Version : " & Application.ProductVersion

        Dim schhhhhh As String

        If MainModule.Settings.TypeOfServer.Trim <> "" Then

            ' With more than one CR-separated line only the second is shown, trimmed: "X" & vbCr &
            ' " Y" shows "Y".
            If MainModule.Settings.TypeOfServer.Split(vbCr).Length > 1 Then
                schhhhhh = MainModule.Settings.TypeOfServer.Split(vbCr).GetValue(1).ToString.Trim
                SchoolLabel.Text = schhhhhh
            Else
                SchoolLabel.Text = MainModule.Settings.TypeOfServer
            End If

        Else
            SchoolLabel.Text = MainModule.Settings.AssemblyTitle

        End If


        ' Runs after the block above, so types "1" and "8" always show AssemblyTitle, whatever
        ' TypeOfServer holds.
        If MainModule.Settings.TypeOfTORRERO8 = "1" Or MainModule.Settings.TypeOfTORRERO8 = "8" Then
            SchoolLabel.Text = MainModule.Settings.AssemblyTitle
        End If


    End Sub

    Private Sub frmAbout_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.Close()
    End Sub

End Class
