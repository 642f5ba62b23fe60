Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports DSLib8

' The licence check shows the DSLib8 forms and refuses; frmPrompt installs a licence file.
Public Class LicenceTests

    <Fact>
    Public Sub LicenceCheckShowsTheMachineCodeAndRefusesWhateverFileIsPresent()
        Dim licFile = Path.Combine(Application.StartupPath, "present.lic")
        IO.File.WriteAllText(licFile, "licence")
        Dim shown As New List(Of String)
        Dim authority As New MainClassLib()
        Dim token As String
        Try
            Using Watch(Sub(f)
                            shown.Add(f.GetType().Name & " " & Part(f, "txtLic").Text)
                            f.Close()
                        End Sub)
                token = authority.Prep()
            End Using
        Finally
            IO.File.Delete(licFile)
        End Try

        ' The installed file's name is a hidden (empty) resource, so no file present counts: frmPrompt shows too.
        Assert.Equal({"frmLicensePrompt " & token, "frmPrompt " & token}, shown)
        Assert.Equal("1000", authority.Allow(token))
        Assert.Equal("False", authority.Prepare(token))
    End Sub

    <Fact>
    Public Sub InstallCopiesThePickedFileToTheStartupFolder()
        Dim picked = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".lic")
        IO.File.WriteAllText(picked, "licence")
        Dim shown As New List(Of String)
        Dim prompt As New frmPrompt
        Using Watch(Sub(f)
                        shown.Add(f.GetType().Name)
                        If f Is prompt Then
                            CType(Part(f, "btnInstall"), Button).PerformClick()
                        ElseIf f.Text = "File Selection Dialog" Then
                            ' Mono's file dialog: type the path under "File name:", then Open.
                            f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = picked
                            CType(f.AcceptButton, Button).PerformClick()
                        Else
                            f.Close()
                        End If
                    End Sub)
            prompt.ShowDialog()
        End Using

        ' The file name resource is empty, so the destination is the start-up folder itself;
        ' Mono's File.Copy copies into a folder under the source's name, and the form reports success.
        Dim installed = Path.Combine(Application.StartupPath, Path.GetFileName(picked))
        Dim copied = If(IO.File.Exists(installed), IO.File.ReadAllText(installed), "")
        IO.File.Delete(installed)
        Assert.Equal({"frmPrompt", "DialogForm", "MessageBoxForm"}, shown)
        Assert.Equal("licence", copied)
        Assert.False(prompt.Visible)
    End Sub
End Class
