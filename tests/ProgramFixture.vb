Imports System.Reflection
Imports System.Windows.Forms

' The tests begin behind the licence check: MainModule.Main's licence check always refuses, so the
' fixture does what Main does once ValidLicense has passed. The program looks for its files beside
' itself (Application.StartupPath, here the test host's folder), so the data the build put beside
' the tests are copied there first.
Public Class ProgramFixture
    Public Shared ReadOnly Folder As String = Application.StartupPath & "/"
    ' The scanner stand-in's hopper: the sheets it feeds.
    Public Shared ReadOnly Hopper As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Sheets") & "/"

    Public Sub New()
        Dim source = AppDomain.CurrentDomain.BaseDirectory
        For Each name In {"TORRERO8my.mdb", "Sch.mdb", "rptSch.MDB", "TORRERO8Pro.INI", "DSLib8.dll", "TalmeLin.dll"}
            File.Copy(Path.Combine(source, name), Folder & name, True)
        Next
        For Each name In {"Templates", "Icon", "MR"}
            FileIO.FileSystem.CopyDirectory(Path.Combine(source, name), Folder & name, True)
        Next
        Assert.True(Initialise())
        Assert.True(LoadModuleConfig(Settings.ModuleCode))
        LoggedIn()
    End Sub

    ' The program started again for a module (and a number of questions a form holds), as Main does.
    Public Shared Sub Start(pModule As String, Optional pMaxQn As String = Nothing)
        WriteIni("MAIN", "Module", pModule)
        If pMaxQn IsNot Nothing Then WriteIni("MAIN", "MaxQnOnForm", pMaxQn)
        MainDb.Close()
        Assert.True(Initialise())
        Assert.True(LoadModuleConfig(pModule))
        LoggedIn()
    End Sub

    ' A new main window, shown.
    Public Shared Function MainWindow() As MainForm
        Global.My.MyProject.Forms.MainForm = Nothing
        Dim m = Global.My.MyProject.Forms.MainForm
        m.Show()
        Return m
    End Function

    ' What Main sets up once the licence check and the log-in have passed, before the main window opens.
    Public Shared Sub LoggedIn()
        Dim n = Settings.MaxQuestionsPerForm
        Answers.Codes = New Short(133) {} : Answers.IsMarked = New Boolean(133) {}
        ClassInfo.Entries = New Collection : ClassInfo.Answers = New String(n) {} : ClassInfo.ExtraKeys = New String(2) {}
        ClassInfo.Options = New String(4) {} : ClassInfo.Columns = New String(2) {} : ClassInfo.Index = 0 : ClassInfo.Offset = 0 : ClassInfo.Pages = 1
        Questions.Ids = New Short(n) {} : Questions.LabelList = New String(n) {} : Questions.Keys = New String(n) {} : Questions.Notes = New String(n) {}
        Questions.ScoreA = New Single(n) {} : Questions.ScoreB = New Single(n) {} : Questions.ScoreC = New Single(n) {} : Questions.ScoreD = New Single(n) {}
        Questions.Buckets = New Integer(10) {}
        ScoreData.RawScores = New Integer(n) {} : ScoreData.Weights = New Single(n) {}
        PassPercent = ReadIni("STE", "PassPercent") : Settings.LoginUser = "admin"
        ScanControl.GetSystemControlSetting()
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
