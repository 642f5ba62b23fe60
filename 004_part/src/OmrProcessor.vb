Imports System.Threading
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Timers.Timer
Imports DMClsLibrary

''' <summary>
''' Runs the Java mark-reading tool to import or scan sheets, then reads and checks the CSV files it
''' writes.
''' </summary>
Public Class OmrProcessor

#Region "Variables"
  Public _isImportSkipped As Boolean
  Public isScanSkipped As Boolean
  Private deviceNumber As String
  Private javaExePath As String
  Private processType As String
  Private importResult As String
  Private scanResult As String
  Private Shared WithEvents objTimer As Timers.Timer
  Private Shared timerTicks As Integer
  Public csvHeaderLine As String
#End Region

#Region "Functions"

  Public Function ImportFormData(ByVal sImpFilePath As String) As Boolean
    ImportFormData = True
    Dim th As Threading.Thread = Nothing


    Try
      Dim procArgs As String

      'Set Java Run time full path
      javaExePath = Settings.ExPath & "runtime\bin\java.exe"

      procArgs = "-cp """ & (Settings.ExPath & "app\omr-3.0-full.jar") & """ -Djava.library.path=""" & (Settings.ExPath & "app") & """ com.pilot.omr.gui.Command "
      ' Set before the skip check, so the name changes on every call; the tool writes to
      ' OutputPath plus this name.
      Settings.ReportLanguage = "output" & Now.ToString("yyyyMMddhhmmss") & ".csv"
      If Not _isImportSkipped Then
        Dim args As String = ""

        'io argument for custom artwork
        With Settings
          args = procArgs & "-f """ & .FormFilename & """ -import """ & .ImportPath & """ -s """ & .ScanFilePath & """ -t csv -o """ & .OutputPath & "\" & .ReportLanguage & """ -th """ & .MarkReaderThreshold & """ -d"
        End With

        importResult = ""


        processType = "import"

        importResult = startProcess(args)

        If importResult.ToLower = "true" Then
          ImportFormData = True
        Else
          ImportFormData = False
        End If
      End If
    Catch exp As Exception
      MessageBox.Show("frmscanPro: ImportFormData EXERROR:  " & exp.Message)
      WriteSupportLog(exp.Message)
      LogMessage("ImportFormData:", exp, True)
      ImportFormData = False
      If th IsNot Nothing Then
        th.Abort()
      End If
      Return False
    Finally
      If th IsNot Nothing And ImportFormData Then
        th.Abort()
      End If
    End Try
    Return ImportFormData
  End Function

  Public Function ScanFormData(ByVal sOutFilePath As String) As Boolean
    ScanFormData = True
    Dim th As Threading.Thread = Nothing

    Try
      Dim procArgs As String

      'Set Java Run time full path
      javaExePath = Settings.ExPath & "runtime\bin\java.exe"

      deviceNumber = Settings.DeviceNumber

      procArgs = "-cp """ & (Settings.ExPath & "app\omr-3.0-full.jar") & """ -Djava.library.path=""" & (Settings.ExPath & "app") & """ com.pilot.omr.gui.Command "
      ' Set before the skip check, so the name changes on every call; the scan output goes under
      ' ScanOutputPath.
      Settings.BackupPath = "snoutput" & Now.ToString("yyyyMMddhhmmss") & ".csv"

      If Not isScanSkipped Then

        Dim args As String = ""

        With Settings
          args = procArgs & " -f """ & .FormFilename & """ -scan -s """ & .ScanFilePath & """ -t csv -o """ & .ScanOutputPath & "\" & .BackupPath & """ -th """ & .MarkReaderThreshold & """ -d 1 -dpi """ & .DPI & """ "
        End With

        scanResult = ""


        processType = "scan"

        scanResult = startProcess(args)

        If scanResult.ToLower = "true" Then
          ScanFormData = True
        Else
          ScanFormData = False
        End If
      End If

    Catch ex As Exception
      MessageBox.Show(ex.Message)
      ScanFormData = False
      If th IsNot Nothing Then
        th.Abort()
      End If
      Return False
    Finally
      If th IsNot Nothing And ScanFormData Then
        th.Abort()
      End If
    End Try
    Return ScanFormData
  End Function

  ''' <summary>
  ''' Returns "True" or "False" from the start and wait, or "&lt;exception code&gt;-&lt;message&gt;"
  ''' on error; callers compare the lowercased text with "true".
  ''' </summary>
  Private Function startProcess(ByVal args As String) As String
    Dim thisprocess As Process = Nothing

    Try
      Dim psinfo As New System.Diagnostics.ProcessStartInfo(javaExePath)

      psinfo.Arguments = args
      psinfo.UseShellExecute = False
      psinfo.ErrorDialog = False


      psinfo.CreateNoWindow = True
      psinfo.RedirectStandardOutput = True
      psinfo.RedirectStandardInput = True
      If Settings.BatchDebug Then
        psinfo.WindowStyle = ProcessWindowStyle.Normal
      Else
        psinfo.WindowStyle = ProcessWindowStyle.Hidden
      End If


      thisprocess = New Process

      thisprocess.StartInfo = psinfo

      Dim rc As Boolean = thisprocess.Start()
      ' The device number goes to the tool on standard input right after start, which needs
      ' RedirectStandardInput and UseShellExecute False.
      thisprocess.StandardInput.WriteLine(deviceNumber)

      If rc = True Then
        ''waiting
        LogMessage("Waiting for  " & processType & " complete")
        ' ReadToEnd below blocks until the tool closes its output, and the wait for exit follows it.
      End If
      Dim sReccount As String = thisprocess.StandardOutput.ReadToEnd
      If rc = True Then
        thisprocess.WaitForExit()
      End If
      ' The count is the number of CRLF breaks in the output, so "a" CRLF "b" CRLF logs 2.
      LogMessage("Files/Processes " & UBound(Split(sReccount, vbCrLf)) & " " & processType & "ed Successfully. " & vbCrLf & sReccount)
      WriteSupportLog(Now.ToString("dd/MM/yyyy hh:mm:ss tt") & " : " & processType & " : " & sReccount)


      If processType = "import" Then
        importResult = rc.ToString
        startProcess = importResult
        Exit Function
      Else
        scanResult = rc.ToString
        startProcess = scanResult
        Exit Function
      End If

    Catch exp As Exception

      'had problem
      Dim errorCode As Integer = Marshal.GetExceptionCode()

      WriteSupportLog("cF211" & exp.Message & "-" & javaExePath)
      WriteSupportLog("cF212Exception Exit.." & exitCodeText(thisprocess) & "-" & javaExePath)
      LogMessage("Exception Exit.." & exitCodeText(thisprocess) & "-" & javaExePath, exp, True)


      If processType = "import" Then
        importResult = errorCode.ToString & "-" & exp.Message
        startProcess = importResult
        Exit Function
      Else
        scanResult = errorCode.ToString & "-" & exp.Message

        startProcess = scanResult
        Exit Function
      End If

    Finally
      If thisprocess IsNot Nothing Then
        thisprocess.Close()
        thisprocess.Dispose()
      End If
    End Try

  End Function

  Private Shared Function exitCodeText(ByVal p As Process) As String
    If p Is Nothing Then Return ""
    Try
      Return p.ExitCode.ToString
    Catch ex As Exception
      Return ""
    End Try
  End Function

  Public Function readCSVFile(csvFilePath As String) As String
    Dim row As String = ""

    ' Convert.ToInt16 throws for values above 32767, and this line is outside the Try, so the
    ' caller gets that exception.
    Dim iTimeOut As Integer = Convert.ToInt16(Settings.Timeout)
    Dim FR As Object = Nothing
    Dim vstr As String = ""
    Try
      objTimer = New Timers.Timer()
      objTimer.AutoReset = True
      objTimer.Enabled = True
      ' One tick per 1000 ms, so Settings.Timeout is counted in seconds; a timeout of 30 waits
      ' about 30 seconds.
      objTimer.Interval = 1000
      Dim openWatch As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()
      Do
        'Start timer
        objTimer.Start()
        'reset ticker
        timerTicks = 0
        'loop until file is there
        Do While Not IO.File.Exists(csvFilePath)
          If timerTicks >= iTimeOut Then
            Exit Do
          End If
        Loop
        'stop the timer
        objTimer.Stop()
        'is the file there?
        If Not IO.File.Exists(csvFilePath) Then
          Throw New Exception(csvFilePath & " CSV output file does not exists. Timeout.." & timerTicks.ToString)
        End If

        Try
          FR = New CsvFileReader(csvFilePath, EmptyLineBehavior.NoColumns)
          ' If the reader cannot open the file, the outer loop tries again; the file already
          ' exists, so the retry starts at once.
          Exit Do
        Catch exIo As IOException
          If Not FR Is Nothing Then
            FR.Dispose()
          End If
          WriteSupportLog("cF286Document reader.." & exIo.Message)
          Call LogMessage("readCSVFile: Document reader.." & exIo.Message)
        Catch ex As Exception
          If Not FR Is Nothing Then
            FR.Dispose()
          End If
        End Try
        If openWatch.Elapsed.TotalSeconds >= iTimeOut Then
          Throw New Exception(csvFilePath & " CSV output file could not be opened. Timeout.." & iTimeOut.ToString)
        End If

      Loop

      Dim dataLineCount As Integer = 0
      Dim iRow As Integer = 0
      Dim vDataRow As New List(Of String)

      ' Row 0 is the header; only field 0 of each row is kept, and fileDataValidation later splits
      ' that text on its own delimiter.
      Do While FR.ReadRow(vDataRow)
        If dataLineCount = 0 Then
          csvHeaderLine = vDataRow(0)
        Else
          iRow = 0
          row = vDataRow(iRow)
          ' Only the first data row is read; row stays "" when the file has just a header or
          ' reading fails.
          Exit Do
        End If
        dataLineCount += 1
      Loop

      FR.Dispose()

    Catch ex As Exception
      MessageBox.Show(ex.Message & ".." & vstr)
    Finally
      If FR IsNot Nothing Then
        FR.Dispose()
      End If
    End Try

    Return row

  End Function


  Public Function readCSVFileForms(csvFilePath As String) As String()
    Dim vRows As New List(Of String)

    Dim iTimeOut As Integer = Convert.ToInt16(Settings.Timeout)
    Dim FR As Object = Nothing
    Dim vstr As String = ""
    Try
      objTimer = New Timers.Timer()
      objTimer.AutoReset = True
      objTimer.Enabled = True
      objTimer.Interval = 1000
      Dim openWatch As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()
      Do
        'Start timer
        objTimer.Start()
        'reset ticker
        timerTicks = 0
        'loop until file is there
        Do While Not IO.File.Exists(csvFilePath)
          If timerTicks >= iTimeOut Then
            Exit Do
          End If
        Loop
        'stop the timer
        objTimer.Stop()
        'is the file there?
        If Not IO.File.Exists(csvFilePath) Then
          Throw New Exception(csvFilePath & " CSV output file does not exists. Timeout.." & timerTicks.ToString)
        End If

        Try
          FR = New CsvFileReader(csvFilePath, EmptyLineBehavior.NoColumns)
          Exit Do
        Catch ex As Exception
          Call LogMessage("readCSVFileForms: ", ex, True)
          If Not FR Is Nothing Then
            FR.Dispose()
          End If
        End Try
        If openWatch.Elapsed.TotalSeconds >= iTimeOut Then
          Throw New Exception(csvFilePath & " CSV output file could not be opened. Timeout.." & iTimeOut.ToString)
        End If
      Loop

      Dim dataLineCount As Integer = 0


      Dim iRow As Integer = 0
      Dim vrowDataValue As New List(Of String)
      Dim row As String = ""

      ' Collects field 0 of every data row; the array is empty when only a header is present or an
      ' error occurs.
      Do While FR.ReadRow(vrowDataValue)
        If dataLineCount = 0 Then
          csvHeaderLine = vrowDataValue(0)
        Else
          iRow = 0
          row = vrowDataValue(iRow)
          vRows.Add(row)
        End If
        dataLineCount += 1
      Loop

      FR.Dispose()

    Catch ex As Exception
      MessageBox.Show(ex.Message & ".." & vstr)
      Call LogMessage(vstr & "  ", ex, True)
    Finally
      If FR IsNot Nothing Then
        FR.Dispose()
      End If
    End Try

    Return vRows.ToArray

  End Function

  ''' <summary>
  ''' Timer and counter are Shared, so all instances and both CSV readers use one tick count, reset
  ''' to 0 at the start of each wait.
  ''' </summary>
  Private Shared Sub objTimer_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles objTimer.Elapsed
    timerTicks += 1
  End Sub

  ''' <summary>
  ''' File validation checks if file has no record , has zero size
  ''' </summary>
  ''' <param name="strPathFilename">Path and filename all</param>
  ''' <returns>String - Validation message</returns>
  ''' <remarks></remarks>
  Public Function fileValidation(strPathFilename As String) As String
    ' Returns "" for a non-empty file, "001" when it is missing, a message when it is empty, and
    ' the exception message on error.
    fileValidation = ""
    Dim objFile As FileInfo = Nothing
    Try
      objFile = New FileInfo(strPathFilename)
      If (objFile.Exists) Then
        'check if the sheet/file is on scanner
        If (objFile.Length = 0) Then
          fileValidation = "No sheet on scanner! File size is zero."

        End If
      Else 'check if the sheet is on scanner
        fileValidation = "001"
      End If
    Catch ex As Exception
      Call LogMessage("fileValidation:", ex, True)
      fileValidation = ex.Message
    End Try

  End Function

  ''' <summary>
  ''' Process file data validation
  ''' Rule is,when user scan next form with blank invalid data column, the response data will be corrupted
  ''' It checks if data has atleast one field has blank value. Barcode,OMR fields
  ''' </summary>
  ''' <param name="strDataLine">Delimited data line</param>
  ''' <param name="iStartIndex">Start index to process before file is generated</param>
  ''' <param name="iEndIndex">End index to to process before file is generated</param>
  ''' <param name="strDelim">File delimiter</param>
  ''' <returns>String - Return validation message, if blank file return 001-invalid file code</returns>
  ''' <remarks>Web upload being delimited comma ',' ,requires change on delimiter</remarks>
  Public Function fileDataValidation(strDataLine As String, iStartIndex As Integer, iEndIndex As Integer, Optional strDelim As Char = ";"c) As String
    fileDataValidation = ""

    Dim cntInValidData As Integer = 0
    Dim j As Integer = iStartIndex
    Dim sCellValue As String = ""
    Dim bBarCodeHasValue As Boolean = False
    Dim iColIndex As Integer = 0
    Try

      ' 99999 means to the end: with "a;;c;d", start 1 and end 99999, end becomes 5, fields 1 to
      ' 4 are checked, field 2 is blank and "001" is returned.
      If iEndIndex = 99999 Then
        iEndIndex = strDataLine.Split(strDelim).Length + 1
      End If
      If csvHeaderLine IsNot Nothing AndAlso csvHeaderLine.ToLower.IndexOf("Barcode".ToLower) >= 0 Then
        Dim sForm() As String = strDataLine.Split(strDelim)
        'get the columnindex of barcode field in csv file
        iColIndex = getStartPositionByHeader(csvHeaderLine, "Barcode", strDelim)
        ' The header position is 1-based; with no column named exactly Barcode it is 0, index -1
        ' throws and the exception message is returned.
        sCellValue = sForm.GetValue(iColIndex - 1).ToString 'add row count for data row
        If sCellValue.Trim = "" Then
          fileDataValidation = "Not the correct form scanned. Barcode is blank!"
        ElseIf sCellValue.Trim.ToUpper <> Settings.FormFilename.Trim.ToUpper Then
          fileDataValidation = "Not the correct form scanned."
        End If
        bBarCodeHasValue = True
      End If
      If fileDataValidation = "" Then
        sCellValue = ""
        If bBarCodeHasValue Then
          ' With the barcode in column 5, iEndIndex becomes 4 and fields iStartIndex to 3 are
          ' checked.
          iEndIndex = iColIndex - 1
        End If
        ' Field numbers are 1-based and iEndIndex is exclusive; field j is Split index j - 1.
        While j < iEndIndex
          sCellValue = strDataLine.Split(strDelim)(j - 1).ToString.Trim
          If sCellValue.Trim = "" Then
            cntInValidData += 1
          End If
          j += 1
        End While
        If cntInValidData > 0 Then ''invalid file code-blank data file
          fileDataValidation = "001"
        End If
      End If
    Catch ex As Exception
      Call LogMessage("fileDataValidation: ", ex, True)
      fileDataValidation = ex.Message
    End Try
  End Function

  ''' <summary>
  ''' Get data start position for the desired head name
  ''' Web upload being delimited comma ',' ,requires change on delimiter
  ''' </summary>
  ''' <param name="sLine">First line of the delimited data line</param>
  ''' <param name="sSearchHeader">Header to search, it will return the index of this header in the line</param>
  ''' <returns>Integer - start position for the desired head name or 0 if no match</returns>
  ''' <remarks></remarks>
  Public Function getStartPositionByHeader(ByVal sLine As String, ByVal sSearchHeader As String, ByVal sDelim As String) As Integer
    ' Returns the 1-based position of the first header equal after trimming and ignoring case, or
    ' 0; only the first character of sDelim is used.
    getStartPositionByHeader = 0
    Try
      For i As Integer = 0 To sLine.Split(CChar(sDelim)).Length - 1
        If sLine.Split(CChar(sDelim)).GetValue(i).ToString.Trim.ToLower = sSearchHeader.Trim.ToLower Then
          getStartPositionByHeader = i + 1
          Exit For
        End If
      Next
    Catch ex As Exception
      Throw New Exception(ex.Message)
    End Try
  End Function

  ''' <summary>
  ''' Delete output files after processing.
  ''' </summary>
  ''' <param name="sFilePath">File path one by one on scanned list</param>
  ''' <returns>Boolean - Return true if output file get deleted successfully</returns>
  ''' <remarks></remarks>
  Public Function deleteOutputFile(sFilePath As String) As Boolean
    deleteOutputFile = False
    Try
      ' Deletes only for the two Document scanner models and never in BatchDebug; otherwise
      ' nothing happens and False is returned.
      If (Settings.ScannerModel.Trim = "Document - Import") Or (Settings.ScannerModel.Trim = "Document - Scan") Then
        If Not Settings.BatchDebug Then
          If sFilePath.Trim <> "" Then
            ' File.Delete does not throw for a missing file, so True is returned even if nothing
            ' was there.
            File.Delete(sFilePath)
            deleteOutputFile = True
          Else
            Throw New Exception("Output file path is blank!")
          End If
        End If
      End If
    Catch ex As Exception
      Call LogMessage("deleteOutputFile: ", ex, True)
      Throw New Exception(ex.Message)
    End Try
  End Function
#End Region

End Class
