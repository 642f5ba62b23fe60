Imports System.IO
Imports System.Text

''' <summary>
''' TalmeLin's globals: the shared Excel object, the print selections the dialogs fill, the INI
''' file and the logs (slog and AQLog_FN come from the program through AQLog_FN_assignvalue).
''' </summary>
Public Module modMain
    Public oEXCEL As Object
    Public msgtitle As String = ""

    'Selected classes ("CLASS x"), bands and students ("class~band~studno" for "S" classes)
    Public CSELECT, BSELECT, oSELECT As Collection
    'The last selection, ticked again when a dialog opens once more during the same Print
    Public TempCSELECT, TempBSELECT, TempoSELECT As Collection
    Public SelCBPrint As String = ""     'C, B or CB
    Public SelPrint As String = ""       'N Normal (Excel) or F Fast (print format)
    Public TempSelPrint As String = ""   'INI REPORT/Indv or IndvImg: "P" = print format
    Public TempReport As String = ""     'I Individual, IM Individual Image
    Public sp As Integer                 'screen percentage

    Public INIfileName As String = ""
    Public AQLog_FN As String = ""
    Public slog As String = ""

    Private Declare Ansi Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Ansi Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    'the program's daily log
    Private DailyLog As String = Application.StartupPath & "\log\" & Format(Now, "yyyy") & "\" & Format(Now, "yyyy_MM_dd") & ".log"

    Public Function ReadFromINI(ByVal pSection As String, ByVal pKey As String) As String
        Dim buffer As New StringBuilder(1000)
        Dim length As Integer = GetPrivateProfileString(pSection, pKey, "", buffer, buffer.Capacity, INIfileName)
        Return Left(buffer.ToString(), length)
    End Function

    Public Sub WriteToINI(ByVal pSection As String, ByVal pKey As String, ByVal pValue As String)
        WritePrivateProfileString(pSection, pKey, pValue, INIfileName)
    End Sub

    'slog False: nothing; TrueA: the daily log and the AQ log; otherwise the daily log
    Public Sub A_log(ByVal pMsg As String)
        If String.Compare(slog, "False", True) = 0 Then Exit Sub
        WriteLog(DailyLog, pMsg)
        If String.Compare(slog, "TrueA", True) = 0 Then WriteLog(AQLog_FN, pMsg)
    End Sub

    'TalmeLin holds no cipher, so pEncrypt is not acted on: the trace is written plain
    Public Sub A_log(ByVal pMsg As String, ByVal ex As Exception, ByVal pEncrypt As Boolean)
        A_log(pMsg & "   EL:-" & New StackTrace(ex, True).ToString() & "  E:-" & ex.Message)
    End Sub

    'trace lines: True+ to the daily log, TrueA to the AQ log
    Public Sub PlusLog(ByVal pMsg As String)
        If String.Compare(slog, "True+", True) = 0 Then WriteLog(DailyLog, pMsg)
        If String.Compare(slog, "TrueA", True) = 0 Then WriteLog(AQLog_FN, pMsg)
    End Sub

    'support log beside the program
    Public Sub Log(ByVal pMsg As String)
        Try
            File.AppendAllText(Application.StartupPath & "\support.log", Now & " " & pMsg & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub WriteLog(ByVal pFile As String, ByVal pMsg As String)
        Try
            File.AppendAllText(pFile, Format(Now, "dd_MM_yyyy hh:mm:ss") & "  " & pMsg & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

End Module
