' Holds the application's shared state and runs startup. Main allows one running instance and
' checks the licence. It then calls Initialise, which reads the INI file into Settings, creates
' working folders and opens the main Access database. Next it loads the module row from the config
' database, asks for a login when that row requires one, sizes the shared answer and question
' arrays and runs the main form. Settings.IniPath and Settings.SlogMode must be set before
' ReadIni, WriteIni or the loggers work as intended, so Initialise sets the paths and calls
' Slog_checking first. Log lines go to a daily file and, in "TrueA" mode, to a per-run file that
' is deleted at normal exit; lines can be encrypted and restored later by DecryptLogFile.
#Region "Imports"

Imports ADODB
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

Imports Scantools = ScanToolsPlusLink

#End Region

Module MainModule

#Region "Declaration"
    Public CurrentSession As Scantools.SessionInfo
    Public ActiveScanner As Scantools.Scanner
    Public ScannerHardware As Scantools.HardwareConfig
    ''' <summary>
    ''' Created only briefly by CheckSTPLinkRuntime, to prove that the scanning runtime component
    ''' can be instantiated; it is Nothing the rest of the time.
    ''' </summary>
    Private WithEvents StpManager As Scantools.ScanningManager
    Public IsLicensed As Boolean
    Public IsInitialised As Boolean
    Public ExcelApp As Object

    ''' <summary>
    ''' Scan status values: Idle is 0 and the others use 2 to 9, with no status 1.
    ''' </summary>
    Public Const ScanStatusIdle As Short = 0
    Public Const ScanStatusDone As Short = 8
    Public Const ScanStatusReading As Short = 2
    Public Const ScanStatusError As Short = 9
    Public Const ScanStatusPaused As Short = 7
    Public Const ScanStatusChecking As Short = 3
    Public Const ScanStatusSaved As Short = 4
    Public Const ScanStatusExported As Short = 5
    Public Const ScanStatusRejected As Short = 6
    Public Const ReportPageNone As Short = 0
    Public Const ScanMenuNone As Short = 0
    Public Const ScanMenuFirst As Short = 1
    Public Const ScanMenuSecond As Short = 2
    Public Const ScanMenuThird As Short = 3
    Public Const ScanMenuFourth As Short = 4
    Public Const ScanMenuFifth As Short = 5
    Public Const ScanMenuSixth As Short = 6
    Public Const ReportLevelFour As Short = 4
    Public Const ReportLevelNone As Short = 0
    Public Const ReportLevelOne As Short = 1
    Public Const ReportLevelTwo As Short = 2
    Public Const ReportLevelThree As Short = 3
    Public Const ReportLevelFive As Short = 4
    Public Const ReportLevelSix As Short = 5
    Public Const ReportLevelSeven As Short = 6
    Public Const ReportLevelEight As Short = 7
    Public Const ExitCodeOk As Short = 0
    Public Const ExitCodeWarning As Short = 1
    ''' <summary>
    ''' Error codes take the contiguous range 127 to 133.
    ''' </summary>
    Public Const ErrorCodeNoScanner As Short = 127
    Public Const ErrorCodeNoDatabase As Short = 128
    Public Const ErrorCodeNoLicense As Short = 129
    Public Const ErrorCodeBadPath As Short = 130
    Public Const ErrorCodeBadFormat As Short = 131
    Public Const ErrorCodeTimeout As Short = 132
    Public Const ErrorCodeUnknown As Short = 133

    Public IsDbReady As Boolean
    Public IsCfgReady As Boolean
    Public ModuleList As Collection
    Public ClassList As Collection
    Public Settings As AppSettings
    Public ClassInfo As ClassSettings
    Public Questions As QuestionTable
    Public ExamDetails As ExamInfo
    Public Labels As ReportLabels
    Public Answers As AnswerState
    Public IsFirstRun As Boolean
    Public ScanOutputFolder As String
    Public IsDebugMode As Boolean
    Public IsTrainingMode As Boolean
    Public ShowAlerts As Boolean
    Public IsLoggingOn As Boolean
    Public IsTimed As Boolean
    Public ScoreData As ColumnData
    Public Statistics As ItemStatistics
    Public ActiveClasses As Collection
    Public IsDirty As Boolean
    Public SessionToken As Object
    Public LoginName As String
    Public OmrFolder As String
    ''' <summary>
    ''' One-shot flag. The exception overload of LogMessage sets it so that the one-argument
    ''' overload encrypts that single line. The two-argument overload also clears it after writing.
    ''' </summary>
    Private EncryptNextLog As Boolean
    ''' <summary>
    ''' Re-entry guard for WriteSupportLog's error path. That path calls LogMessage, and a failure
    ''' inside LogMessage calls WriteSupportLog again.
    ''' </summary>
    Private SupportLogBusy As Boolean
    Public ReportDate As String
    Public EvcSetting As String
    Public PassPercent As String
    ''' <summary>
    ''' Readfile_INI rebuilds these at the start of every Encrypt and Decrypt call, so they stay
    ''' Nothing until the first such call.
    ''' </summary>
    Private TextEncoding As UTF8Encoding
    Private Encryptor As ICryptoTransform
    Private Decryptor As ICryptoTransform

    ''' <summary>
    ''' INI access uses the ANSI Win32 profile functions, so characters in values are converted
    ''' through the system code page on both read and write.
    ''' </summary>
    Private Declare Ansi Function GetPrivateProfileString Lib "kernel32.dll" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Ansi Function WritePrivateProfileString Lib "kernel32.dll" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Blocks the calling thread; Main uses it to hold the splash form on screen with no message
    ''' loop running.
    ''' </summary>
    Public Declare Ansi Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    ''' <summary>
    ''' Takes the product name from 9 characters after the first "(". With "(" at index 10 the text
    ''' starts at index 19; with no "(" IndexOf gives -1 and the text starts at index 8. It is
    ''' evaluated when the module first initialises.
    ''' </summary>
    Public ProductTitle As String = Application.ProductName.Substring(Application.ProductName.IndexOf("(") + 9)
    Public FormPath As String = ""
    Public ImageRoot As String = ""
    Public TempRoot As String = ""
    Public ArchiveRoot As String = ""
    Public BackupRoot As String = ""
    ''' <summary>
    ''' Both connections are created closed. ConnectDatabase opens MainDb once during Initialise,
    ''' while LoadModuleConfig closes and reopens ConfigDb on every call.
    ''' </summary>
    Public MainDb As Connection = New Connection()
    Public ConfigDb As Connection = New Connection()
    ''' <summary>
    ''' Created when the module initialises. This module calls checkRunAsAdmin,
    ''' GetSystemControlSetting and CodeName on ScanControl.
    ''' </summary>
    Public ScanControl As New ExamDatabase4()
    Public ReportEngineInstance As New ExamDatabase2()
    Public ExportEngineInstance As New DatabaseManager()
    Public PrintEngineInstance As New ExamDatabase3()
    ''' <summary>
    ''' The log paths are fixed from the clock when the module initialises. A run that continues
    ''' past midnight keeps writing to the file of the day it started. The folder is
    ''' startup\log\yyyy\ and the daily file is named yyyy_MM_dd.log.
    ''' </summary>
    Private LogFolderPath As String = Application.StartupPath & "\log\" & Format(Now.Year, "0000") & "\"
    Private DailyLogPath As String = LogFolderPath & Format(Now.Year, "0000") & "_" & Format(Now.Month, "00") & "_" & Format(Now.Day, "00") & ".log"
    ''' <summary>
    ''' Per-run file named AQLyyyy_MM_dd.log. Slog_checking swaps in a numbered variant when this
    ''' name is already taken.
    ''' </summary>
    Public AqLogPath As String = LogFolderPath & "AQL" & Format(Now.Year, "0000") & "_" & Format(Now.Month, "00") & "_" & Format(Now.Day, "00") & ".log"
    Public IsLogEnabled As Boolean = True
    Public EnablePdf As String = ""
    Public ReportMessage As String = ""
#End Region

    <STAThread()>
    Public Sub Main()
        ' startForm starts as a plain Form so that the cleanup at the end of Main has something to
        ' close on paths that never create the splash form.
        Dim startForm As Form = New Form()
        Dim licence As String = ""
        Dim loginDialog As LoginForm
        Dim isValid As Boolean = True
        ' Any other process with the same process name blocks startup, whichever user or session
        ' owns it.
        If Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Length > 1 Then
            MessageBox.Show("Another Instance of This Application Already Running" & vbCrLf & "Multiple Instances Forbidden", "Application Errors", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        Else
            ' ValidLicense ends the whole process on any refusal or error, so reaching the next
            ' line means licence text came back. Main needs that text later for the institution
            ' name.
            licence = ValidLicense()
            If Initialise() Then
                ' Empty licence text skips all remaining startup without a message and falls
                ' through to the cleanup at the end.
                If licence.Trim() <> "" Then
                    ' LoadModuleConfig supplies LoginScreen and the other module fields used
                    ' below. Without its row Main cannot continue, so it exits here.
                    If Not LoadModuleConfig(Settings.ModuleCode) Then
                        MessageBox.Show("Module loading error encounterred and program aborted, please contact system administrator.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        LogMessage("MB:---Module loading error encounterred and program aborted, please contact system administrator.")
                        Application.Exit()
                        Return
                    End If
                    ' The dialog repeats until the credentials pass or the user cancels.
                    ' Cancelling leaves isValid False, so the rest of Main is skipped and the main
                    ' form never runs. The same dialog instance is reused on each pass and closed
                    ' once after the loop.
                    If Settings.LoginScreen Then
                        isValid = False
                        loginDialog = New LoginForm()
                        While Not isValid
                            With loginDialog
                                .ShowDialog()
                                If .Cancelled Then
                                    Exit While
                                End If
                                Dim auth As New UserAuthentication()
                                isValid = auth.FuncLoginValid(.UserId, .Password)
                                If Not isValid Then
                                    MessageBox.Show("Invalid Login", "User Login", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                                    LogMessage("MB:mm:  --Invalid Login")
                                Else
                                    ' The trimmed user id becomes the global LoginName only after
                                    ' a successful check.
                                    LoginName = .UserId.Trim()
                                End If
                            End With
                        End While
                        loginDialog.Close()
                        loginDialog = Nothing
                    Else
                        isValid = True
                    End If
                    If isValid Then
                        ' Module 12 uses a fixed institution name. Every other module takes the
                        ' licence text before its first colon, so "ABC School:xyz" gives "ABC
                        ' School".
                        If Settings.ModuleCode = "12" Then
                            Settings.InstitutionName = "Technical Training Centre"
                        Else
                            Settings.InstitutionName = Left(licence, InStr(licence, ":", CompareMethod.Text) - 1)
                        End If
                        With Answers
                            ' An upper bound of 133 gives 134 slots, indexed 0 to 133. Module 11
                            ' replaces them with 43 slots below.
                            .Codes = New Short(133) {}
                            .IsMarked = New Boolean(133) {}
                        End With
                        With ClassInfo
                            .Entries = New Collection()
                            ' The upper bound equals MaxQuestionsPerForm, so the default of 60
                            ' gives 61 slots (0 to 60).
                            .Answers = New String(Settings.MaxQuestionsPerForm) {}
                            .ExtraKeys = New String(2) {}
                            .Index = 0
                            .Offset = 0
                            .Pages = 1
                        End With
                        ' Module 11 uses smaller arrays: two extra keys, five options and 43
                        ' answer and mark slots.
                        If Settings.ModuleCode.Trim() = "11" Then
                            ClassInfo.ExtraKeys = New String(1) {}
                            ClassInfo.Options = New String(4) {}
                            Answers.Codes = New Short(42) {}
                            Answers.IsMarked = New Boolean(42) {}
                        End If
                        ' Module 12 also requires a pass percentage in the STE section. If it is
                        ' blank or outside 0 to 100, Main shows a message and leaves before any
                        ' form runs, and the splash-form cleanup is skipped.
                        If Settings.ModuleCode.Trim() = "12" Then
                            ClassInfo.Answers = New String(200) {}
                            ClassInfo.Columns = New String(2) {}
                            ExamDetails.Teachers = New String(2) {}
                            With Questions
                                .Ids = New Short(200) {}
                                .LabelList = New String(200) {}
                                .ScoreA = New Single(200) {}
                                .ScoreB = New Single(200) {}
                                .ScoreC = New Single(200) {}
                                .ScoreD = New Single(200) {}
                            End With
                            PassPercent = ReadIni("STE", "PassPercent").Trim()
                            If PassPercent = "" Then
                                MsgBox("Please check Pass Percentage . Unable find PassPercentage ", MsgBoxStyle.OkOnly)
                                Exit Sub
                            End If
                            ' Val reads only a leading number, so "75%" gives 75 and passes. Text
                            ' with no leading number gives 0, which is inside the range.
                            If Val(PassPercent) < 0 Or Val(PassPercent) > 100 Then
                                MsgBox("Please check Pass Percentage . current Pass Percentage is : " & PassPercent, MsgBoxStyle.OkOnly)
                                Exit Sub
                            End If
                        End If
                        ' These question arrays are sized from MaxQuestionsPerForm with an
                        ' inclusive upper bound. Buckets gets 11 slots (0 to 10) for every module.
                        With Questions
                            .Ids = New Short(Settings.MaxQuestionsPerForm) {}
                            .LabelList = New String(Settings.MaxQuestionsPerForm) {}
                            .ScoreA = New Single(Settings.MaxQuestionsPerForm) {}
                            .ScoreB = New Single(Settings.MaxQuestionsPerForm) {}
                            .ScoreC = New Single(Settings.MaxQuestionsPerForm) {}
                            .ScoreD = New Single(Settings.MaxQuestionsPerForm) {}
                            .Keys = New String(Settings.MaxQuestionsPerForm) {}
                            .Notes = New String(Settings.MaxQuestionsPerForm) {}
                            .Buckets = New Integer(10) {}
                        End With
                        With ScoreData
                            .RawScores = New Integer(Settings.MaxQuestionsPerForm) {}
                            .Weights = New Single(Settings.MaxQuestionsPerForm) {}
                        End With
                        ' Modules "1" and "8" start with ReportForm; every other module starts
                        ' with ScanForm7. `And` evaluates both comparisons, and both must differ
                        ' for the scan form to be chosen.
                        If Settings.ModuleCode.Trim() <> "1" And Settings.ModuleCode.Trim() <> "8" Then
                            startForm = New ScanForm7()
                        Else
                            startForm = New ReportForm()
                        End If
                        With Settings
                            ' A blank DefaultResponseType falls back to "N" and is saved to the
                            ' INI so later runs read it. ResponseType starts from that default.
                            .DefaultResponseType = ReadIni("MAIN", "DefaultResponseType").Trim()
                            If .DefaultResponseType = "" Then
                                .DefaultResponseType = "N"
                                WriteIni("MAIN", "DefaultResponseType", .DefaultResponseType)
                            End If
                            .ResponseType = .DefaultResponseType
                        End With
                        If Settings.ModuleCode.Trim() = "11" Then
                            ' Module 11 fixes the login user name whether or not a login screen
                            ' ran.
                            Settings.LoginUser = "admin"
                        End If
                        ' The start form acts as a splash. Refresh paints it because no message
                        ' loop runs yet, Sleep holds it for 1.5 seconds, and it is closed before
                        ' Application.Run starts the main form.
                        With startForm
                            .Show()
                            .Refresh()
                            Sleep(1500)
                            .Close()
                        End With
                        startForm = Nothing
                        ScanControl.GetSystemControlSetting()
                        ' These two calls build one log line. The first writes plain text ending
                        ' in "|*" with no newline. The second appends the encrypted user name and
                        ' ends the line. DecryptLogFile later splits such lines at "|*" and
                        ' decrypts only the tail.
                        LogMessage("Application Opened Successfully. Scanner Model>>" & Settings.ScannerModel & ". OS|*", False)
                        LogMessage(Environment.UserName, True)
                        ' Application.Run blocks until the main form closes. The lines after it
                        ' run only on a normal shutdown, which is when the per-run AQ log is
                        ' removed.
                        Application.Run(My.Forms.MainForm)
                        LogMessage("Application closed******************************************************************* " & vbCrLf)
                        delete_AQlogFile()
                    End If
                End If
            Else
                ' Initialise has already shown its own specific message; this one confirms that
                ' the application stops.
                MessageBox.Show("System Initialisation Failed !!!" & vbCrLf & "Application Aborted.", "Application Errors", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            End If
        End If
        ' Closes whatever form startForm still refers to on paths that leave early.
        If startForm IsNot Nothing Then
            startForm.Close()
            startForm = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Builds Settings from the INI file and prepares folders and the database. It returns False in
    ''' four cases: the scanning runtime cannot be created, a working folder cannot be made,
    ''' settings still fail validation after the settings dialog, or the database will not open.
    ''' Many blank keys get a default written back, so the next run reads an explicit value.
    ''' </summary>
    Private Function Initialise() As Boolean
        Dim frmSetting As New SettingsForm()
        Dim frmSetting4 As New SettingsForm4()
        Dim result As Boolean
        Dim isOk As Boolean = True
        Dim programFiles As String
        Try
            ' Creating the scanning manager is the runtime check. An exception here means the
            ' component cannot be created, and the rest of Initialise is skipped.
            CheckSTPLinkRuntime()
        Catch ex As Exception
            MessageBox.Show("Unable to Detect Scanning Runtime" & vbCrLf & "This could be due to software module missing or not installed!" & vbCrLf & "Re-install the application and try again", "Runtime Errors", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            isOk = False
        End Try
        If isOk Then
            With Settings
                .AppTitle = "OMR Scanning Application "
                ' AppFolder ends in a backslash, so the INI, database and log paths below are
                ' built by plain concatenation.
                .AppFolder = EnsureTrailingSlash(Application.StartupPath)
                .LogFolder = EnsureTrailingSlash(.AppFolder & "Log")
                .IniPath = .AppFolder & "TORRERO8Pro.INI"
                .DatabasePath = .AppFolder & "TORRERO8my.mdb"
                ' Slog_checking needs IniPath, set just above, to read the log mode. It must run
                ' before the first LogMessage so that SlogMode is known and the log folder and
                ' daily file exist.
                Slog_checking()
                LogMessage(ProductTitle & "  ******************************************************************************************")
                ' Resetting runs before the INI keys below are read, so any External entries it
                ' writes into the INI take effect in this same run.
                Resetting()
                .ModuleCode = ReadIni("MAIN", "Module").Trim()
                .ConfigDbPath = .AppFolder & "Sch.mdb"
                .ApplicationId = ReadIni("MAIN", "ApplicationID").Trim()
                .IsAdmin = ScanControl.checkRunAsAdmin()
                ' Val of a blank value is 0, and the blank test that follows replaces it. Module
                ' 12 defaults to 200 questions per form and every other module to 60; the default
                ' is then saved.
                .MaxQuestionsPerForm = CShort(Val(ReadIni("MAIN", "MaxQnOnForm").Trim()))
                If ReadIni("MAIN", "MaxQnOnForm").Trim() = "" Then
                    If .ModuleCode = "12" Then
                        WriteIni("MAIN", "MaxQnOnForm", "200")
                        .MaxQuestionsPerForm = 200
                    Else
                        WriteIni("MAIN", "MaxQnOnForm", "60")
                        .MaxQuestionsPerForm = 60
                    End If
                End If
                ' Written only in the debug-capable log modes (True+ or TrueA); see WriteDebugLog.
                WriteDebugLog("Mod -" & Settings.ModuleCode.Trim() & " + *****altDB Yes or No ")
                ' Only modules 10, 11 and 12 honour AltDB = "Y". AltDBName is a file name without
                ' extension in the app folder, so "Term2" gives AppFolder\Term2.mdb. A blank name
                ' keeps the default database.
                If (Settings.ModuleCode.Trim() = "10" Or Settings.ModuleCode.Trim() = "11" Or Settings.ModuleCode.Trim() = "12") AndAlso ReadIni("MAIN", "AltDB").Trim() = "Y" Then
                    Dim altName As String = ReadIni("MAIN", "AltDBName").Trim()
                    If altName <> "" Then
                        .DatabasePath = .AppFolder & altName & ".mdb"
                    End If
                End If
                If Not FolderExists(.LogFolder) Then
                    Directory.CreateDirectory(.LogFolder)
                End If
                ' The image, report and data folders each come from an INI key or default to a
                ' folder under the app folder. Each is created when missing and written back, so
                ' after this block the INI holds the resolved path. Any exception here ends
                ' Initialise with False.
                Try
                    .ImageFolder = ""
                    If ReadIni("MAIN", "ImageStorePath").Trim() <> "" Then
                        .ImageFolder = EnsureTrailingSlash(ReadIni("MAIN", "ImageStorePath"))
                    Else
                        .ImageFolder = EnsureTrailingSlash(.AppFolder & "Images")
                    End If
                    If Not FolderExists(.ImageFolder) Then
                        Directory.CreateDirectory(.ImageFolder)
                    End If
                    WriteIni("MAIN", "ImageStorePath", .ImageFolder)
                    ' The temp folder sits inside the image folder: D:\Img\ gives D:\Img\Temp\.
                    ' Trim applies only to the literal.
                    .TempFolder = EnsureTrailingSlash(.ImageFolder) & "Temp\".Trim()
                    If Not FolderExists(.TempFolder) Then
                        Directory.CreateDirectory(.TempFolder)
                    End If
                    .ReportFolder = ""
                    If ReadIni("MAIN", "ReportPath").Trim() <> "" Then
                        .ReportFolder = EnsureTrailingSlash(ReadIni("MAIN", "ReportPath"))
                    Else
                        .ReportFolder = EnsureTrailingSlash(.AppFolder & "Reports")
                    End If
                    If Not FolderExists(.ReportFolder) Then
                        Directory.CreateDirectory(.ReportFolder)
                    End If
                    WriteIni("MAIN", "ReportPath", .ReportFolder)
                    .DataFolder = ""
                    If ReadIni("MAIN", "DataPath").Trim() <> "" Then
                        .DataFolder = EnsureTrailingSlash(ReadIni("MAIN", "DataPath"))
                    Else
                        .DataFolder = EnsureTrailingSlash(.AppFolder & "Data")
                    End If
                    If Not FolderExists(.DataFolder) Then
                        Directory.CreateDirectory(.DataFolder)
                    End If
                    WriteIni("MAIN", "DataPath", .DataFolder)
                    .IconPath = Path.Combine(Application.StartupPath, "Icon") & Path.DirectorySeparatorChar
                Catch ex As Exception
                    MessageBox.Show("Application paths creation Error. Please check With system administrator.", "Runtime Errors", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    LogMessage("-@- MB:mm:I: App paths creation Error.", ex, True)
                    isOk = False
                    result = isOk
                    Return result
                End Try
                ' A blank student number type becomes "R" and is saved. The same check runs again
                ' further down.
                .DefaultStudNoType = ReadIni("MAIN", "DefaultStudNoType").Trim()
                If .DefaultStudNoType = "" Then
                    WriteIni("MAIN", "DefaultStudNoType", "R")
                    .DefaultStudNoType = "R"
                End If
                ' A blank value becomes True and is saved. Any other value must read "True" or
                ' "False" in any case for Convert.ToBoolean; other text throws, and Initialise has
                ' no handler around this line.
                If ReadIni("MAIN", "DefaultBypassBlank").Trim() = "" Then
                    WriteIni("MAIN", "DefaultBypassBlank", "True")
                    .DefaultBypassBlank = True
                Else
                    .DefaultBypassBlank = Convert.ToBoolean(ReadIni("MAIN", "DefaultBypassBlank"))
                End If
                ' TrimNric is True only for "true" in any letter case. Every other value, blank
                ' included, gives False and nothing is written.
                If ReadIni("MAIN", "TrimNRIC").Trim().ToLower() = "true" Then
                    .TrimNric = True
                Else
                    .TrimNric = False
                End If
                ' When ProgramFilesFolder is blank, the program files root is detected and four
                ' scanning runtime paths under it are written to the STPLink83 section. Once the
                ' key is set, those paths are left as the user edits them.
                If ReadIni("MAIN", "ProgramFilesFolder").Trim().Length = 0 Then
                    programFiles = EnsureTrailingSlash(GetProgramFilesPath())
                    WriteIni("MAIN", "ProgramFilesFolder", programFiles)
                    WriteIni("STPLink83", "STPAppPath", programFiles & "Scantron\ScanTools Plus\Applications")
                    WriteIni("STPLink83", "STPProgramPath", programFiles & "Scantron\ScanTools Plus")
                    WriteIni("STPLink83", "STPProfilesPath", programFiles & "Scantron\ScanTools Plus\Profiles")
                    WriteIni("STPLink83", "STPDataPath", programFiles & "Scantron\ScanTools Plus\Data Files")
                End If
                .SchoolLevelPrefix = ReadIni("MAIN", "SchoolLevelPrefix")
                .SchoolClassPrefix = ReadIni("MAIN", "SchoolClassPrefix")
                .ProductKey = "YOUR_PRODUCT_KEY"
                ' IIf evaluates both branches, so ReadIni runs twice per key. A blank value stays
                ' blank and a non-blank one gains a trailing backslash; ValidateSettings tests
                ' these results.
                .AppNumber = CStr(IIf(ReadIni("STPLink83", "STPAppNum") = "", "", ReadIni("STPLink83", "STPAppNum")))
                .ProgramPath = CStr(IIf(ReadIni("STPLink83", "STPProgramPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPProgramPath"))))
                .AppPath = CStr(IIf(ReadIni("STPLink83", "STPAppPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPAppPath"))))
                .DataFilesPath = CStr(IIf(ReadIni("STPLink83", "STPDataPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPDataPath"))))
                .ProfilesPath = CStr(IIf(ReadIni("STPLink83", "STPProfilesPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPProfilesPath"))))
                .ImagePath = CStr(IIf(ReadIni("STPLink83", "STPImagePath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPImagePath"))))
                ' The scanner model string is compared verbatim later, for example against the two
                ' document models used by module 8.
                .ScannerModel = ReadIni("SCANNER", "Model").Trim()
                .DefaultStudNoType = ReadIni("MAIN", "DefaultStudNoType").Trim()
                If .DefaultStudNoType = "" Then
                    WriteIni("MAIN", "DefaultStudNoType", "R")
                    .DefaultStudNoType = "R"
                End If
                ' The quartile bounds are stored on ClassInfo, not Settings. Val turns blank or
                ' non-numeric text into 0.
                ClassInfo.HighestQuartile = Val(ReadIni("MAIN", "HighestQuartile").Trim())
                ClassInfo.LowestQuartile = Val(ReadIni("MAIN", "LowestQuartile").Trim())
                ' A blank theme is saved as 0. Other text is read by Val, so "2x" gives 2.
                .MainLvwTheme = CInt(Val(ReadIni("MAIN", "MainLvwTheme").Trim()))
                If ReadIni("MAIN", "MainLvwTheme").Trim() = "" Then
                    WriteIni("MAIN", "MainLvwTheme", "0")
                    .MainLvwTheme = 0
                End If
                ' The numeric value is kept as text: " 3 " becomes "3", "abc" becomes "0", and a
                ' blank key is saved as "0".
                .UseVirtual = CStr(Val(ReadIni("MAIN", "UseVirtual").Trim()))
                If ReadIni("MAIN", "UseVirtual").Trim() = "" Then
                    WriteIni("MAIN", "UseVirtual", "0")
                    .UseVirtual = CStr(0)
                End If
                ' UseStdScan ends up "1" only when the INI holds exactly "1"; both branches
                ' overwrite the Val result from this line.
                .UseStdScan = CStr(Val(ReadIni("MAIN", "UseStdScan").Trim()))
                If ReadIni("MAIN", "UseStdScan").Trim() = "1" Then
                    .UseStdScan = CStr(1)
                Else
                    .UseStdScan = CStr(0)
                End If
                ' Blank or "0" gives the text "False" and "1" gives "True". Any other value leaves
                ' UseScanEdit as it was.
                If ReadIni("MAIN", "UseScanEdit").Trim() = "" Or ReadIni("MAIN", "UseScanEdit").Trim() = "0" Then
                    .UseScanEdit = CStr(False)
                ElseIf ReadIni("MAIN", "UseScanEdit").Trim() = "1" Then
                    .UseScanEdit = CStr(True)
                End If
                ' The mark-reading keys are only seeded with defaults when blank; this method does
                ' not load their values into Settings.
                If ReadIni("SCANNER", "UsePrimaryInd").Trim() = "" Then
                    WriteIni("SCANNER", "UsePrimaryInd", "1")
                End If
                If ReadIni("SCANNER", "PRIMarkThreshold").Trim() = "" Then
                    WriteIni("SCANNER", "PRIMarkThreshold", "8")
                End If
                If ReadIni("SCANNER", "PRIDiscriminationMargin").Trim() = "" Then
                    WriteIni("SCANNER", "PRIDiscriminationMargin", "MEDIUM")
                End If
                If ReadIni("SCANNER", "NONPRIMarkThreshold").Trim() = "" Then
                    WriteIni("SCANNER", "NONPRIMarkThreshold", "7")
                End If
                If ReadIni("SCANNER", "NONPRIDiscriminationMargin").Trim() = "" Then
                    WriteIni("SCANNER", "NONPRIDiscriminationMargin", "MEDIUM")
                End If
                ' These scanner keys are copied trimmed with no defaults, so a missing key becomes
                ' "".
                .Timeout = ReadIni("SCANNER", "Timeout").Trim()
                .DefaultImage = ReadIni("SCANNER", "DefaultImage").Trim()
                .FormFilename = ReadIni("SCANNER", "FormFilename").Trim()
                .ScanExPath = ReadIni("SCANNER", "ScanExPath").Trim()
                .ScanFilePath = ReadIni("SCANNER", "ScanFilePath").Trim()
                .ScanOutputPath = ReadIni("SCANNER", "ScanOutputPath").Trim()
                .ImportPath = ReadIni("SCANNER", "ImportPath").Trim()
                .OutputPath = ReadIni("SCANNER", "OutputPath").Trim()
                .ExPath = ReadIni("SCANNER", "ExPath").Trim()
                .DeviceNumber = ReadIni("SCANNER", "DeviceNumber").Trim()
                .MarkReaderThreshold = ReadIni("SCANNER", "MarkReaderThreshold").Trim()
                ' Only "true" or "false" in any case is accepted. Anything else, blank included,
                ' is overwritten with "False".
                If ReadIni("SCANNER", "BatchDebug").Trim().ToLower() = "false" Or ReadIni("SCANNER", "BatchDebug").Trim().ToLower() = "true" Then
                    .BatchDebug = Convert.ToBoolean(ReadIni("SCANNER", "BatchDebug").Trim())
                Else
                    WriteIni("SCANNER", "BatchDebug", "False")
                    .BatchDebug = False
                End If
                .DPI = ReadIni("SCANNER", "DPI").Trim()
                .FormName = ReadIni("SCANNER", "FormFilename").Trim()
                ' A blank activation key is rewritten as an empty entry so that it appears in the
                ' INI. Activated defaults to the text "False", not a Boolean.
                .MachineId = ReadIni("SCANNER", "MachnId").Trim()
                If .MachineId.Trim() = "" Then
                    WriteIni("SCANNER", "MachnId", "")
                    .MachineId = ""
                End If
                .ActivationKey = ReadIni("SCANNER", "ActvnKey").Trim()
                If .ActivationKey.Trim() = "" Then
                    WriteIni("SCANNER", "ActvnKey", "")
                    .ActivationKey = ""
                End If
                .ActivationMail = ReadIni("SCANNER", "ActvnMail").Trim()
                If .ActivationMail.Trim() = "" Then
                    WriteIni("SCANNER", "ActvnMail", "")
                    .ActivationMail = ""
                End If
                .ActivationDate = ReadIni("SCANNER", "ActvnDate").Trim()
                If .ActivationDate.Trim() = "" Then
                    WriteIni("SCANNER", "ActvnDate", "")
                    .ActivationDate = ""
                End If
                .Activated = ReadIni("SCANNER", "Activated").Trim()
                If .Activated.Trim() = "" Then
                    WriteIni("SCANNER", "Activated", "False")
                    .Activated = "False"
                End If
                ' Module 8 works from an OMR folder, built by joining the user profile path with
                ' "Documents". For the two document scanner models, FormName.frm is copied from
                ' the install's MR\Form folder, replacing an older copy. A missing source file, or
                ' any copy error, makes Initialise return False.
                If Settings.ModuleCode.Trim() = "8" Then
                    OmrFolder = EnsureTrailingSlash(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Documents")) & "OMR"
                    If Settings.ScannerModel.Trim() = "Document - Import" Or Settings.ScannerModel.Trim() = "Document - Scan" Then
                        Try
                            Directory.CreateDirectory(OmrFolder & "\Form")
                            Dim formFile As New FileInfo(EnsureTrailingSlash(Application.StartupPath) & "MR\Form\" & Settings.FormName & ".frm")
                            If formFile.Exists Then
                                formFile.CopyTo(OmrFolder & "\Form\" & Settings.FormName & ".frm", True)
                            Else
                                MessageBox.Show("Frm file Is missing. Please contact your System Administrator.")
                                WriteSupportLog("Frm file Is missing For copy To OMR directory.")
                                LogMessage("MB:mm:Frm file Is missing For copy To OMR directory.")
                                isOk = False
                            End If
                            formFile = Nothing
                        Catch ex As Exception
                            LogMessage("-@- mm:I:", ex, True)
                            isOk = False
                        End Try
                    End If
                End If
                ' The default of 7 is written only when the key is missing. A non-numeric value, or
                ' one outside the Short range, throws here, and nothing catches it.
                If ReadIni("MAIN", "ImpStartIdx").Trim() = "" Then
                    WriteIni("MAIN", "ImpStartIdx", "7")
                End If
                Settings.ImpStartIdx = Convert.ToInt16(ReadIni("MAIN", "ImpStartIdx").Trim())
                Settings.RegNoIdx = ReadIni("MAIN", "RegNoIdx").Trim()
                Settings.StudNameIdx = ReadIni("MAIN", "StudNameIdx").Trim()
                Settings.StudIdIdx = ReadIni("MAIN", "StudIdIdx").Trim()
                Settings.StudClassIdx = ReadIni("MAIN", "StudClassIdx").Trim()
                ' Students pasted into an enhanced virtual session come from a class's student list: by class, no subject group.
                Settings.StudListBy = "Class"
                Settings.SubjListBy = ""
                ' A blank page size is saved as 1000. Val turns non-numeric text into 0.
                Settings.StulstPageSize = CInt(Val(ReadIni("MAIN", "StulstPageSize").Trim()))
                If ReadIni("MAIN", "StulstPageSize").Trim() = "" Then
                    WriteIni("MAIN", "StulstPageSize", "1000")
                    .StulstPageSize = 1000
                End If
                ' If settings fail, the matching dialog opens once (SettingsForm4 for module 12,
                ' SettingsForm otherwise) and validation runs again; a second failure fails
                ' Initialise. The data files and profiles folders are created only when the first
                ' validation passes.
                If ValidateSettings() Then
                    If Not FolderExists(.DataFilesPath) Then
                        Directory.CreateDirectory(.DataFilesPath)
                    End If
                    If Not FolderExists(.ProfilesPath) Then
                        Directory.CreateDirectory(.ProfilesPath)
                    End If
                ElseIf Settings.ModuleCode.Trim() = "12" Then
                    Dim settingsDialog4 As New SettingsForm4()
                    settingsDialog4.ShowDialog()
                    settingsDialog4.Close()
                    If Not ValidateSettings() Then
                        isOk = False
                    End If
                Else
                    Dim settingsDialog As New SettingsForm()
                    settingsDialog.ShowDialog()
                    settingsDialog.Close()
                    If Not ValidateSettings() Then
                        isOk = False
                    End If
                End If
                ' The database is opened only when every earlier step succeeded, so its connection
                ' message never stacks on an earlier failure.
                If isOk AndAlso Not ConnectDatabase() Then
                    isOk = False
                End If
            End With
        End If
        result = isOk
        Return result
    End Function

    ''' <summary>
    ''' Appends a backslash when the path lacks one, so "C:\Data" gives "C:\Data\". A path already
    ''' ending in a backslash comes back trimmed. The argument is ByRef but is never assigned.
    ''' </summary>
    Public Function EnsureTrailingSlash(ByRef pFULLPATH As String) As String
        Dim result As String = pFULLPATH.Trim()
        If Not pFULLPATH.EndsWith("\") Then
            result = pFULLPATH & "\"
        End If
        Return result
    End Function

    ''' <summary>
    ''' Shows the form modally, then closes and disposes it, so the caller must not reuse that form
    ''' object. Setting the parameter to Nothing affects only this method's copy.
    ''' </summary>
    Public Sub ShowFormModal(pFORM As Form)
        With pFORM
            .ShowDialog()
            .Close()
            .Dispose()
        End With
        pFORM = Nothing
    End Sub

    ''' <summary>
    ''' Returns CInt of a Boolean. An even number gives -1, with all bits set, and an odd number
    ''' gives 0. Negative odd numbers have Mod 2 = -1 and also give 0.
    ''' </summary>
    Public Function ParityMask(pNUMBER As Integer) As Integer
        Dim isEven As Boolean = False
        If pNUMBER Mod 2 = 0 Then
            isEven = True
        End If
        Return CInt(isEven)
    End Function

    ''' <summary>
    ''' Opens MainDb through the Jet 4.0 provider. Modules 10, 11 and 12 use one database password
    ''' and all other modules another. The cursor location is set to client before Open so
    ''' recordsets on this connection use client cursors. Any failure, including a second Open on an
    ''' open connection, shows a message and returns False.
    ''' </summary>
    Public Function ConnectDatabase() As Boolean
        Dim result As Boolean = False
        Try
            With MainDb
                .CursorLocation = CursorLocationEnum.adUseClient
                LogMessage("DB :--  " & Settings.DatabasePath)
                If Settings.ModuleCode.Trim() = "10" Or Settings.ModuleCode.Trim() = "11" Or Settings.ModuleCode.Trim() = "12" Then
                    .Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Settings.DatabasePath & ";Jet OLEDB:Database Password=YOUR_MODULE_DB_PASSWORD;", "", "", -1)
                Else
                    .Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Settings.DatabasePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;", "", "", -1)
                End If
            End With
            result = True
        Catch ex As Exception
            MessageBox.Show("Database Not Connected !.. ", "Database Connection", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            WriteSupportLog("-@- Database Not Connected !.. " & ex.Message)
            LogMessage("-@- MB:mm:dBConnect:", ex, True)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Opens the caller's recordset on MainDb as an updatable keyset and leaves it open for the
    ''' caller. Returns True only when at least one row came back. An error is logged together with
    ''' the SQL and also gives False, so False does not tell an empty result from a failure.
    ''' </summary>
    Public Function RunQuery(ByRef padoRS As Recordset, pSQL As String) As Boolean
        Dim result As Boolean
        Try
            Dim found As Boolean = False
            padoRS.Open(pSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, -1)
            If Not padoRS.EOF Then
                found = True
            End If
            result = found
        Catch ex As Exception
            LogMessage("-@- mm: dBRunSQLQuery: ********Need attention  " & pSQL, True)
            LogMessage("", ex, True)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Reads one key from Settings.IniPath into a 1000-character buffer. A missing section or key
    ''' returns "" because the default passed in is empty. The API returns the copied length, and
    ''' Left drops the unused buffer; longer values are truncated to fit.
    ''' </summary>
    Public Function ReadIni(Section As String, Key As String) As String
        Dim length As Integer
        Dim buffer As New StringBuilder(1000)
        Dim value As String = ""
        Dim defaultValue As String = ""
        length = GetPrivateProfileString(Section, Key, defaultValue, buffer, buffer.Capacity, Settings.IniPath)
        If length > 0 Then
            value = Left(buffer.ToString(), length)
        End If
        Return value
    End Function

    ''' <summary>
    ''' Creates the section or key when missing. The API's return value is ignored, so a failed
    ''' write is silent.
    ''' </summary>
    Public Sub WriteIni(Section As String, Key As String, Value As String)
        WritePrivateProfileString(Section, Key, Value, Settings.IniPath)
    End Sub

    ''' <summary>
    ''' Creates a scanning manager and quits it at once, only to prove the component exists. Any
    ''' exception propagates to Initialise.
    ''' </summary>
    Private Sub CheckSTPLinkRuntime()
        StpManager = New Scantools.ScanningManager()
        StpManager.Quit()
        StpManager = Nothing
    End Sub

    ''' <summary>
    ''' Prefers the ProgramFiles(x86) environment variable, which exists on 64-bit Windows, and
    ''' falls back to the ProgramFiles special folder. On a 64-bit machine this returns the 32-bit
    ''' program files folder.
    ''' </summary>
    Public Function GetProgramFilesPath() As String
        Dim result As String = ""
        Dim programFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        Dim programFilesX86 As String = Environment.GetEnvironmentVariable("ProgramFiles(x86)")
        If programFilesX86 Is Nothing Then
            result = programFiles
        Else
            result = programFilesX86
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns everything up to and including the last backslash, so "C:\a\b.txt" gives "C:\a\".
    ''' With no backslash, LastIndexOf is -1, the length becomes 0 and the result is "".
    ''' </summary>
    Public Function GetFolderOf(pFullPath As String) As String
        Dim result As String
        Try
            result = pFullPath.Substring(0, pFullPath.LastIndexOf("\") + 1)
        Catch ex As Exception
            LogMessage("-@- mm:", ex, True)
            result = ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns the text after the last backslash, so "C:\a\b.txt" gives "b.txt". With no backslash
    ''' the whole string comes back. A null path throws inside the Try and gives "".
    ''' </summary>
    Public Function GetFileName(pPATH As String) As String
        Dim result As String
        Try
            result = pPATH.Substring(pPATH.LastIndexOf("\") + 1)
        Catch ex As Exception
            LogMessage("-@- mm:", ex, True)
            result = ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' True only when Directory.Exists confirms the folder. An empty or malformed path gives False.
    ''' </summary>
    Public Function FolderExists(pFOLDER As String) As Boolean
        Dim result As Boolean = False
        Try
            If Directory.Exists(pFOLDER) Then
                result = True
            End If
        Catch ex As Exception
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Folder browser rooted at the desktop and opened at the given folder. Returns "" on cancel or
    ''' when the chosen path is blank.
    ''' </summary>
    Public Function PickFolder(pDefaultFolder As String) As String
        Dim folderDialog As New FolderBrowserDialog()
        Dim result As String = ""
        With folderDialog
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = pDefaultFolder
            .Description = "Select The Folder"
            If .ShowDialog() = DialogResult.OK AndAlso .SelectedPath.Trim() <> "" Then
                result = .SelectedPath
            End If
        End With
        Return result
    End Function

    ''' <summary>
    ''' Same dialog without a caller-supplied start folder; returns "" on cancel.
    ''' </summary>
    Public Function PickFolder() As String
        Dim folderDialog As New FolderBrowserDialog()
        Dim result As String = ""
        With folderDialog
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = CStr(0)
            .Description = "Select The Folder"
            If .ShowDialog() = DialogResult.OK AndAlso .SelectedPath.Trim() <> "" Then
                result = .SelectedPath
            End If
        End With
        Return result
    End Function

    ''' <summary>
    ''' pFilterIndex picks the file list: 0 text, 1 CSV, 2 DIF, 3 Excel, 4 Excel/text/CSV, 5
    ''' Excel/text; each list ends with All files. Any other index leaves the filter empty.
    ''' FilterIndex 1 preselects the first type. The result is the full path, or "" on cancel.
    ''' </summary>
    Public Function PickExcelFile(pInitDir As String, pFilterIndex As Short) As String
        Dim result As String = ""
        Dim filter As String = ""
        Dim fileDialog As New OpenFileDialog()
        If pFilterIndex = 0 Then
            filter = "(*.txt)|*.txt|All files (*.*)|*.*"
        ElseIf pFilterIndex = 1 Then
            filter = "(*.csv)|*.csv|(*.txt)|*.txt|All files (*.*)|*.*"
        ElseIf pFilterIndex = 2 Then
            filter = "(*.dif)|*.dif|(*.txt)|*.txt|All files (*.*)|*.*"
        ElseIf pFilterIndex = 3 Then
            filter = "Excel Files (*.xls;*.xlsx)| *.xls; *.xlsx|All files (*.*)|*.*"
        ElseIf pFilterIndex = 4 Then
            filter = "Excel Files (*.xls;*.xlsx)| *.xls; *.xlsx|(*.txt)|*.txt|(*.csv)|*.csv|All files (*.*)|*.*"
        ElseIf pFilterIndex = 5 Then
            filter = "Excel Files (*.xls;*.xlsx)| *.xls; *.xlsx|(*.txt)|*.txt|All files (*.*)|*.*"
        End If
        With fileDialog
            .InitialDirectory = pInitDir
            .Filter = filter
            .FilterIndex = 1
            .Title = "File Selection Dialog"
            If .ShowDialog() = DialogResult.OK Then
                result = .FileName
            End If
            .Dispose()
        End With
        ' Lets pending window messages run, such as repainting the area the dialog covered, before
        ' the caller continues.
        Application.DoEvents()
        Return result
    End Function

    ''' <summary>
    ''' Excel-only variant with no starting folder; returns "" on cancel.
    ''' </summary>
    Public Function PickExcelFile() As String
        Dim result As String = ""
        Dim fileDialog As New OpenFileDialog()
        fileDialog.Filter = "Excel Files (*.xls;*.xlsx)| *.xls; *.xlsx|All files (*.*)|*.*"
        fileDialog.FilterIndex = 1
        fileDialog.Title = "File Selection Dialog"
        If fileDialog.ShowDialog() = DialogResult.OK Then
            result = fileDialog.FileName
        End If
        fileDialog.Dispose()
        fileDialog = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Takes the day from characters 1–2, the month from 4–5 and the year from the last four,
    ''' whatever separators are used. It returns "dd Mon yyyy" with the current culture's
    ''' abbreviated month name. Blank input, or input failing the range checks, comes back
    ''' unchanged. The day is checked against 1–31 only, not the month's length.
    ''' </summary>
    Public Function FormatDateText(pDATE As String) As String
        Dim result As String = pDATE
        Dim dayPart As String = ""
        Dim monthPart As String = ""
        Dim yearPart As String = ""
        If pDATE.Trim() <> "" Then
            dayPart = Left(pDATE, 2)
            monthPart = Mid(pDATE, 4, 2)
            yearPart = Right(pDATE, 4)
            If (Val(dayPart) > 0 And Val(dayPart) <= 31) AndAlso (Val(monthPart) > 0 And Val(monthPart) <= 12) AndAlso yearPart.Length = 4 Then
                result = dayPart & " " & MonthName(CInt(Val(monthPart)), True) & " " & yearPart
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' True for a four-character numeric string that also parses as the date "01 Jan yyyy". `And`
    ''' in the first pair evaluates both sides.
    ''' </summary>
    Public Function IsValidYear(pYEAR As String) As Boolean
        Dim result As Boolean = False
        If pYEAR.Trim() <> "" And pYEAR.Trim().Length = 4 AndAlso IsNumeric(pYEAR) AndAlso IsDate("01 Jan " & pYEAR) Then
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns False at the first character found in the forbidden set: hyphen, slash, backslash,
    ''' question mark, percent, asterisk, colon, pipe, angle brackets, square brackets, dot,
    ''' apostrophe and double quote. An empty string passes.
    ''' </summary>
    Public Function HasNoInvalidFileChars(pTEXT As String) As Boolean
        Dim invalidChars As String = "-/\?%*:|<>[].'"""
        Dim isValid As Boolean = True
        For i As Short = 1 To CShort(Len(pTEXT))
            If InStr(1, invalidChars, Mid(pTEXT, i, 1), CompareMethod.Text) > 0 Then
                isValid = False
                Exit For
            End If
        Next
        Return isValid
    End Function

    ''' <summary>
    ''' True when the text contains no asterisk; an empty string passes.
    ''' </summary>
    Public Function HasNoAsterisk(pTEXT As String) As Boolean
        Dim asterisk As String = "*"
        Dim isValid As Boolean = True
        For i As Integer = 1 To pTEXT.Length
            If InStr(1, asterisk, Mid(pTEXT, i, 1), CompareMethod.Text) > 0 Then
                isValid = False
                Exit For
            End If
        Next
        Return isValid
    End Function

    ''' <summary>
    ''' Gets a token from the licence library and asks whether to allow it. Only allowCode leads to
    ''' Prepare, whose text is returned. Prepare returning "False", denyCode, any other code or an
    ''' exception all end the process with End, so a caller gets either the licence text or no
    ''' return at all.
    ''' </summary>
    Private Function ValidLicense() As String
        Dim result As String = Nothing
        Dim allowCode As String = "1001"
        Dim denyCode As String = "1000"
        Try
            Dim licenseLib As New DSLib8.MainClassLib()
            Dim token As String
            Dim licenceText As String = ""
            token = licenseLib.Prep()
            If licenseLib.Allow(token) = allowCode Then
                licenceText = licenseLib.Prepare(token)
                If licenceText = "False" Then
                    End
                Else
                    Return licenceText
                End If
            ElseIf licenseLib.Allow(token) = denyCode Then
                MsgBox("Fatal Error ", MsgBoxStyle.Critical, "Fatal Error")
                LogMessage("MB:mm:VL:Fatal Error")
                End
            Else
                MsgBox("Fatal Error ", MsgBoxStyle.Critical, "Fatal Error")
                LogMessage("MB:mm:VL:Fatal Error")
                End
            End If
            result = licenceText
        Catch ex As Exception
            MsgBox("Fatal Error " & ex.Message, MsgBoxStyle.Critical, "Fatal Error")
            LogMessage("-@- MB:mm:VL:", ex, True)
            End
        End Try
        Return result
    End Function

    Public Function HasInnerSpace(strValue As String) As Boolean
        ' Trims first, so only spaces between other characters count: " ab " gives False and "a b"
        ' gives True.
        Dim result As Boolean = CBool(IIf(InStr(1, strValue.Trim(), " ", CompareMethod.Text) > 0, True, False))
        Return result
    End Function

    ''' <summary>
    ''' Counts any space, leading and trailing included: " ab" gives True.
    ''' </summary>
    Public Function ContainsSpacePlain(pVALUE As String) As Boolean
        Dim result As Boolean = False
        If InStr(pVALUE, " ", CompareMethod.Text) > 0 Then
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' True for empty or whitespace-only text.
    ''' </summary>
    Public Function IsBlank(pVALUE As String) As Boolean
        Dim result As Boolean = False
        If pVALUE.Trim() = "" Then
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' True when an asterisk appears anywhere; ContainsStarText behaves the same way.
    ''' </summary>
    Public Function ContainsStarChar(pVALUE As String) As Boolean
        Dim result As Boolean = False
        If InStr(pVALUE, "*", CompareMethod.Text) > 0 Then
            result = True
        End If
        Return result
    End Function

    Public Function ContainsStarText(strValue As String) As Boolean
        Dim result As Boolean = False
        If InStr(strValue, "*", CompareMethod.Text) > 0 Then
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Same test as ContainsSpacePlain: any space anywhere gives True.
    ''' </summary>
    Public Function ContainsSpaceText(strValue As String) As Boolean
        Dim result As Boolean = False
        If InStr(strValue, " ", CompareMethod.Text) > 0 Then
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Reads the input as ddMMyy and returns True when it fails as a date. Trimmed input under six
    ''' characters fails outright. Otherwise the day is characters 1–2, the month 3–4 and the year
    ''' the last two, prefixed with "20", so only years 2000–2099 can pass. Single-digit parts are
    ''' zero-padded before IsDate.
    ''' </summary>
    Public Function IsInvalidDate(pstrVal As String) As Boolean
        Dim result As Boolean = False
        If Len(pstrVal.Trim()) < 6 Then
            result = True
        Else
            Dim dayPart As String = ""
            Dim monthPart As String = ""
            Dim yearPart As String = ""
            yearPart = Right(pstrVal.Trim(), 2)
            monthPart = Mid(pstrVal, 3, 2).Trim()
            dayPart = Left(pstrVal, 2).Trim()
            If Len(monthPart) = 1 Then
                monthPart = "0" & monthPart
            End If
            If Len(dayPart) = 1 Then
                dayPart = "0" & dayPart
            End If
            If Not IsDate("#20" & yearPart & "/" & monthPart & "/" & dayPart & "#") Then
                result = True
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' CreateText truncates an existing file, so afterwards the file holds only this text and a
    ''' newline.
    ''' </summary>
    Public Sub WriteTextFile(pLOGFILE As String, pLOGTEXT As String)
        Dim writer As StreamWriter = File.CreateText(pLOGFILE)
        writer.WriteLine(pLOGTEXT)
        writer.Close()
    End Sub

    ''' <summary>
    ''' Gathers every problem into one message instead of stopping at the first. For the data files
    ''' and profiles paths it checks only that they are set, because Initialise creates those
    ''' folders after a pass. Returns False and shows the list when anything failed.
    ''' </summary>
    Public Function ValidateSettings() As Boolean
        Dim result As Boolean = True
        Dim errors As String = ""
        With Settings
            If Not File.Exists(.AppFolder & "DSLib8.dll") Then
                errors &= "dslib8.dll is missing." & vbCrLf
            End If
            If Not File.Exists(.AppFolder & "TalmeLin.dll") Then
                errors &= "TalmeLin.dll is missing." & vbCrLf
            End If
            If .AppPath = "" Then
                errors &= "ScanTools Plus Application Path Not Configure." & vbCrLf
            ElseIf Not FolderExists(.AppPath) Then
                errors &= "ScanTools Plus Application Path Not Found." & vbCrLf
            End If
            If .DataFilesPath = "" Then
                errors &= "ScanTools Plus Data Files Path Not Configure." & vbCrLf
            End If
            If .ProfilesPath = "" Then
                errors &= "ScanTools Plus Profiles Path Not Configure." & vbCrLf
            End If
            If .ImagePath = "" Then
                errors &= "ScanTools Plus Image Output Path Not Configure." & vbCrLf
            ElseIf Not FolderExists(.ImagePath) Then
                errors &= "ScanTools Plus Image Output Path Not Found." & vbCrLf
            End If
            If .AppNumber = "" Then
                errors &= "ScanTools Plus Application Number Not Configure." & vbCrLf
            ElseIf Not File.Exists(.AppPath & "z" & .AppNumber & ".StxAppDef") AndAlso Not File.Exists(.AppPath & "z" & .AppNumber & ".SDS") Then
                errors = errors & "z" & .AppNumber & ".StxAppDef Does Not Exist" & vbCrLf
            End If
            If errors <> "" Then
                MessageBox.Show("Error Detected In System Setting !!!" & vbCrLf & vbCrLf & errors, "Setting", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                LogMessage("MB:mm:SettingOK:  Error Detected In System Setting !!! " & errors)
                result = False
            End If
        End With
        Return result
    End Function

    ''' <summary>
    ''' Appends a timestamped line to support.log in the startup folder; the loggers use it as their
    ''' fallback. The busy flag keeps a failure here from looping through LogMessage and back.
    ''' </summary>
    Public Sub WriteSupportLog(varLogMessage As String)
        Try
            FreeFile()
            Dim writer As StreamWriter = File.AppendText(EnsureTrailingSlash(Application.StartupPath) & "support.log")
            writer.WriteLine(CStr(Now) & " " & varLogMessage)
            writer.Close()
        Catch ex As Exception
            If Not SupportLogBusy Then
                SupportLogBusy = True
                MsgBox("System encountered perrmission issue", MsgBoxStyle.Information)
                LogMessage("-@- mm:Log:", ex, True)
                SupportLogBusy = False
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reads the PMODULECFG row whose moduleid matches, with quotes doubled, through a freshly
    ''' opened ConfigDb. It copies the columns into Settings and ClassInfo.ClassType, with null
    ''' columns falling back to False, "" or 0. Returns False when no row matches or any step
    ''' throws; Finally closes the recordset either way.
    ''' </summary>
    Public Function LoadModuleConfig(strModuleID As String) As Boolean
        Dim result As Boolean
        Dim isOk As Boolean = True
        Dim sql As String = ""
        Dim rs As Recordset = New Recordset()
        Try
            sql = "SELECT * FROM PMODULECFG WHERE moduleid='" & Replace(strModuleID, "'", "''") & "'"
            WriteDebugLog("+ mm:loadmoduleconfig:   **:" & sql)
            ' These defaults survive only when no row is found; a found row overwrites both, with
            ' False for nulls.
            Settings.OperatedByYear = True
            Settings.RoundScan = False
            ' State 1 is adStateOpen. Closing first lets the Open inside ConnectConfigDb succeed
            ' on repeat calls.
            If ConfigDb.State = 1 Then
                ConfigDb.Close()
            End If
            ' The result is not checked. If the connection failed, the query on the next line
            ' raises an error, which the Catch below reports.
            ConnectConfigDb()
            If RunConfigQuery(rs, sql) Then
                With Settings
                    .ModuleName = rs.Fields("MODULENAME").Value.ToString()
                    .ModuleTitle = rs.Fields("ModuleTitle").Value.ToString()
                    ' A null ModuleType becomes CStr(False), which is the text "False".
                    .ModuleType = CStr(IIf(IsDBNull(rs.Fields("MODULETYPE").Value), False, rs.Fields("MODULETYPE").Value))
                    .OperatedByYear = CBool(IIf(IsDBNull(rs.Fields("OperatedByYear").Value), False, rs.Fields("OperatedByYear").Value))
                    .RoundScan = CBool(IIf(IsDBNull(rs.Fields("RoundScan").Value), False, rs.Fields("RoundScan").Value))
                    If Not IsDBNull(rs.Fields("ClassType").Value) Then
                        ClassInfo.ClassType = CStr(rs.Fields("ClassType").Value)
                    Else
                        ClassInfo.ClassType = ""
                    End If
                    .YearKeyField = CStr(IIf(IsDBNull(rs.Fields("YearKeyField").Value), "", rs.Fields("YearKeyField").Value))
                    .ReportTemplatePath = CStr(IIf(IsDBNull(rs.Fields("RptTempltPath").Value), "", rs.Fields("RptTempltPath").Value))
                    ' The template path becomes the app folder plus the configured relative path
                    ' with a trailing backslash, so "Templates" gives AppFolder\Templates\.
                    .ReportTemplatePath = EnsureTrailingSlash(.AppFolder) & EnsureTrailingSlash(.ReportTemplatePath)
                    .IsSessionImport = CBool(IIf(IsDBNull(rs.Fields("IsSessionImpt").Value), False, rs.Fields("IsSessionImpt").Value))
                    .ImpStudStartIndex = CInt(IIf(IsDBNull(rs.Fields("StudImpStartIndex").Value), 0, Val(rs.Fields("StudImpStartIndex").Value)))
                    .StudImpCellSeq = CStr(IIf(IsDBNull(rs.Fields("StudImpCellSeq").Value), "", rs.Fields("StudImpCellSeq").Value))
                    .AnsKeyEditFlag = CBool(IIf(IsDBNull(rs.Fields("AnsKeyEditAnsFlag").Value), False, rs.Fields("AnsKeyEditAnsFlag").Value))
                    ' These three columns have no null check. DBNull.ToString gives "", and
                    ' Val("") is 0.
                    .SessionImpStartIndex = CInt(Val(rs.Fields("SessionImpStartIndex").Value.ToString()))
                    .SessionGroupCell = rs.Fields("SessionGroupCell").Value.ToString()
                    .SubGroupCellColumn = rs.Fields("SubGroupCellColumn").Value.ToString()
                    .TreeviewByYear = CBool(IIf(IsDBNull(rs.Fields("TreeviewByYear").Value), False, rs.Fields("TreeviewByYear").Value))
                    .LoginScreen = CBool(IIf(IsDBNull(rs.Fields("LoginScreen").Value), False, rs.Fields("LoginScreen").Value))
                End With
            Else
                LogMessage("+ mm:loadmoduleconfig:   **##: False")
                isOk = False
            End If
        Catch ex As Exception
            isOk = False
            MessageBox.Show("Loading module error found. " & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            LogMessage(Format(Now, "dd_MM_yyyy hh:mm:ss") & "-@- mm:LMC:  error found. ", False)
            LogMessage("-@- MB:mm:LMC: ", ex, True)
        Finally
            If rs.State <> ObjectStateEnum.adStateClosed Then
                rs.Close()
            End If
            rs = Nothing
        End Try
        result = isOk
        Return result
    End Function

    ''' <summary>
    ''' Splits on the first character of the delimiter and returns the zero-based part. ("A,B,C",
    ''' ",", 1) gives "B"; a position past the last part returns the whole input unchanged.
    ''' </summary>
    Public Function SplitAndGet(pstrValue As String, pstrDelim As String, pintPosition As Integer) As String
        Dim result As String
        Dim parts As String() = pstrValue.Split(New Char() {CChar(pstrDelim)})
        Dim value As String = pstrValue
        If parts.Length > 0 AndAlso pintPosition < parts.Length Then
            value = CStr(parts.GetValue(pintPosition))
        End If
        result = value
        Return result
    End Function

    ''' <summary>
    ''' True at the first Unicode letter; an empty string gives False.
    ''' </summary>
    Public Function ContainsLetter(StringCheck As String) As Boolean
        For i As Integer = 0 To StringCheck.Length - 1
            If Char.IsLetter(StringCheck(i)) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True at the first Unicode decimal digit, non-Latin digits included; an empty string gives
    ''' False.
    ''' </summary>
    Public Function ContainsDigit(StringCheck As String) As Boolean
        For i As Integer = 0 To StringCheck.Length - 1
            If Char.IsDigit(StringCheck(i)) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Opens ConfigDb on Settings.ConfigDbPath with client cursors. A failure shows a message,
    ''' writes to both support.log and the main log, and returns False.
    ''' </summary>
    Public Function ConnectConfigDb() As Boolean
        Dim result As Boolean = False
        Try
            Dim conn As Connection = ConfigDb
            conn.CursorLocation = CursorLocationEnum.adUseClient
            WriteDebugLog("+  mm: cfgDBConnect:  >>" & Settings.ConfigDbPath)
            conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Settings.ConfigDbPath & ";Jet OLEDB:Database Password=YOUR_CONFIG_DB_PASSWORD;", "", "", -1)
            result = True
        Catch ex As Exception
            MessageBox.Show("Database Not Connected !!! ", "Database Connection", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
            WriteSupportLog("CFG Database Not Connected !!! " & ex.Message)
            LogMessage(Format(Now, "dd_MM_yyyy hh:mm:ss") & " -@- MB:- and ex:- cfgDBConnect CFG Database Not Connected !!! ", False)
            LogMessage("", ex, True)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns True when at least one row exists. Unlike RunQuery it has no handler, so errors
    ''' reach the caller; LoadModuleConfig catches them.
    ''' </summary>
    Public Function RunConfigQuery(ByRef padoRS As Recordset, pSQL As String) As Boolean
        Dim result As Boolean = False
        padoRS.Open(pSQL, ConfigDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, -1)
        If Not padoRS.EOF Then
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Only a whole string of ASCII digits passes: "0042" gives True, while "-5", "4.2" and " 7"
    ''' give False. Null or whitespace gives False. The Catch logs the original error and throws a
    ''' new Exception that carries only its message.
    ''' </summary>
    Public Function IsNumericText(str As String) As Boolean
        Dim result As Boolean
        Dim numberPattern As New System.Text.RegularExpressions.Regex("^[0-9]+$")
        Try
            If String.IsNullOrWhiteSpace(str) Then
                Return False
            End If
            If Not numberPattern.IsMatch(str) Then
                Return False
            End If
            result = True
        Catch ex As Exception
            LogMessage("-@- mm:isInteger:", ex, True)
            Throw New Exception(ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' True when there is at most one dot and every other character is a digit. "12.5" and "12."
    ''' pass, while "1.2.3" and "-1" fail. An empty string passes because the loop finds nothing to
    ''' reject.
    ''' </summary>
    Public Function IsDecimalText(sNumber As String) As Boolean
        Dim result As Boolean
        If sNumber.Split(New Char() {"."c}).Count() > 2 Then
            result = False
        Else
            For Each ch As Char In sNumber
                If Not Char.IsDigit(ch) And CStr(ch) <> "." Then
                    Return False
                End If
            Next
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns from the last dot onward, dot included, so "scan.001.tif" gives ".tif". With no dot,
    ''' Substring(-1) throws and the result is "". A dot only in a folder name returns everything
    ''' from that dot on.
    ''' </summary>
    Public Function GetFileExtension(pFilename As String) As String
        Dim result As String
        Try
            result = pFilename.Substring(pFilename.LastIndexOf("."))
        Catch ex As Exception
            result = ""
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Appends a timestamped line to Log\deactivation.log under the startup folder. Unlike
    ''' WriteSupportLog it has no busy guard, so every failure shows the message box.
    ''' </summary>
    Public Sub WriteDeactivationLog(varLogMessage As String)
        Try
            FreeFile()
            Dim writer As StreamWriter = File.AppendText(EnsureTrailingSlash(Application.StartupPath) & "Log\deactivation.log")
            writer.WriteLine(CStr(Now) & " " & varLogMessage)
            writer.Close()
        Catch ex As Exception
            MsgBox("System encountered perrmission issue", MsgBoxStyle.Information)
            LogMessage("-@- mm:deactivation.log:", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing in "False" mode. Otherwise it adds a timestamp and appends the line to the
    ''' daily file, and in "TrueA" mode also to the AQ file. When EncryptNextLog is set, the whole
    ''' line, timestamp included, is encrypted. The "hh" format is 12-hour with no AM/PM marker.
    ''' Failures are noted in support.log.
    ''' </summary>
    Public Sub LogMessage(msg As String)
        Try
            If String.Compare(Settings.SlogMode, "False", True) = 0 Then
                Return
            End If
            msg = Format(Now, "dd_MM_yyyy hh:mm:ss") & "  " & msg
            Dim writer As StreamWriter = File.AppendText(DailyLogPath)
            If EncryptNextLog Then
                writer.WriteLine(Encrypt(msg))
            Else
                writer.WriteLine(msg)
            End If
            writer.Close()
            ' The comparison ignores case, so "TRueA" matches the "TrueA" value that Slog_checking
            ' stores.
            If String.Compare(Settings.SlogMode, "TRueA", True) = 0 Then
                Dim aqWriter As StreamWriter = File.AppendText(AqLogPath)
                If EncryptNextLog Then
                    aqWriter.WriteLine(Encrypt(msg))
                Else
                    aqWriter.WriteLine(msg)
                End If
                aqWriter.Close()
            End If
        Catch ex As Exception
            WriteSupportLog("-@- A_log System encountered issue")
        End Try
    End Sub

    ''' <summary>
    ''' Adds no timestamp. Encrypted text ends its line, but plain text is written without a
    ''' newline, so a plain call followed by an encrypted call forms one line, as in Main's "|*"
    ''' pair.
    ''' </summary>
    Public Sub LogMessage(msg As String, encrypt_bl As Boolean)
        Try
            If String.Compare(Settings.SlogMode, "False", True) = 0 Then
                Return
            End If
            Dim writer As StreamWriter = File.AppendText(DailyLogPath)
            If encrypt_bl Then
                writer.WriteLine(Encrypt(msg))
            Else
                writer.Write(msg)
            End If
            writer.Close()
            If String.Compare(Settings.SlogMode, "TRueA", True) = 0 Then
                Dim aqWriter As StreamWriter = File.AppendText(AqLogPath)
                If encrypt_bl Then
                    aqWriter.WriteLine(Encrypt(msg))
                Else
                    aqWriter.Write(msg)
                End If
                aqWriter.Close()
            End If
            EncryptNextLog = False
        Catch ex As Exception
            WriteSupportLog("-@- mm: A_log: 2:  System encountered issue")
        End Try
    End Sub

    ''' <summary>
    ''' Sets EncryptNextLog for exactly the one-argument call below, then clears it. The line holds
    ''' the exception's stack trace, the file line number of the top frame (0 when debug symbols are
    ''' absent) and the message.
    ''' </summary>
    Public Sub LogMessage(msg As String, ex As Exception, Encrypt_bl As Boolean)
        EncryptNextLog = Encrypt_bl
        Dim errorTrace As New StackTrace(ex, True)
        Dim lineTrace As New StackTrace(True)
        ' This replaces the trace built on the line above, so both traces describe the exception
        ' rather than the current call.
        lineTrace = New StackTrace(ex, True)
        LogMessage(msg & "   EL:-" & errorTrace.ToString() & ":" & lineTrace.GetFrame(0).GetFileLineNumber().ToString() & ":  E:-" & ex.Message)
        EncryptNextLog = False
    End Sub

    ''' <summary>
    ''' "True+" mode writes debug lines to the daily file and "TrueA" writes them to the AQ file;
    ''' "True" and "False" drop them. These lines are not encrypted, and failures go to support.log.
    ''' </summary>
    Public Sub WriteDebugLog(msg As String)
        Try
            msg = Format(Now, "dd_MM_yyyy hh:mm:ss") & "  " & msg
            If String.Compare(Settings.SlogMode, "True+", True) = 0 Then
                Dim writer As StreamWriter = File.AppendText(DailyLogPath)
                writer.WriteLine(msg)
                writer.Close()
            End If
            If String.Compare(Settings.SlogMode, "TrueA", True) = 0 Then
                Dim aqWriter As StreamWriter = File.AppendText(AqLogPath)
                aqWriter.WriteLine(msg)
                aqWriter.Close()
            End If
        Catch ex As Exception
            WriteSupportLog("-@- mm:: 3:Pluslog  System encountered issue")
        End Try
    End Sub

    ''' <summary>
    ''' Normalises the log mode: any value other than True, False, True+ or TrueA (in any case)
    ''' becomes TrueA and is saved. DirEVC is normalised to True or False the same way. Unless
    ''' logging is off, it creates the year folder and the daily file, and in TrueA mode creates a
    ''' fresh AQ file for this run.
    ''' </summary>
    Private Sub Slog_checking()
        Dim logBase As String = LogFolderPath & "AQL" & Format(Now.Year, "0000") & "_" & Format(Now.Month, "00") & "_" & Format(Now.Day, "00")
        Settings.SlogMode = ReadIni("MAIN", "slog").Trim()
        If String.Compare(Settings.SlogMode, "True", True) <> 0 And String.Compare(Settings.SlogMode, "False", True) <> 0 And String.Compare(Settings.SlogMode, "True+", True) <> 0 And String.Compare(Settings.SlogMode, "TrueA", True) <> 0 Then
            WriteIni("MAIN", "slog", "TrueA")
            Settings.SlogMode = "TrueA"
        End If
        EvcSetting = ReadIni("MAIN", "DirEVC").Trim()
        If String.Compare(EvcSetting.ToString(), "True", True) <> 0 And String.Compare(EvcSetting.ToString(), "False", True) <> 0 Then
            WriteIni("MAIN", "DirEVC", "False")
            EvcSetting = "False"
        End If
        If String.Compare(Settings.SlogMode, "False", True) <> 0 Then
            Try
                If Not Directory.Exists(LogFolderPath) Then
                    Directory.CreateDirectory(LogFolderPath)
                End If
                If Not File.Exists(DailyLogPath) Then
                    File.Create(DailyLogPath).Close()
                End If
                If String.Compare(Settings.SlogMode, "TrueA", True) = 0 Then
                    ' When this name is taken, the first free numbered name is used, such as "AQL…
                    ' (1).log" and then "(2)", trying up to 10000 numbers.
                    If File.Exists(AqLogPath) Then
                        For i As Integer = 1 To 10000
                            AqLogPath = logBase & " (" & CStr(i) & ").log"
                            If Not File.Exists(AqLogPath) Then
                                Exit For
                            End If
                        Next
                    End If
                    File.Create(AqLogPath).Close()
                End If
            Catch ex As Exception
                WriteSupportLog("-@- mm:A_log: Slog_Checking problem")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Removes this run's AQ file on a normal exit in TrueA mode. Errors are ignored, so a locked
    ''' file stays.
    ''' </summary>
    Private Sub delete_AQlogFile()
        Try
            If String.Compare(Settings.SlogMode, "TrueA", True) = 0 Then
                File.Delete(AqLogPath)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes only for the tag "AnsLoad", in any case. For level "V", a Questions.Average of 0 is
    ''' logged as a new virtual class and any other value as the question count at open. For
    ''' standard classes, an empty ClassSuffix is logged as new; otherwise the name uses the
    ''' ScanControl.CodeName results for KeyOne and KeyTwo, which CInt must be able to convert.
    ''' </summary>
    Public Sub LogMessage(msg As String, str As String)
        If String.Compare(str, "AnsLoad", True) = 0 Then
            If ClassInfo.LevelCode = "V" Then
                If Questions.Average = 0 Then
                    LogMessage(msg & " of Virtual class(new) opened: " & ClassInfo.SubjectCode & "_L" & ClassInfo.LevelCode & "_" & ClassInfo.ClassSuffix)
                Else
                    LogMessage(msg & " of Virtual class (Already Exist) opened: " & ClassInfo.SubjectCode & "_L" & ClassInfo.LevelCode & "_" & ClassInfo.ClassSuffix & "No of Questions when open " & CStr(Questions.Average))
                End If
            Else
                If ClassInfo.ClassSuffix = "" Then
                    LogMessage(msg & " of Std Class(new) opened:  " & ClassInfo.SubjectCode & "_L" & ClassInfo.LevelCode & "_" & ClassInfo.StdSuffix & "_" & ClassInfo.ClassSuffix)
                Else
                    LogMessage(msg & " of Std Class(Already exist) opened: " & ClassInfo.SubjectCode & "_L" & ClassInfo.LevelCode & "_" & ClassInfo.StdSuffix & "_" & ScanControl.CodeName(1, CInt(ClassInfo.KeyOne)) & "_" & ScanControl.CodeName(2, CInt(ClassInfo.KeyTwo)))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as ReadIni but on the given file; Resetting uses it on the decrypted support
    ''' package.
    ''' </summary>
    Public Function ReadIniFile(Section As String, Key As String, Textfile As String) As String
        Dim length As Integer
        Dim buffer As New StringBuilder(1000)
        Dim value As String = ""
        Dim defaultValue As String = ""
        length = GetPrivateProfileString(Section, Key, defaultValue, buffer, buffer.Capacity, Textfile)
        If length > 0 Then
            value = Left(buffer.ToString(), length)
        End If
        Return value
    End Function

    ''' <summary>
    ''' Writes a decrypted copy beside the input and returns its path, or "False" on any error. The
    ''' copy's name drops the last four characters and adds "_Dcr&lt;n&gt;" plus the extension, with
    ''' n the first unused number from 1 to 5000. For example, "C:\x\a.log" gives "C:\x\a_Dcr1.log".
    ''' </summary>
    Public Function DecryptLogFile(filename As String) As String
        Dim result As String
        Try
            Dim reader As StreamReader
            Dim line As String
            Dim extension As String = filename.Substring(filename.LastIndexOf("."))
            Dim outputFile As String = ""
            Dim writer As StreamWriter
            For i As Short = 1 To 5000
                outputFile = Mid(filename, 1, filename.Count() - 4) & "_Dcr" & CStr(i) & extension
                If Not File.Exists(outputFile) Then
                    File.Create(outputFile).Close()
                    Exit For
                End If
            Next
            writer = File.AppendText(outputFile)
            reader = File.OpenText(filename)
            line = reader.ReadLine()
            While line IsNot Nothing
                ' A marker at index 0 does not split, so the test is > 0. Text up to and including
                ' "|*" is kept as is and only the rest is decrypted. Lines without a marker go
                ' wholly through Decrypt, which returns plain lines unchanged.
                If line.IndexOf("|*") > 0 Then
                    writer.Write(line.Substring(0, line.IndexOf("|*") + 2))
                    writer.WriteLine(Decrypt(line.Substring(line.IndexOf("|*") + 2)))
                Else
                    writer.WriteLine(Decrypt(line))
                End If
                line = reader.ReadLine()
            End While
            writer.Close()
            reader.Close()
            result = outputFile
        Catch ex As Exception
            Dim trace As New StackTrace(ex, True)
            Dim lineInfo As String = Right(trace.ToString(), 6)
            LogMessage(" mm:Decyptions:   EL:- " & trace.ToString() & "  E:  " & ex.Message)
            result = "False"
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Rebuilds the transforms on each call. Every line therefore starts from the same key and IV,
    ''' and each can be decrypted alone, which DecryptLogFile relies on. It returns CBC-encrypted
    ''' UTF-8 bytes as Base64. Null or empty input, or a failure (noted in support.log), returns
    ''' Nothing, which WriteLine writes as an empty line.
    ''' </summary>
    Public Function Encrypt(str As String) As String
        Dim result As String = Nothing
        Dim plainText As String = str
        Try
            Readfile_INI()
            If Not String.IsNullOrEmpty(plainText) Then
                Dim buffer As New MemoryStream()
                Dim cryptoWriter As New CryptoStream(buffer, Encryptor, CryptoStreamMode.Write)
                Dim plainBytes As Byte() = TextEncoding.GetBytes(plainText)
                cryptoWriter.Write(plainBytes, 0, plainBytes.Length)
                cryptoWriter.FlushFinalBlock()
                Dim encoded As String = Convert.ToBase64String(buffer.ToArray())
                buffer.Close()
                cryptoWriter.Close()
                result = encoded
            End If
        Catch
            WriteSupportLog("-@- mm:A_log: Encr problem: ")
        End Try
        Return result
    End Function

    Public Function Decrypt(str As String) As String
        Dim result As String
        Try
            Readfile_INI()
            ' Text that is empty, or whose length is not a multiple of four, cannot be Base64. It
            ' is returned as is, which lets plain log lines pass through.
            If str.Length Mod 4 <> 0 Or str = "" Then
                Return str
            End If
            Dim data As Byte() = Convert.FromBase64String(str)
            Dim buffer As New MemoryStream(data)
            Dim cryptoReader As New CryptoStream(buffer, Decryptor, CryptoStreamMode.Read)
            ' The buffer is one byte longer than the ciphertext. Padded plaintext is always
            ' shorter than its ciphertext, so one buffer of this size holds the result.
            Dim plain As Byte() = New Byte(data.Length) {}
            Dim bytesRead As Integer = cryptoReader.Read(plain, 0, plain.Length)
            buffer.Close()
            cryptoReader.Close()
            result = TextEncoding.GetString(plain, 0, bytesRead).ToString()
        Catch ex As Exception
            ' Any decode or decrypt failure also returns the input unchanged.
            result = str
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Builds the UTF-8 encoder and a CBC encryptor and decryptor pair from the UTF-8 bytes of the
    ''' two literal strings. The key must come to 16, 24 or 32 bytes and the IV to 16 bytes.
    ''' Otherwise creating the transforms throws, which Encrypt and Decrypt catch.
    ''' </summary>
    Private Sub Readfile_INI()
        Dim key As Byte() = Encoding.UTF8.GetBytes("YOUR_32_BYTE_ENCRYPTION_KEY_HERE")
        Dim iv As Byte() = Encoding.UTF8.GetBytes("YOUR_16_BYTE_IV_")
        Dim rijndael As New RijndaelManaged() With {.Mode = CipherMode.CBC}
        TextEncoding = New UTF8Encoding()
        Encryptor = rijndael.CreateEncryptor(key, iv)
        Decryptor = rijndael.CreateDecryptor(key, iv)
    End Sub

    ''' <summary>
    ''' Applies a support package when PremiumSupport.txt exists in the startup folder. The file is
    ''' decrypted to a side file that is read as INI. In each section, Count says how many numbered
    ''' keys, 1 to Count, to read. Internal entries set user settings, External entries are written
    ''' into the application INI, and Deletefiles entries name files to delete.
    ''' </summary>
    Private Sub Resetting()
        Dim supportFile As String = Application.StartupPath & "\PremiumSupport.txt"
        Try
            If File.Exists(supportFile) Then
                Dim decrypted As String = DecryptLogFile(supportFile)
                ' "False" is DecryptLogFile's error marker; in that case no entries are processed.
                If decrypted <> "False" AndAlso decrypted <> "" Then
                    Dim entry, settingKey, iniSection As String
                    Dim countText As String = ReadIniFile("Internal", "Count", decrypted)
                    If Int(countText) > 0 Then
                        For i As Integer = 1 To CInt(countText)
                            entry = ReadIniFile("Internal", CStr(i), decrypted)
                            ' "EnablePDF@Y" gives the name EnablePDF and the value Y. An entry
                            ' without "@" makes GetValue(1) throw; the outer Catch logs it and the
                            ' remaining entries are skipped.
                            settingKey = entry.Split("@"c).GetValue(0).ToString()
                            entry = entry.Split("@"c).GetValue(1).ToString()
                            internalVarSettings(settingKey, entry)
                        Next
                    End If
                    countText = ReadIniFile("External", "Count", decrypted)
                    If Int(countText) > 0 Then
                        For i As Integer = 1 To CInt(countText)
                            entry = ReadIniFile("External", CStr(i), decrypted)
                            ' External entries have the form Section@Key@Value and go straight
                            ' into the application INI through WriteIni.
                            iniSection = entry.Split("@"c).GetValue(0).ToString()
                            settingKey = entry.Split("@"c).GetValue(1).ToString()
                            entry = entry.Split("@"c).GetValue(2).ToString()
                            WriteIni(iniSection, settingKey, entry)
                        Next
                    End If
                    countText = ReadIniFile("Deletefiles", "Count", decrypted)
                    If Int(countText) > 0 Then
                        ' GetFullPath resolves ".." before the prefix test, so an entry such as
                        ' "..\x.dll" falls outside the base and is skipped. The base ends in a
                        ' backslash, so a sibling folder whose name merely starts the same does
                        ' not match.
                        Dim baseFolder As String = Path.GetFullPath(EnsureTrailingSlash(Application.StartupPath))
                        For i As Integer = 1 To CInt(countText)
                            Try
                                Dim targetFile As String = Path.GetFullPath(Path.Combine(baseFolder, ReadIniFile("Deletefiles", CStr(i), decrypted)))
                                If targetFile.StartsWith(baseFolder, StringComparison.OrdinalIgnoreCase) Then
                                    File.Delete(targetFile)
                                End If
                            Catch ex As Exception
                                LogMessage("-@- mm:Resetting: Deletefiles " & CStr(i))
                            End Try
                        Next
                    End If
                End If
                ' When processing finishes without an exception, both the decrypted copy and the
                ' package are deleted, so the package applies only on the run that finds it.
                File.Delete(decrypted)
                File.Delete(supportFile)
            End If
        Catch ex As Exception
            LogMessage("-@- mm:Resetting: EXERROR: ######### ")
            LogMessage("", ex, True)
        End Try
        ' Copied after any Internal override, and also when no package exists.
        EnablePdf = My.Settings.EnablePDF
    End Sub

    ''' <summary>
    ''' Maps a package name to the user setting of the same name. Unknown names change nothing but
    ''' still trigger Save. Rowindex is converted to Integer, while Rowindex_F2 is stored as text.
    ''' </summary>
    Private Sub internalVarSettings(varname As String, pvalue As String)
        Select Case varname
            Case "EnablePDF"
                My.Settings.EnablePDF = pvalue.ToString()
            Case "Num"
                My.Settings.Num = pvalue.ToString()
            Case "Name"
                My.Settings.Name = pvalue.ToString()
            Case "NRIC"
                My.Settings.NRIC = pvalue.ToString()
            Case "Indexno"
                My.Settings.Indexno = pvalue.ToString()
            Case "Subclass"
                My.Settings.Subclass = pvalue.ToString()
            Case "Mainclass"
                My.Settings.Mainclass = pvalue.ToString()
            Case "Rowindex"
                My.Settings.Rowindex = CInt(pvalue.ToString())
            Case "Num_F2"
                My.Settings.Num_F2 = pvalue.ToString()
            Case "Name_F2"
                My.Settings.Name_F2 = pvalue.ToString()
            Case "Subclass_F2"
                My.Settings.Subclass_F2 = pvalue.ToString()
            Case "Mainclass_F2"
                My.Settings.Mainclass_F2 = pvalue.ToString()
            Case "Rowindex_F2"
                My.Settings.Rowindex_F2 = pvalue.ToString()
            Case "Level_F2"
                My.Settings.Level_F2 = pvalue.ToString()
            Case "Level"
                My.Settings.Level = pvalue.ToString()
        End Select
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Main allocates Codes and IsMarked with matching lengths, 134 or 43 for module 11. IsSkipped
    ''' is never allocated here and stays Nothing.
    ''' </summary>
    Public Structure AnswerState
        Public Codes() As Short
        Public IsMarked() As Boolean
        Public IsSkipped() As Boolean
    End Structure

    ''' <summary>
    ''' Parallel per-question arrays that Main sizes to MaxQuestionsPerForm + 1. The AnsLoad log
    ''' reads Average as the question count at open, with 0 taken as a new virtual class.
    ''' </summary>
    Public Structure QuestionTable
        Public Count As Integer
        Public Ids() As Short
        Public LabelList() As String
        Public ScoreA() As Single
        Public ScoreB() As Single
        Public ScoreC() As Single
        Public ScoreD() As Single
        Public Pages As Short
        Public Columns As Short
        Public Average As Single
        Public Rows As Short
        Public Title As String
        Public IsActive As Boolean
        Public Subject As String
        Public Keys() As String
        Public Notes() As String
        Public Grade As String
        Public Buckets() As Integer
        Public Remark As String
        Public Total As Integer
        Public Minimum As Single
        Public Maximum As Single
        Public [Step] As Short
        Public Code As String
    End Structure

    Public Structure ReportLabels
        Public Header() As String
        Public Footer() As String
        Public Prompt() As String
        Public Caption() As String
        Public Hint() As String
    End Structure

    ''' <summary>
    ''' Main sizes RawScores and Weights to MaxQuestionsPerForm + 1, in step with the question
    ''' arrays.
    ''' </summary>
    Public Structure ColumnData
        Public RawScores() As Integer
        Public Weights() As Single
        Public Count As Integer
    End Structure

    ''' <summary>
    ''' Main resets Entries, Answers, ExtraKeys and the paging fields. ClassType comes from the
    ''' module row and the quartile bounds from the INI. LevelCode "V" marks a virtual class in the
    ''' AnsLoad log.
    ''' </summary>
    Public Structure ClassSettings
        Public ClassName As String
        Public ClassCode As String
        Public SubjectCode As String
        Public SSID As Integer
        Public ClassSuffix As String
        Public LevelCode As String
        Public StdSuffix As String
        Public KeyOne As String
        Public KeyTwo As String
        Public ClassType As String
        Public Section As String
        Public Term As String
        Public Year As String
        Public Stream As String
        Public Batch As String
        Public Entries As Collection
        Public Index As Integer
        Public Offset As Integer
        Public Flag As Short
        Public Owner As String
        Public Seq As Integer
        Public Answers() As String
        Public ExtraKeys() As String
        Public Pages As Integer
        Public PageCount As Integer
        Public Room As String
        Public Venue As String
        Public Invigilator As String
        Public LowestQuartile As Double
        Public HighestQuartile As Double
        Public Remarks As String
        Public Label As String
        Public Priority As Integer
        Public Tag As String
        Public Mode As Short
        Public Kind As Short
        Public Total As Integer
        Public Title As String
        Public Description As String
        Public Author As String
        Public Source As String
        Public Target As String
        Public Level As Short
        Public Region As String
        Public Notes As String
        Public Options() As String
        Public Caption As String
        Public Reference As String
        Public Location As String
        Public Schedule As String
        Public Contact As String
        Public Code As String
        Public Email As String
        Public Phone As String
        Public Columns() As String
        Public ExamCode As String
        Public PaperCode As String
        Public Subject As String
        Public VersionString As String
        Public COURSE_LOCN As String
        Public COURSE_TMETABLE As String
    End Structure

    ''' <summary>
    ''' Where an answer key's classes come from; the values are ClassInfo.Flag's tree image indexes:
    ''' a class node (8), or a level node (0) whose checked classes share the key.
    ''' </summary>
    Public Enum SourceType
        Database = 8
        VirtualClass = 0
    End Enum

    ''' <summary>
    ''' Teachers gets three slots for module 12 only; the other arrays are not allocated here.
    ''' </summary>
    Public Structure ExamInfo
        Public Name As String
        Public FirstName As String
        Public Address As String
        Public YearText As String
        Public BatchText As String
        Public ClassName As String
        Public Subjects() As String
        Public Teachers() As String
        Public StartDate As DateTime
        Public Subtitle As String
        Public Language As String
        Public IsPublished As Boolean
        Public Coordinator As String
        Public Grade As String
        Public Term As String
        Public Sections() As String
        Public Groups() As String
        Public Status As String
        Public Medium As String
        Public Count As Integer
        Public Campus As String
        Public Capacity As Integer
        Public Note As String
        Public Remark As String
        Public ExamCode As String
        Public Rooms() As String
        Public PrintText As String
        Public StopScan As Boolean
    End Structure

    ''' <summary>
    ''' Filled mainly by Initialise from the INI and by LoadModuleConfig from the config database.
    ''' Several flags are kept as text ("0"/"1" or "True"/"False") rather than Boolean, so they are
    ''' compared as strings.
    ''' </summary>
    Public Structure AppSettings
        Public ModuleCode As String
        Public ModuleType As String
        Public ModuleName As String
        Public ModuleTitle As String
        Public ApplicationId As String
        Public AppFolder As String
        Public LogFolder As String
        Public AppTitle As String
        Public InstitutionName As String
        Public IniPath As String
        Public DatabasePath As String
        Public MaxQuestionsPerForm As Short
        Public TempFolder As String
        Public ImageFolder As String
        Public Ticks As Long
        Public ReportFolder As String
        Public DataFolder As String
        Public DefaultStudNoType As String
        Public SchoolLevelPrefix As String
        Public SchoolClassPrefix As String
        Public ProductKey As String
        Public AppNumber As String
        Public ProgramPath As String
        Public AppPath As String
        Public DataFilesPath As String
        Public ProfilesPath As String
        Public ImagePath As String
        Public ScannerModel As String
        Public Timeout As String
        Public OperatedByYear As Boolean
        Public RoundScan As Boolean
        Public YearKeyField As String
        Public ReportTemplatePath As String
        Public IsSessionImport As Boolean
        Public ImpStudStartIndex As Integer
        Public StudImpCellSeq As String
        Public AnsKeyEditFlag As Boolean
        Public SessionGroupCell As String
        Public SubGroupCellColumn As String
        Public SessionImpStartIndex As Integer
        Public TreeviewByYear As Boolean
        Public LoginScreen As Boolean
        Public TrimNric As Boolean
        Public ImpStartIdx As Integer
        Public RegNoIdx As String
        Public StudNameIdx As String
        Public StudIdIdx As String
        Public StudClassIdx As String
        Public ConfigDbPath As String
        Public MainLvwTheme As Integer
        Public StulstPageSize As Integer
        Public DefaultBypassBlank As Boolean
        Public DefaultImage As String
        Public FormFilename As String
        Public ScanFilePath As String
        Public ImportPath As String
        Public OutputPath As String
        Public ExPath As String
        Public ScanExPath As String
        Public ScanOutputPath As String
        Public DeviceNumber As String
        Public MarkReaderThreshold As String
        Public BatchDebug As Boolean
        Public ReportLanguage As String
        Public BackupPath As String
        Public LogPath2 As String
        Public DPI As String
        Public FormName As String
        Public Activated As String
        Public MachineId As String
        Public ActivationKey As String
        Public ActivationMail As String
        Public ActivationDate As String
        Public IsAdmin As Boolean
        Public DefaultResponseType As String
        Public ResponseType As String
        Public UseVirtual As String
        Public UseStdScan As String
        Public UseScanEdit As String
        Public Revision As Short
        Public LoginUser As String
        Public DbMode As String
        Public CustomField1 As String
        Public CustomField2 As String
        Public Retries As Integer
        Public SlogMode As String
        Public UserCategory As String
        Public IconPath As String
        Public SchoolId As String
        Public ArchiveDisabled As Boolean
        Public AccessType As String
        Public LVDataTally As Boolean
        Public ExReportLayoutNo As Integer
        Public ClassMode As Integer
        Public EditMode As Integer
        Public ShowEdited As Boolean
        Public HeaderCount As Short
        Public NoOfChoice As Integer
        Public MasterSession As Boolean
        Public DefWeightage As Boolean
        Public StudListBy As String
        Public SubjListBy As String
        Public PrintStatus As Boolean
        Public AutoReview As Boolean
        Public ConfirmMode As Integer
        Public CopyInput As String
        Public AnswerAutoMarking As Integer
    End Structure

    Public Structure ItemStatistics
        Public Counts() As Integer
        Public Names() As String
        Public Means() As Single
        Public Variances() As Single
        Public StdDevs() As Single
        Public Ranges() As Single
        Public Ranks() As Integer
        Public Label As String
        Public Count As Integer
        Public Mean As Single
        Public Percentiles() As Single
        Public Summary As String
        Public Total As Integer
    End Structure

End Module
