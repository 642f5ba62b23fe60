' The licence authority's stand-in: there is no licence key here, so it shows the licence forms and always refuses.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Public Class MainClassLib

    ''' <summary>
    ''' Returns this machine's code after showing it in frmLicensePrompt, then in frmPrompt where no
    ''' licence file is installed beside the program.
    ''' </summary>
    Public Function Prep() As String
        Dim code As String
        Using sha As SHA1 = SHA1.Create()
            code = BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(Environment.MachineName & "\" & Environment.UserName)), 0, 8)
        End Using
        Using prompt As New frmLicensePrompt
            prompt.txtLic.Text = code
            prompt.ShowDialog()
        End Using
        If Not File.Exists(Path.Combine(Application.StartupPath, MSGothic.DS3001_lic)) Then
            Using prompt As New frmPrompt
                prompt.txtLic.Text = code
                prompt.ShowDialog()
            End Using
        End If
        Return code
    End Function

    ''' <summary>Always the deny code: no licence passes here.</summary>
    Public Function Allow(token As String) As String
        Return "1000"
    End Function

    ''' <summary>Always "False": there is no licence text to give.</summary>
    Public Function Prepare(token As String) As String
        Return "False"
    End Function
End Class
