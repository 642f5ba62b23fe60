Imports System.Reflection
Imports System.Windows.Forms

' The tests begin behind the licence check: MainModule.Main's licence check always refuses, so the
' fixture does what Main does once ValidLicense has passed. The program looks for its files beside
' itself (Application.StartupPath, here the test host's folder), so the data the build put beside
' the tests are copied there first.
Public Class ProgramFixture
    Public Shared ReadOnly Folder As String = Application.StartupPath & "/"

    Public Sub New()
        Dim source = AppDomain.CurrentDomain.BaseDirectory
        For Each name In {"TORRERO8my.mdb", "Sch.mdb", "rptSch.MDB", "TORRERO8Pro.INI", "DSLib8.dll", "TalmeLin.dll"}
            File.Copy(Path.Combine(source, name), Folder & name, True)
        Next
        Assert.True(Initialise())
        Assert.True(LoadModuleConfig(Settings.ModuleCode))
    End Sub

    Public Shared Function Initialise() As Boolean
        Try
            Return CBool(GetType(MainModule).GetMethod("Initialise", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing))
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class
