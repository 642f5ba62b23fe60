''' <summary>
''' The connection of the report viewers to rptSch.MDB beside the program, whose PIndividual and
''' PTitle tables they show.
''' </summary>
Public Class DbConnectionSettings
    Implements IDisposable

    Public Property ConnectionString As String = ""

    Public Function getDBConnString() As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MainModule.EnsureTrailingSlash(Application.StartupPath) & "rptSch.MDB"
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
