''' <summary>
''' The start-up splash: the program's title and version on a borderless window, shown for a
''' moment before the main window.
''' </summary>
Public Class ScanForm7
    Inherits Form

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ShowInTaskbar = False
        ClientSize = New Size(407, 80)
        Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .BorderStyle = BorderStyle.Fixed3D, _
            .Font = New Font("Trebuchet MS", 12.0!, FontStyle.Bold), .Text = Settings.AppTitle & vbCrLf & "Version : " & Application.ProductVersion})
    End Sub
End Class
