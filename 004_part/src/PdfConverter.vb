Imports System.IO

''' <summary>
''' Converts PDF files in the import folder by running an external utility through a generated batch
''' file, then reads back what the utility printed.
''' </summary>
Public Class PdfConverter
    Private fileName As String
    Private totalPDFfiles As Integer = 0, totaljpgfiles As Integer = 0
    Private foldername As String = ""
    ''' <summary>
    ''' Holds the standard output of the last EXE_FILE run. PDF_FILE searches it for the success
    ''' text.
    ''' </summary>
    Public ConvertOutput As String = ""

    ''' <summary>
    ''' Runs the converter once per PDF in ImportPath and deletes each PDF whose output reports
    ''' success. Failures are collected into one message box. Nothing happens when CopyInput is "1".
    ''' </summary>
    Public Sub PDF_FILE()
        Dim runapp As String
        Dim oBf As New OmrFormProcessor
        Dim filelist() As String
        Dim message As String = ""

        Try

            If Trim(MainModule.Settings.CopyInput) = "1" Then
                Exit Sub
            End If

            If Directory.Exists(MainModule.Settings.ImportPath) = False Then
                MsgBox("frmScanPro: ImportPath not found ")
                MainModule.LogMessage("frmscanPro: PDF_FILE: Importpath not found ")
                Exit Sub
            End If

            ' Both the utility and its library must sit in the application folder, or no file is
            ' converted.
            If IO.File.Exists(Application.StartupPath() & "\pdfutilities.exe") = False Or IO.File.Exists(Application.StartupPath() & "\pdfutil.dll") = False Then
                MsgBox("Unable to Process PDF file.Missing support files. Contact Vendor.")
                MainModule.LogMessage("Unable to Process PDF file.Missing support files. Contact Vendor.")
                Exit Sub
            End If

            totalPDFfiles = oBf.getTotalFiles(MainModule.Settings.ImportPath, ".pdf")
            totaljpgfiles = oBf.getTotalFiles(MainModule.Settings.ImportPath, ".jpg")
            totaljpgfiles = totaljpgfiles + oBf.getTotalFiles(MainModule.Settings.ImportPath, ".jpeg")
            ' Paths are stored from index 1. With 3 PDFs the array has indexes 0 to 4, slots 1 to
            ' 3 hold the paths, and 0 and 4 stay empty.
            ReDim filelist(totalPDFfiles + 1)

            Dim s As Integer = 1
            For Each foundfile As String In Directory.GetFiles(MainModule.Settings.ImportPath)
                Dim fil As New FileInfo(foundfile.ToString)
                ' The extension is lower-cased so that ".PDF" and ".Pdf" also match.
                If fil.Extension.Trim.ToLower = ".pdf" Then
                    filelist(s) = foundfile.ToString
                    s = s + 1
                End If
            Next

            For k As Integer = 1 To totalPDFfiles
                ' The batch first switches to the drive of the startup path (the text up to and
                ' including the colon, such as "C:"), then changes into that folder. This lets the
                ' utility be started by its bare name.
                runapp = Application.StartupPath.Substring(0, Application.StartupPath.IndexOf(":") + 1)
                runapp = runapp & vbCrLf & "cd " & Application.StartupPath
                ' The PDF path is passed quoted, followed by a literal ### and the import folder.
                runapp = runapp & vbCrLf & "pdfutilities " & QuoteBatchArgument(filelist(k)) & " ### " & MainModule.Settings.ImportPath
                EXE_FILE(runapp)

                ' Success is judged only by this text in standard output. Any other output counts
                ' as a failure, and the PDF is kept.
                If ConvertOutput.Contains("Successfully converted") = False Then
                    ' Only the part of the path after the last backslash is listed.
                    message = message & filelist(k).Substring(filelist(k).LastIndexOf("\") + 1) & " Problem Processing selected File. " & vbCrLf
                Else
                    File.Delete(filelist(k))
                End If
            Next

            If message <> "" Then
                MsgBox("File Converting Information : " & vbCrLf & message)
                MainModule.LogMessage("clsPDF: PDF_FILE:  File Converting Information : " & vbCrLf & message)
            End If

        Catch ex As Exception
            MainModule.LogMessage("clsPDF: PDF_FILE: EXERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the value in double quotes and doubles each percent sign so the batch interpreter does
    ''' not expand it. For example, C:\a%b.pdf becomes "C:\a%%b.pdf".
    ''' </summary>
    Private Shared Function QuoteBatchArgument(ByVal value As String) As String
        Return """" & value.Replace("%", "%%") & """"
    End Function

    ''' <summary>
    ''' Writes msg to C.bat in the startup folder and runs it hidden through cmd /c. Standard output
    ''' goes to ConvertOutput, standard error goes to foldername, and the batch file is deleted
    ''' afterwards.
    ''' </summary>
    Public Sub EXE_FILE(ByVal msg As String)
        Dim batchfile As String = Application.StartupPath & "\C.bat"
        ConvertOutput = ""

        Try
            If Directory.Exists(Application.StartupPath) Then
                If File.Exists(batchfile) Then
                    File.Delete(batchfile)
                End If
                File.Create(batchfile).Close()
            Else
                Directory.CreateDirectory(Application.StartupPath)
            End If

            ' WriteAllText creates or overwrites the batch file, so its content is exactly msg.
            File.WriteAllText(batchfile, msg)

            Using myProcess As New Process()
                With myProcess.StartInfo
                    ' The batch runs through the command interpreter, which is looked up in the
                    ' current folder first.
                    .FileName = "cmd.exe"
                    .UseShellExecute = False
                    .CreateNoWindow = True
                    .RedirectStandardOutput = True
                    .RedirectStandardError = True
                    .Arguments = "/c """ & batchfile & """"
                    .Verb = "runas"
                End With


                Dim errorTask As System.Threading.Tasks.Task(Of String) = Nothing
                If myProcess.Start Then
                    ' Standard error is read asynchronously while standard output is read to the
                    ' end, so neither pipe can fill up and stall the child process.
                    errorTask = myProcess.StandardError.ReadToEndAsync()
                    ConvertOutput = myProcess.StandardOutput.ReadToEnd()
                    ' A timeout of -1 waits with no limit.
                    myProcess.WaitForExit(-1)
                End If

                If (errorTask IsNot Nothing) Then
                    foldername = errorTask.Result.ToString.Trim
                End If

            End Using
            ' Windows file names ignore case, so "c.bat" names the same batch file written above.
            File.Delete(Application.StartupPath & "\c.bat")

        Catch ex As Exception
            MsgBox("clsPDF: EXE_FILE: " & ex.Message)
            MainModule.LogMessage("clsPDF: EXE_FILE: EXERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the chosen path, "0" when the dialog is cancelled, or Nothing when an exception is
    ''' caught.
    ''' </summary>
    Public Function PDF_FILE_Dialog_Box() As String
        Try
            Dim myFilePath As String = ""
            Dim fileTypes As String = ""

            Using openFileDialog1 As New OpenFileDialog()
            fileTypes = "(*.pdf)|*.pdf|All files (*.*)|*.*"

            With openFileDialog1
                .InitialDirectory = ""
                .Filter = fileTypes
                .FilterIndex = 1
                .Title = "File Selection Dialog"

                If .ShowDialog() = DialogResult.OK Then
                    myFilePath = .FileName
                Else
                    Return "0"
                End If

                ' The Using block also disposes the dialog when it ends.
                .Dispose()
            End With
            End Using

            Return myFilePath

        Catch ex As Exception
            MsgBox("clsPDF: PDF_FILE_Dialog_Box: " & ex.Message)
            MainModule.LogMessage("clsPDF: PDF_FILE_Dialog_Boxe: EXERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try
    End Function

End Class
