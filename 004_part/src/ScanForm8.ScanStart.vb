' Sets up the scan grid's columns, removes selected results with their image files, and starts a
' form import, a document scan or a hardware scan for ScanForm8. ScanNow chooses the path from
' Settings.ScannerModel. The import and document-scan paths clear an output folder and run an
' OmrProcessor. They then read back semicolon-separated result lines, move each form's image into
' Settings.TempFolder, and feed each line through AssignOMRBuffer and mySCMgr_OnDocComplete. Any
' other model goes through Session2 and ScanManager. DeleteRecord reads cells by column index, so
' it depends on the column layout LoadLVHeader builds. SetButton is the shared way to unlock the
' form and to keep TypeCombo in step with the grid.
Imports ScanToolsPlusLink
Imports System.IO

Partial Public Class ScanForm8
    Inherits Form

    ''' <summary>
    ''' Rebuilds the grid's columns in a fixed order: five identity columns, one column per shown
    ''' question, the two form-name columns, then the scan date. Each column is keyed by a name such
    ''' as "StudNo", "Q3" or "Form1", so later code can look it up by name, and every column is made
    ''' read-only.
    ''' </summary>
    Private Sub LoadLVHeader()
        Try
            Dim FormNames() As String = {"Form Page 1", "Form Page 2"}
            ' nWidth is the question column width: 45 for Q1 to Q99, and 50 from Q100 on so that
            ' three-digit headers fit. For example, j = 99 gives j + 1 = 100 > 99, so Q100 gets
            ' 50. Because j only rises, the width never drops back.
            Dim nWidth As Short = 45

            With ScanGrid.Columns
                ' Clearing first means a repeated call rebuilds the columns rather than appending
                ' a second set after the first.
                .Clear()
                .Add("Status", "Status")
                ScanGrid.Columns("Status").Width = 100
                ScanGrid.Columns("Status").ReadOnly = True

                .Add("Class", "Class")
                ScanGrid.Columns("Class").Width = 85
                ScanGrid.Columns("Class").ReadOnly = True

                .Add("Band", "Band")
                ScanGrid.Columns("Band").Width = 90
                ScanGrid.Columns("Band").ReadOnly = True

                .Add("StudNo", "Student No.")
                ScanGrid.Columns("StudNo").Width = 180
                ScanGrid.Columns("StudNo").ReadOnly = True

                .Add("StudName", "Student Name")
                ScanGrid.Columns("StudName").Width = 200
                ScanGrid.Columns("StudName").ReadOnly = True

                ' When questionCount is zero or less the loop body never runs, and Form1 comes
                ' straight after StudName.
                For j As Int16 = 0 To questionCount - 1
                    If j + 1 > 99 Then
                        nWidth = 50
                    End If
                    ' Questions beyond Questions.Pages get no column, so the grid can have
                    ' fewer question columns than questionCount.
                    If j + 1 <= Questions.Pages Then
                        ' In VB, + binds tighter than &, so j + 1 is computed before the text is
                        ' joined. For example, j = 0 gives the name and header "Q1".
                        .Add("Q" & j + 1, "Q" & j + 1)
                        ScanGrid.Columns("Q" & j + 1).Width = nWidth
                        ScanGrid.Columns("Q" & j + 1).ReadOnly = True
                    End If
                Next

                ' The two form columns take their header text from FormNames, so "Form1" is shown
                ' as "Form Page 1".
                .Add("Form1", FormNames(0))
                ScanGrid.Columns("Form1").Width = 142
                ScanGrid.Columns("Form1").ReadOnly = True
                .Add("Form2", FormNames(1))
                ScanGrid.Columns("Form2").Width = 5 ' the least width; Mono throws below it
                ScanGrid.Columns("Form2").ReadOnly = True
                .Add("DateScan", "Date Scanned")
                ScanGrid.Columns("DateScan").Width = 162
                ScanGrid.Columns("DateScan").ReadOnly = True
            End With

        Catch ex As Exception
            ' Errors are logged, not raised. A failure part-way through leaves the grid with only
            ' the columns added before the fault.
            LogMessage("-@- frmSScanPro: LoadLVHeader: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Asks for confirmation, then deletes from Settings.TempFolder the image file named in a range
    ''' of cells of each selected row, and only then removes the rows and resets the preview. An
    ''' empty grid does nothing, and rows with none selected bring a warning. Declining the prompt
    ''' changes nothing.
    ''' </summary>
    Private Sub DeleteRecord()
        WriteDebugLog("+ frmSScanPro: DeletRecord:~")
        Try
            Dim Obj As DataGridView = Me.ScanGrid
            If Obj.Rows.Count > 0 Then
                If Obj.SelectedRows.Count > 0 Then
                    LogMessage("MB:-frmSScanPro: DeleteRecord: Are You Sure You Want To Delete The Selected Record(s) ?")
                    If MessageBox.Show("Are You Sure You Want To Delete The Selected Record(s) ?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        LogMessage("MB:->>YES")

                        ' The cell range comes from ScanControl.setColIdxOffSet applied to
                        ' RetryCount - 2 and RetryCount - 1. The inner loop walks from the first
                        ' index to the second inclusive, and runs zero times if the first is
                        ' larger.
                        Dim nIndexF1 As Integer = ScanControl.setColIdxOffSet(RetryCount - 2)
                        Dim nIndexF2 As Integer = ScanControl.setColIdxOffSet(RetryCount - 1)

                        ' Files are deleted while all rows still exist, so nRowIndex refers to the
                        ' same rows the user selected. Row removal comes afterwards.
                        For nRowIndex As Integer = 0 To Obj.Rows.Count - 1
                            If Obj.Rows(nRowIndex).Selected = True Then
                                For nIndex As Int16 = nIndexF1 To nIndexF2
                                    ' Cells holding only spaces are skipped, so no path made of
                                    ' the bare temp folder name is ever tested.
                                    If Obj.Item(nIndex, nRowIndex).Value.trim().Length > 0 Then
                                        ' A dot after the first character is taken to mean the
                                        ' cell already has an extension, so the name is used as it
                                        ' stands. Otherwise ".jpg" is appended. For example,
                                        ' "A01.tif" is deleted as "A01.tif" and "A01" as
                                        ' "A01.jpg". A leading dot sits at index 0, so ".x"
                                        ' becomes ".x.jpg".
                                        If Obj.Item(nIndex, nRowIndex).Value.Trim.IndexOf(".") > 0 Then
                                            ' Settings.TempFolder is joined to the cell text
                                            ' through EnsureTrailingSlash, the same way ScanNow
                                            ' makes the copies.
                                            If File.Exists(EnsureTrailingSlash(Settings.TempFolder) & _
                                                           Obj.Item(nIndex, nRowIndex).Value.Trim) Then
                                                File.Delete(EnsureTrailingSlash(Settings.TempFolder) & _
                                                            Obj.Item(nIndex, nRowIndex).Value.Trim)
                                            End If
                                        Else
                                            If File.Exists(EnsureTrailingSlash(Settings.TempFolder) & _
                                                           Obj.Item(nIndex, nRowIndex).Value.Trim & _
                                                           ".jpg") Then
                                                File.Delete(EnsureTrailingSlash(Settings.TempFolder) & _
                                               Obj.Item(nIndex, nRowIndex).Value.Trim & _
                                               ".jpg")
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        Next

                        For Each r As DataGridViewRow In Obj.SelectedRows
                            ScanGrid.Rows.Remove(r)
                        Next

                        ' The count is updated. When rows remain, the current row is reselected.
                        ' When none remain, TypeCombo is re-enabled, the same rule SetButton
                        ' applies.
                        CountLabel.Text = Obj.Rows.Count
                        If Obj.Rows.Count > 0 Then
                            Obj.Rows(Obj.CurrentRow.Index).Selected = True
                        Else
                            TypeCombo.Enabled = True
                        End If

                        ' Clears the page box and the preview so nothing from a removed row stays
                        ' on screen. DGV_Select_Row then refreshes from whichever row is now
                        ' selected.
                        PageTextBox.Text = ""
                        PageTextBox.BackColor = Color.White
                        PageTextBox.Refresh()
                        PreviewBox.Image = Nothing
                        PreviewBox.Refresh()
                        DGV_Select_Row()
                    Else
                        LogMessage("MB:->>No")
                    End If
                Else
                    ' Reached only when the grid has rows but none is selected.
                    MsgBox("No Record(s) Selected !!!", MsgBoxStyle.Exclamation)
                    LogMessage("MB:- DeleteRecord(): No Record(s) Selected !!!")
                End If
            End If
            Obj = Nothing
        Catch ex As Exception
            LogMessage("-@- frmSScanPro: DeleteRecord: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
        WriteDebugLog("+ frmSScanPro: DeletRecord: X")
    End Sub
    ''' <summary>
    ''' pSTATE enables or disables the scan, save, delete and close buttons together. TypeCombo
    ''' ignores pSTATE and follows the grid instead: it is locked while any row exists and unlocked
    ''' when the grid is empty.
    ''' </summary>
    Private Sub SetButton(ByVal pSTATE As Boolean)
        ScanButton.Enabled = pSTATE
        SaveButton.Enabled = pSTATE
        DeleteButton.Enabled = pSTATE
        CloseButton.Enabled = pSTATE
        If ScanGrid.Rows.Count > 0 Then
            TypeCombo.Enabled = False
        Else
            TypeCombo.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Runs one acquisition pass chosen by Settings.ScannerModel, compared after Trim and
    ''' case-sensitively: "Document - Import", "Document - Scan", or anything else for the hardware
    ''' scanner. The import and scan paths leave the buttons enabled on every outcome except a blank
    ''' path setting. Exceptions from any path land in the outer Catch.
    ''' </summary>
    Private Sub ScanNow()
        ' These are the three extensions of the AppNumber data files removed before a hardware
        ' scan. The loop below indexes them as 0 to 2.
        Dim FileImgExt() As String = {".dat", ".ndx", ".tif"}

        ' clsGrphFile is used here only to count files, reset the OMR buffer for each line and
        ' produce the renamed image file names.
        Dim clsGrphFile As New OmrFormProcessor
        Dim strFileContent() As String = Nothing
        Dim strDataLine As String = ""

        ' nLineIndex counts result lines from 0. It also supplies ExamDetails.ClassName as
        ' nLineIndex + 1, so the first line gets "1".
        Dim nLineIndex As Integer = 0
        Dim nFrm1colIdx As Integer = 0
        Dim nFrm2colIdx As Integer = 0
        Dim nTotalCurrentScan As Integer = 0
        Dim strFileValMsg As String = ""
        Try
            If Settings.ScannerModel.Trim = "Document - Import" Then
                If Settings.ImportPath.Trim <> String.Empty Then
                    ' A new OmrProcessor is made on each call, so flags and header data from an
                    ' earlier run are not reused.
                    Session = New OmrProcessor
                    Session._isImportSkipped = False

                    Me.CloseButton.Enabled = False
                    Me.ScanButton.Enabled = False

                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    ' Unless BatchDebug is set, files left in OutputPath by an earlier run are
                    ' deleted, so validation and reading see only this run's output. Subfolders
                    ' are left alone.
                    If Settings.BatchDebug = False And _
                        Directory.Exists(EnsureTrailingSlash(Settings.OutputPath)) Then
                        'delete earlier files from output path
                        For Each strFname As String In _
                            Directory.GetFiles(EnsureTrailingSlash(Settings.OutputPath))
                            ' The existence check skips any entry that disappears between listing
                            ' and deletion.
                            If File.Exists(strFname) = True Then
                                File.Delete(strFname)
                            End If
                        Next
                    End If

                    ' A False result from ImportFormData goes straight to the "processed with
                    ' error" message. Nothing is read back in that case.
                    If Session.ImportFormData(Settings.ImportPath) Then
                        ' ScanCount is a running total kept across calls. nTotalCurrentScan holds
                        ' only this run's file count, which is used below to work out how many
                        ' forms were rejected.
                        ScanCount += clsGrphFile.getTotalFiles(Settings.ImportPath, "")
                        nTotalCurrentScan = clsGrphFile.getTotalFiles(Settings.ImportPath, "")
                        ' An empty result lets the data be read. "001" and any other non-empty
                        ' value each take their own message branch below. The result file path is
                        ' OutputPath, a backslash and ReportLanguage.
                        strFileValMsg = Session.fileValidation(Settings.OutputPath & "\" & Settings.ReportLanguage)
                        If strFileValMsg.Trim = "" Then
                            strFileContent = Session.readCSVFileForms(Settings.OutputPath & "\" & Settings.ReportLanguage)
                            If strFileContent.Length > 0 Then
                                MessageBox.Show("Form import processed successfully.", "Message", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:- Scannow(): Form import processed successfully.")
                                Dim strTargetPath As String = ""
                                Dim ifile As FileInfo = Nothing
                                Dim strFileName As String = ""
                                Dim strFileExt As String = ""

                                ' These give the field positions of the "answers" and "Barcode"
                                ' headers in the semicolon-separated header line. Both are passed
                                ' unchanged to AssignOMRBuffer and fileDataValidation for every
                                ' line.
                                nFrm1colIdx = Session.getStartPositionByHeader(Session.csvHeaderLine, "answers", ";")
                                nFrm2colIdx = Session.getStartPositionByHeader(Session.csvHeaderLine, "Barcode", ";")

                                Do While nLineIndex < strFileContent.Length
                                    strDataLine = strFileContent(nLineIndex)
                                    ' The buffer is reset before each line so marks from the
                                    ' previous form cannot carry into the next.
                                    clsGrphFile.InitOMRBuffer()
                                    AssignOMRBuffer(strDataLine.Trim, nFrm1colIdx, nFrm2colIdx, ";")
                                    strFileValMsg = Session.fileDataValidation(strDataLine, nFrm1colIdx, nFrm2colIdx, ";"c)
                                    ' Any per-line result other than "" or "001" is appended to
                                    ' ExamDetails.Subtitle as one line. For example, a line
                                    ' starting "img1.tif;" with the result "Blank" adds "Form
                                    ' img1.tif is blank ".
                                    If strFileValMsg <> "" And strFileValMsg <> "001" Then
                                        ExamDetails.Subtitle &= "Form " & strDataLine.Trim.Split(";"c)(0).Trim & " is " & strFileValMsg.ToLower() & " " & vbCrLf
                                    End If

                                    ' ValidateDoc is consulted only while Subtitle is still empty
                                    ' at this point.
                                    If ExamDetails.Subtitle = "" Then
                                        ExamDetails.Subtitle = ValidateDoc()
                                    End If

                                    'MultiClass Import
                                    If strDataLine.Trim.Split(";"c).Length > 0 Then
                                        Try
                                            ' The first field of the line is treated as the image
                                            ' path. FileInfo splits it into the folder, the name
                                            ' and the extension.
                                            ifile = New FileInfo(strDataLine.Trim.Split(";"c)(0).ToString.Trim)
                                            strTargetPath = ifile.DirectoryName
                                            ' CreateDirectory does nothing when the folder already
                                            ' exists, so it is safe to call on every line.
                                            Directory.CreateDirectory(EnsureTrailingSlash(Settings.ImageFolder))
                                            Settings.ImagePath = EnsureTrailingSlash(strTargetPath)
                                            strFileName = ifile.Name
                                            strFileExt = ifile.Extension
                                            ' The extension is stripped before renaming and added
                                            ' back afterwards. Replace removes every occurrence of
                                            ' that text, not only the ending. For example,
                                            ' "scan.tif" becomes RenameImageFName("scan", ".tif",
                                            ' BatchText, YearText).
                                            strFileName = clsGrphFile.RenameImageFName(strFileName.Replace(ifile.Extension, ""), ifile.Extension, ExamDetails.BatchText, ExamDetails.YearText).Trim
                                            If ExamDetails.Subtitle.Trim = "" Or ExamDetails.Subtitle.Trim <> "" Then
                                                ' The source is looked up under the returned name in
                                                ' the original folder. It is copied into TempFolder
                                                ' only when no file of that name is already there,
                                                ' then deleted, so the copy acts as a move.
                                                If Not (File.Exists(EnsureTrailingSlash(Settings.TempFolder) & strFileName & strFileExt)) Then
                                                    ifile = New FileInfo(EnsureTrailingSlash(strTargetPath) & strFileName & strFileExt)
                                                    ifile.CopyTo(EnsureTrailingSlash(Settings.TempFolder) & strFileName & strFileExt, True)
                                                    File.Delete(EnsureTrailingSlash(strTargetPath) & strFileName & strFileExt)
                                                End If
                                                Settings.ImagePath = EnsureTrailingSlash(Settings.ImageFolder)
                                            End If
                                        Catch ex As Exception
                                            WriteSupportLog("-@- Importing.." & ex.Message)
                                            LogMessage("MB:-@- Scan now: Importing..", ex, True)
                                            MessageBox.Show(ex.Message)
                                        Finally
                                            ifile = Nothing
                                        End Try
                                    End If

                                    ' ClassName and Teachers(1) are set before
                                    ' mySCMgr_OnDocComplete is called, so the handler receives
                                    ' this line's number and image file name.
                                    ExamDetails.ClassName = (nLineIndex + 1).ToString
                                    ExamDetails.Teachers(1) = (strFileName & strFileExt)
                                    mySCMgr_OnDocComplete(Nothing)
                                    ' Clearing the name keeps the next line from reusing it if
                                    ' that line fails before a new name is assigned.
                                    strFileName = ""
                                    nLineIndex += 1
                                Loop

                                ' The rejected count is the number of files found minus the number
                                ' of lines read. For example, 10 images and 8 lines report "2
                                ' forms rejected".
                                If nTotalCurrentScan <> strFileContent.Length Then
                                    MessageBox.Show("Form import completed with some forms rejected." & vbCrLf & _
                                                    "Current import " & (nTotalCurrentScan - strFileContent.Length).ToString & " forms rejected.", _
                                                    "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    LogMessage("MB:-Scannow: Form import completed with some forms rejected." & _
                                                "Current import " & (nTotalCurrentScan - strFileContent.Length).ToString & " forms rejected.")

                                End If
                                ' HeaderLabel shows ScanCount minus the grid count held in
                                ' CountLabel. Val yields 0 for non-numeric text. For example,
                                ' ScanCount 12 and CountLabel "9" show "3".
                                Me.HeaderLabel.Text = (ScanCount - Val(CountLabel.Text.Trim)).ToString
                            Else
                                ' No data lines came back, so every file in the import path is
                                ' reported as rejected.
                                MessageBox.Show("Form import completed with no form captured.." & vbCrLf & _
                                                "Current scan " & clsGrphFile.getTotalFiles(Settings.ImportPath, "").ToString & " forms rejected.", _
                                                "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Scan now: Form import completed with no form captured.." & _
                                            "Current scan " & clsGrphFile.getTotalFiles(Settings.ImportPath, "").ToString & " forms rejected.")

                                Me.HeaderLabel.Text = (ScanCount - Val(CountLabel.Text.Trim)).ToString
                            End If
                        Else
                            ' The "001" result gets the no-file-output message. Every other
                            ' non-empty result gets the rejected-count message.
                            If strFileValMsg.Trim = "001" Then
                                MessageBox.Show("Form import completed with no file output.", "Message", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Scannow: Form import completed with no file output.")
                            Else
                                MessageBox.Show("Form import completed with no form captured." & vbCrLf & _
                                                "Current scan " & clsGrphFile.getTotalFiles(Settings.ImportPath, "").ToString & " forms rejected.", _
                                                "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Scannow: Form import completed with no form captured.")
                            End If
                            Me.HeaderLabel.Text = (ScanCount - Val(CountLabel.Text.Trim)).ToString
                            WriteSupportLog("File validation.." & strFileValMsg)
                            LogMessage("File validation.." & strFileValMsg)
                        End If
                    Else
                        MessageBox.Show("Form import processed with error.", "Message", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        LogMessage("MB:-Scannow: Form import processed with error.")
                    End If

                    ' Buttons are re-enabled whatever the import outcome, and TypeCombo is set
                    ' from the grid's row count.
                    SetButton(True)
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                Else
                    ' With a blank import path only a message is shown. The buttons were never
                    ' disabled on this path.
                    MessageBox.Show("The form import path is blank. Please set it at Scanner Configuration.", _
                                    "Answer Key Setup", MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    LogMessage("MB:-Scannow: The form import path is blank. Please set it at Scanner Configuration.")
                End If
            ElseIf Settings.ScannerModel.Trim = "Document - Scan" Then
                ' Follows the import path, but reads results from ScanOutputPath and BackupPath,
                ' and takes images from a "<FormName>_files" folder next to Settings.ScanFilePath.
                If Settings.ScanOutputPath.Trim <> String.Empty Then
                    Dim strSubPath As String = ""
                    Dim strTargetPath As String
                    Session = New OmrProcessor
                    Session.isScanSkipped = False

                    Me.CloseButton.Enabled = False
                    Me.ScanButton.Enabled = False
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    If Settings.BatchDebug = False And _
                       Directory.Exists(EnsureTrailingSlash(Settings.ScanOutputPath)) Then
                        'delete earlier files from output path
                        For Each strFname As String In _
                            Directory.GetFiles(EnsureTrailingSlash(Settings.ScanOutputPath))
                            If File.Exists(strFname) = True Then
                                File.Delete(strFname)
                            End If
                        Next
                    End If

                    If Session.ScanFormData(Settings.ScanOutputPath) Then
                        strFileValMsg = Session.fileValidation(Settings.ScanOutputPath & "\" & Settings.BackupPath)
                        Dim strfile As FileInfo
                        strfile = New FileInfo(Settings.ScanFilePath)
                        strTargetPath = strfile.DirectoryName
                        ' FormName is trimmed before use. For example, " Exam " gives the folder
                        ' of ScanFilePath followed by "Exam_files\".
                        strSubPath = EnsureTrailingSlash(strTargetPath) & Settings.FormName.Trim & "_files\"
                        If strFileValMsg.Trim = "" Then
                            strFileContent = Session.readCSVFileForms(Settings.ScanOutputPath & "\" & Settings.BackupPath)
                            If strFileContent.Length > 0 Then
                                MessageBox.Show("Form scan processed successfully.", "Message", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Scannow: Form scan processed successfully.")
                                ' ScanCount grows by the number of files in the images folder, and
                                ' only after a successful read. This path does not report a
                                ' rejected count.
                                ScanCount += clsGrphFile.getTotalFiles(strSubPath, "")
                                Dim strScanFPathFname As String = ""
                                Dim ifile As FileInfo = Nothing
                                Dim strFileName As String = ""
                                Dim strFileExt As String = ""

                                nFrm1colIdx = Session.getStartPositionByHeader(Session.csvHeaderLine, "answers", ";")
                                nFrm2colIdx = Session.getStartPositionByHeader(Session.csvHeaderLine, "Barcode", ";")

                                Do While nLineIndex < strFileContent.Length
                                    strDataLine = strFileContent(nLineIndex)
                                    clsGrphFile.InitOMRBuffer()
                                    AssignOMRBuffer(strDataLine.Trim, nFrm1colIdx, nFrm2colIdx, ";")
                                    strFileValMsg = Session.fileDataValidation(strDataLine, nFrm1colIdx, nFrm2colIdx, ";"c)
                                    If strFileValMsg <> "" And strFileValMsg <> "001" Then
                                        ExamDetails.Subtitle &= "Form " & strDataLine.Trim.Split(";"c)(0).Trim & " is " & strFileValMsg.ToLower() & " " & vbCrLf
                                    End If
                                    If ExamDetails.Subtitle = "" Then
                                        ExamDetails.Subtitle = ValidateDoc()
                                    End If

                                    'MultiClass Import
                                    If strDataLine.Trim.Split(";"c).Length > 0 Then
                                        ' Here the first field is a name relative to strSubPath,
                                        ' not a full path.
                                        strScanFPathFname = strSubPath & strDataLine.Trim.Split(";"c)(0).ToString.Trim
                                        ifile = New FileInfo(strScanFPathFname)
                                        Directory.CreateDirectory(EnsureTrailingSlash(Settings.ImageFolder))
                                        Settings.ImagePath = EnsureTrailingSlash(strSubPath)
                                        strFileName = ifile.Name
                                        strFileExt = ifile.Extension
                                        strFileName = clsGrphFile.RenameImageFName(strFileName.Replace(ifile.Extension, ""), ifile.Extension, ExamDetails.BatchText, ExamDetails.YearText).Trim
                                        ' Unlike the import path, the copy into TempFolder always
                                        ' runs and overwrites any file of the same name. ImagePath
                                        ' then points to TempFolder rather than ImageFolder.
                                        If ExamDetails.Subtitle.Trim = "" Or ExamDetails.Subtitle.Trim <> "" Then
                                            ifile = New FileInfo(strSubPath & strFileName & strFileExt)
                                            ifile.CopyTo(EnsureTrailingSlash(Settings.TempFolder) & strFileName & strFileExt, True)
                                            File.Delete(EnsureTrailingSlash(strSubPath) & strFileName & strFileExt)
                                            Settings.ImagePath = EnsureTrailingSlash(Settings.TempFolder)
                                        End If
                                        ifile = Nothing
                                    End If
                                    ' LogPath2 is set to ImageFolder again on every line before
                                    ' the handler runs.
                                    Settings.LogPath2 = EnsureTrailingSlash(Settings.ImageFolder)
                                    ExamDetails.ClassName = (nLineIndex + 1).ToString
                                    ExamDetails.Teachers(1) = (strFileName & strFileExt)
                                    mySCMgr_OnDocComplete(Nothing)
                                    strFileName = ""
                                    nLineIndex += 1
                                Loop
                                Me.HeaderLabel.Text = (ScanCount - Val(CountLabel.Text.Trim)).ToString
                            Else
                                MessageBox.Show("Form scan completed with no form captured.." & vbCrLf & _
                                                "Current scan " & clsGrphFile.getTotalFiles(strSubPath, "").ToString & " forms rejected.", _
                                                "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Scannow: Form scan completed with no form captured.." & _
                                            "Current scan " & clsGrphFile.getTotalFiles(strSubPath, "").ToString & " forms rejected.")

                                Me.HeaderLabel.Text = (ScanCount - Val(CountLabel.Text.Trim)).ToString
                            End If
                        Else
                            If strFileValMsg.Trim = "001" Then
                                MessageBox.Show("Form scan completed with no file output.", "Message", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Scannow: Form scan completed with no file output.")
                            Else
                                MessageBox.Show("Form scan completed with no form captured." & vbCrLf & _
                                                "Current scan " & clsGrphFile.getTotalFiles(strSubPath, "").ToString & " forms rejected.", _
                                                "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Scannow: Form scan completed with no form captured.")
                            End If
                            Me.HeaderLabel.Text = (ScanCount - Val(CountLabel.Text.Trim)).ToString
                            WriteSupportLog("File validation.." & strFileValMsg)
                            LogMessage("Scannow: File validation.." & strFileValMsg)
                        End If
                    Else
                        MessageBox.Show("Form scan processed with error.", "Message", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        LogMessage("MB:-Scannow: Form scan processed with error.")
                    End If

                    SetButton(True)
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                Else
                    MessageBox.Show("The form output path is blank. Please set it at Scanner Configuration.", "Answer Key Setup", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
                                    MessageBoxDefaultButton.Button1)
                    LogMessage("MB:-Scannow: The form output path is blank. Please set it at Scanner Configuration.")
                End If
            Else
                ' For the hardware scanner, a fresh session object is made, this window's handle
                ' is given to ScanManager, and the buttons are locked before scanning starts.
                CurrentSession = New SessionInfoClass()
                Me.ScanManager.SetClientWindowHandle(Me.Handle.ToInt32())
                SetButton(False)
                Me.ScanManager.SetKernelErrorMode(0)

                With Settings
                    ' AppNumber is read from the ini file and used as the base name of the data
                    ' files. For example, the first file removed is DataFilesPath & AppNumber &
                    ' ".dat".
                    .AppNumber = ReadIni("STPLink83", "STPAppNum")
                    Session2.ScanInitialise(ScanManager, CurrentSession)
                    For nCount As Int16 = 0 To 2
                        ' DataFilesPath is joined with no separator added, so it must already end
                        ' with one.
                        If File.Exists(.DataFilesPath & .AppNumber & FileImgExt(nCount)) Then
                            File.Delete(.DataFilesPath & .AppNumber & FileImgExt(nCount))
                        End If
                    Next

                    ' Every file in ImagePath is cleared before the scan. The folder itself stays.
                    If Directory.Exists(.ImagePath) Then
                        For Each strFname As String In Directory.GetFiles(.ImagePath)
                            If File.Exists(strFname) = True Then
                                File.Delete(strFname)
                            End If
                        Next
                    End If

                    ' The buttons are unlocked here only when Scan returns 1. Any other value
                    ' leaves them as SetButton(False) set them in this method.
                    If Session2.Scan(ScanManager) = 1 Then
                        SetButton(True)
                    End If
                End With
            End If
        Catch ex As Exception
            ' Err.Description carries the caught exception's message. Lines already passed to
            ' mySCMgr_OnDocComplete before the fault stay processed, and the buttons are unlocked
            ' again.
            MessageBox.Show("Scan Error" & vbCrLf & Err.Description, "Scan Error", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            WriteSupportLog("-@- Scan Error" & vbCrLf & Err.Description & vbCrLf & ex.Message)
            LogMessage("MB:-@- Scannow: Scan Error " & vbCrLf & Err.Description)
            LogMessage("", ex, True)

            SetButton(True)
        Finally
            ' Restores the normal cursor on every exit, including the blank-path branches and
            ' exceptions.
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
End Class
