''' <summary>
''' About dialog that fills its title and version labels on load and closes when OK is clicked.
''' </summary>
Public Class AboutForm2

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.Close()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' MainModule.Settings must already be set before this form loads, because the title is
        ' read from it here.
        Me.TitleLabel.Text = MainModule.Settings.AppTitle
        ' ProductVersion is read from the assembly's version metadata, so this label changes with
        ' the build version.
        Me.VersionLabel.Text = "Version : " & Application.ProductVersion
    End Sub

    Private Sub lblVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionLabel.Click

    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LicenseBox.Click

    End Sub
End Class
