Imports System.Diagnostics
Imports System.IO
Public Class clsLog
    Public sLogFolderPath As String = "C:\"
    Public sLogFileNamePrefix As String
    Public sLogFileNamePostfix As String

#Region "Events"
    Public Event LogCreated(ByVal sLogDetails As String)
#End Region

    Public Sub Log(ByVal sLogDetails As String, _
                   Optional ByVal bSilent As Boolean = True)
        ' Errors inside file manager calls are logged by its own clsLog, which uses the default
        ' folder and no prefix or postfix, not this instance's settings.
        Dim objFileManager As New clsFileManager

        Try
            Dim objLogFileStream As FileStream
            Dim sLogFileName As String
            Dim sLogFilePath As String

            ' Ensure sLogFolderPath has ended with a "\" for folder path concatenation purposes. Not having a "\" will not 
            ' create a folder (and by extension, a *.log file) if top folder does not exists yet
            sLogFolderPath = objFileManager.CheckFolderPath(sLogFolderPath)

            ' Prepare sLogFileName and sLogFilePath
            sLogFileName = sLogFileNamePrefix + Format(Today, "yyyy-MM-dd") + sLogFileNamePostfix + ".txt"
            sLogFilePath = sLogFolderPath + sLogFileName

            ' Check folder and file existence before logging the log message
            If Not objFileManager.IsFolderThere(sLogFolderPath) Then
                If Not objFileManager.CreateNewFolder(sLogFolderPath) Then
                    ' The message box shows whatever bSilent is set to, so a failure here needs a
                    ' user to respond.
                    MsgBox("Could not create log folder.", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If

            If Not objFileManager.IsFileThere(sLogFilePath) Then
                If Not objFileManager.CreateNewFile(sLogFilePath) Then
                    MsgBox("Could not create log file.", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If

            ' Prepare log details and post to file
            sLogDetails = Format(Now, "HH:mm:ss") + vbTab + sLogDetails
            sLogDetails += vbNewLine

            ' Add the log message to the existing log file
            objFileManager.AppendFile(sLogFilePath, sLogDetails, objFileManager.GetFileSize(sLogFilePath))

            ' Subscribers receive the full timestamped line, including its newline.
            If bSilent = False Then
                RaiseEvent LogCreated(sLogDetails)
            End If

        Catch ex As Exception
            ' File logging itself failed, so the error goes to the Windows event log under the
            ' source "clsUtilities.clsLog".
            Dim objListener As New EventLog
            objListener.Source = "clsUtilities.clsLog"
            objListener.WriteEntry(ex.Message + " (" + ex.StackTrace + ")")
            objListener.Dispose()
        Finally
            objFileManager = Nothing
        End Try

    End Sub
End Class
