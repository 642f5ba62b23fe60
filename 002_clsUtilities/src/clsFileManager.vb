' Wraps common file and folder tasks, such as path splitting, existence checks, creation, copying,
' deletion, renaming and raw ASCII reads and writes, behind calls that log exceptions and return
' False, "", 0, Nothing or the current time instead of throwing. The path helpers assume "\"
' separators and build on each other. GetFileExtension uses GetFileName, and RenameFile combines
' GetFileContainingFolder, GetFileName, GetFileExtension and IsFileThere to build a free name
' before moving a file. AppendFile and ReadFile share the one ASCII encoder, so text goes through
' them as single bytes per character.
Imports System
Imports System.Text
Imports System.IO
Public Class clsFileManager

    Public objLog As New clsLog

    ''' <summary>
    ''' Upper bound of the numeric suffix RenameFile tries. With 999, suffixes 0 through 999 are
    ''' tried, 1000 names in all, before it gives up.
    ''' </summary>
    Public iMaxFileNameVariation As Integer = 999

#Region "Class Variables"
    ''' <summary>
    ''' Shared by AppendFile and ReadFile. Characters outside ASCII are written as "?" and cannot be
    ''' read back in their original form.
    ''' </summary>
    Private objEncoder As New ASCIIEncoding
#End Region

    ''' <summary>
    ''' Appends a trailing backslash only when one is missing, so "C:\logs" and "C:\logs\" both
    ''' become "C:\logs\" and a file name can be concatenated directly.
    ''' </summary>
    Public Function CheckFolderPath(ByVal sFolderPath As String) As String
        Dim sReturn As String = ""

        Try
            If sFolderPath.EndsWith("\") Then
                sReturn = sFolderPath
            Else
                sReturn = sFolderPath + "\"
            End If
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return sReturn
    End Function

    Public Function IsFolderThere(ByVal sFolderPath As String) As Boolean
        Dim bReturn As Boolean = False

        Try
            bReturn = Microsoft.VisualBasic.FileIO.FileSystem.DirectoryExists(sFolderPath)
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return bReturn
    End Function

    Public Function IsFileThere(ByVal sFilePath As String) As Boolean
        Dim bReturn As Boolean = False

        Try
            bReturn = Microsoft.VisualBasic.FileIO.FileSystem.FileExists(sFilePath)
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return bReturn
    End Function

    Public Function GetAllFolders(ByVal sRootFolderPath As String) As String()
        Dim sReturn As String() = Nothing

        Try
            sReturn = Directory.GetDirectories(sRootFolderPath)
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return sReturn
    End Function

    Public Function GetAllFiles(ByVal sFolderPath As String, Optional ByVal sFileExtension As String = "*.*") As String()
        Dim sReturn As String() = Nothing

        Try
            sReturn = Directory.GetFiles(sFolderPath, sFileExtension)
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return sReturn
    End Function

    ''' <summary>
    ''' For "C:\dir\report.txt", InStrRev finds the last backslash at 1-based position 7, and Mid
    ''' from 8 gives "report.txt". Without the extension, LastIndexOf finds the dot at 0-based 6,
    ''' and Left(…, 6) gives "report".
    ''' </summary>
    Public Function GetFileName(ByVal sFilePath As String, Optional ByVal bWithExtension As Boolean = True) As String
        Dim sReturn As String = ""

        Try
            Dim iIndex As Integer = 0
            Dim sTempName As String = ""

            iIndex = InStrRev(sFilePath, "\")
            If iIndex = 0 Then
                sTempName = sFilePath
            Else
                sTempName = Mid(sFilePath, iIndex + 1)
            End If

            If bWithExtension = False Then
                iIndex = sTempName.LastIndexOf(".")
                ' Requiring the index to be above 0 keeps names that only start with a dot, such
                ' as ".log", whole instead of reducing them to "".
                If iIndex > 0 Then
                    sTempName = Left(sTempName, iIndex)
                End If
            End If

            sReturn = sTempName
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return sReturn
    End Function

    ''' <summary>
    ''' The 1-based position of the last backslash is used as the length, so the separator is kept:
    ''' "C:\dir\a.txt" gives "C:\dir\". A bare file name gives "".
    ''' </summary>
    Public Function GetFileContainingFolder(ByVal sFilePath As String) As String
        Dim sReturn As String = ""

        Try
            Dim iIndex As Integer = InStrRev(sFilePath, "\")

            If iIndex > 0 Then
                sReturn = sFilePath.Substring(0, iIndex)
            End If
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return sReturn
    End Function

    Public Function GetFileSize(ByVal sFilePath As String) As Long
        Dim lReturn As Long = 0

        Try
            lReturn = FileLen(sFilePath)
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return lReturn
    End Function

    Public Function GetFileCreationDateTime(ByVal sFilePath As String) As DateTime
        ' Starts at the current time, so a failed lookup returns the moment of the call rather
        ' than an error value.
        Dim dtReturn As DateTime = Now

        Try
            dtReturn = File.GetCreationTime(sFilePath)
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return dtReturn
    End Function

    Public Function GetFileExtension(ByVal sFilePath As String) As String
        Dim sReturn As String = ""

        Try
            ' Stripping the folder first stops a dot in a folder name, as in "C:\v1.2\readme",
            ' from being taken as an extension.
            sFilePath = GetFileName(sFilePath)
            Dim iIndex As Integer = InStrRev(sFilePath, ".")

            If iIndex > 0 Then
                ' InStrRev is 1-based, so using its result as a 0-based start skips the dot:
                ' "a.tar.gz" gives "gz", without the leading dot.
                sReturn = sFilePath.Substring(iIndex)
            End If
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return sReturn
    End Function

    Public Function CreateNewFolder(ByVal sFolderPath As String) As Boolean
        Dim bReturn As Boolean = False

        Try
            Dim objFolder As DirectoryInfo = System.IO.Directory.CreateDirectory(sFolderPath)
            bReturn = True
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return bReturn
    End Function

    Public Function CreateNewFile(ByVal sFilePath As String) As Boolean
        Dim bReturn As Boolean = False

        Try
            ' File.Create truncates an existing file to zero length. The stream is closed at once
            ' so later opens are not blocked by this handle.
            Dim objFileStream As FileStream = System.IO.File.Create(sFilePath)
            objFileStream.Close()
            bReturn = True
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return bReturn
    End Function

    Public Function CopyFile(ByVal sSourceFile As String, ByVal sDestinationFile As String, ByVal bOverwrite As Boolean) As Boolean
        Dim bReturn As Boolean = False

        Try
            ' With bOverwrite False, an existing destination makes Copy throw, and the method
            ' returns False.
            System.IO.File.Copy(sSourceFile, sDestinationFile, bOverwrite)
            bReturn = True
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' Writes at an absolute offset and overwrites any bytes already there. The log class appends
    ''' by passing the current file size as the offset. FileMode.Open means the file must already
    ''' exist.
    ''' </summary>
    Public Function AppendFile(ByVal sFilePath As String, ByVal sFileData As String, ByVal lOffset As Long) As Boolean
        Dim bReturn As Boolean = False

        Try
            ' Initialize bytes containing the data of sFileData
            Dim bBytes As Byte() = objEncoder.GetBytes(sFileData)
            ' FileShare.Read lets other readers open the file while it is written but refuses
            ' other writers.
            Dim objFileStream As FileStream = New FileStream(sFilePath, FileMode.Open, FileAccess.ReadWrite, FileShare.Read)

            Try
                ' Start writing our data starting where in the file
                objFileStream.Seek(lOffset, SeekOrigin.Begin)
                objFileStream.Write(bBytes, 0, bBytes.Length)
            Finally
                objFileStream.Close()
                objFileStream.Dispose()
            End Try

            bBytes = Nothing

            bReturn = True
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return bReturn
    End Function

    Public Function ReadFile(ByVal sFilePath As String, ByVal lOffset As Long, ByVal iSize2Read As Integer) As String
        Dim sReturn As String = ""

        Try
            ' The buffer is sized to the request. A single Read may return fewer bytes, for
            ' example near the end of the file, and the ReDim below trims to what was actually
            ' read.
            Dim bBuffer As Byte() = New Byte(iSize2Read - 1) {}
            Dim iCount As Integer
            Dim objFileStream As FileStream = New FileStream(sFilePath, FileMode.Open, FileAccess.Read, FileShare.Read)

            Try
                ' Seek the starting offset
                objFileStream.Seek(lOffset, SeekOrigin.Begin)

                ' Read it!
                iCount = objFileStream.Read(bBuffer, 0, iSize2Read)

                ' Let us discard the bytes that we don't need
                ' e.g. Let's say the file size is 10MB, we may not need the rest after 2MB
                ReDim Preserve bBuffer(iCount - 1)
            Finally
                objFileStream.Close()
                objFileStream.Dispose()
            End Try

            Dim sTemp As String = objEncoder.GetString(bBuffer)
            bBuffer = Nothing

            sReturn = sTemp
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return sReturn
    End Function

    ' Read file by line
    Function ReadFileByLines(ByVal sFilePath As String) As String()
        ' A file with no lines leaves sLines unassigned, so the result is Nothing rather than an
        ' empty array.
        Dim sReturn() As String = Nothing

        Try
            Dim sLines() As String = Nothing
            Dim iIndex As Integer = 0
            Dim objReader As StreamReader

            ' The True argument lets the reader detect the encoding from a byte-order mark instead
            ' of assuming one.
            objReader = New StreamReader(sFilePath, True)
            ' Peek returns -1 at the end of the stream, which ends the loop. Each line is trimmed
            ' of surrounding whitespace and added by growing the array one slot at a time.
            Do While objReader.Peek() > 0
                ReDim Preserve sLines(iIndex)
                sLines(iIndex) = objReader.ReadLine().Trim
                iIndex += 1
            Loop

            objReader.Close()
            objReader.Dispose()

            sReturn = sLines
            sLines = Nothing

        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return sReturn
    End Function

    ' bRenameWithoutOverwriteIfExists 
    '   True -  will just adjust the file name
    '   False - will purge/overwrite the existing destination file
    Public Function RenameFile(ByVal sOldFilePath As String, ByVal sNewFilePath As String, Optional ByVal bRenameWithoutOverwriteIfExists As Boolean = True) As Boolean
        Dim bReturn As Boolean = False

        Try
            ' Determine if we need to adjust sNewFilePath since file of such name exists already
            If IsFileThere(sNewFilePath) Then
                If bRenameWithoutOverwriteIfExists Then

                    ' Add variation to the file name of the rename file until variation will be successful
                    Dim iIndexVariation As Integer
                    Dim sNewFilePathVariant As String = ""
                    For iIndexVariation = 0 To iMaxFileNameVariation
                        ' For an existing "C:\out\a.txt", the first candidate is
                        ' "C:\out\a_00000000.txt". The index is padded to eight digits, so names
                        ' sort in try order.
                        Dim sVariation As String = GetFileContainingFolder(sNewFilePath) + GetFileName(sNewFilePath, False) + "_" + iIndexVariation.ToString("D8") + "." + GetFileExtension(sNewFilePath)
                        If IsFileThere(sVariation) = False Then
                            sNewFilePath = sVariation
                            Exit For
                        End If
                    Next

                    ' If this is true, then there is high probability that the duplicate file that we are renaming to is somewhat corrupt
                    ' Or we have a lot of files with the same name in the same folder
                    If iIndexVariation > iMaxFileNameVariation Then
                        ' if we can't rename the file, we return that incident through the return value
                        objLog.Log("File name variation is out of range. Could not rename file.")
                        ' Leaving early returns the function's default value, False, without
                        ' renaming.
                        Exit Function
                    End If
                Else
                    ' Purge the file if already existing
                    If PurgeFile(sNewFilePath) = False Then
                        objLog.Log("Failed to delete existing file with duplicate name. Could not rename file.")
                        Exit Function
                    End If
                End If
            End If

            ' Perform renaming
            Rename(sOldFilePath, sNewFilePath)
            bReturn = True
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return bReturn
    End Function

    Public Function DeleteFolder(ByVal sFolderPath As String) As Boolean
        Dim bReturn As Boolean = False
        Try
            ' The True argument deletes the folder recursively with all its files and subfolders.
            Directory.Delete(sFolderPath, True)
            bReturn = True
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return bReturn
    End Function

    Public Function PurgeFile(ByVal sFilePath As String) As Boolean
        Dim bReturn As Boolean = False

        Try
            ' The Visual Basic Kill call accepts wildcards, so a path containing "*" or "?" can
            ' delete several files.
            Kill(sFilePath)
            bReturn = True
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return bReturn
    End Function

End Class
