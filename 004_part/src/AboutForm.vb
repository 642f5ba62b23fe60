''' <summary>
''' About dialog that fills its labels from MainModule.Settings on load: module name and title on
''' two lines, the product version, and an institution line picked by the rules below. Pressing OK
''' closes the form, and closing disposes it.
''' </summary>
Public Class AboutForm

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TitleLabel.Text = MainModule.Settings.ModuleName & vbLf & MainModule.Settings.ModuleTitle

        VersionLabel.Text = "Version : " & Application.ProductVersion

        Dim schhhhhh As String

        If MainModule.Settings.InstitutionName.Trim <> "" Then

            If MainModule.Settings.InstitutionName.Split(vbCr).Length > 1 Then
                ' With a multi-line name, only the second line is shown. For "X" & vbCrLf & "Y",
                ' splitting on vbCr leaves vbLf & "Y", which Trim reduces to "Y".
                schhhhhh = MainModule.Settings.InstitutionName.Split(vbCr).GetValue(1).ToString.Trim
                SchoolLabel.Text = schhhhhh
            Else
                SchoolLabel.Text = MainModule.Settings.InstitutionName
            End If

        Else
            ' A blank or whitespace-only institution name falls back to the assembly title.
            SchoolLabel.Text = My.Application.Info.Title

        End If


        ' Runs after the block above, so types "1" and "8" always show the assembly title, whatever
        ' InstitutionName holds.
        If MainModule.Settings.ModuleCode = "1" Or MainModule.Settings.ModuleCode = "8" Then
            SchoolLabel.Text = My.Application.Info.Title
        End If


    End Sub

    Private Sub frmAbout_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes on close, so the dialog can't be shown again from the same instance.
        MyBase.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.Close()
    End Sub

End Class
