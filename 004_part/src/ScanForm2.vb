' Runs a scanning session for answer forms in one of three modes chosen by Settings.ScannerModel:
' importing a folder of form images, converting scanned documents to a CSV, or driving a hardware
' scanner through a ScanningManager. In the two document modes, ScanNow reads one CSV row per
' form, fills the shared MainModule.ExamDetails through an OmrFormProcessor, and then calls
' mySCMgr_OnDocComplete directly, the same handler the hardware scanner raises.
' ExamDetails.Subtitle carries the validation errors: when it is empty the form is added as a row
' in ScanListView, and otherwise it is counted as rejected and shown in an error dialog. The
' accepted, total and rejected labels hold running counts that later code reads back with Val.
' Saving through SaveRecordTORRILIX and the double-click page viewer both work from the rows in
' the list.
Option Explicit On
Imports System.IO
Imports System.Drawing.Imaging

Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports ScanToolsPlusLink

Imports System.Data.OleDb


Public Class ScanForm2

#Region "Define Questionnaire global Variables"
    Private Const gCBLoadData = True
    Private Const gCBSaveData = False

#End Region

#Region "Define global Variables"

    ''' <summary>
    ''' Used only in the hardware scanner branch, where it initialises the manager and session and
    ''' starts the scan.
    ''' </summary>
    Private myDAPScan As New ScannerConfigMapper
    ''' <summary>
    ''' Field instance used by the scanner event handlers to parse sheet and document records and to
    ''' save the list.
    ''' </summary>
    Private myOMR As New OmrFormProcessor

    ''' <summary>
    ''' Created in frmScan_Load and shut down with Quit in frmScan_FormClosed; its XPrint,
    ''' OnSheetAtPrintHead, OnDocComplete and SessionComplete events are handled below.
    ''' </summary>
    Private WithEvents mySCMgr As ScanningManager
    ''' <summary>
    ''' Replaced with a new OmrProcessor at the start of each import or document scan.
    ''' </summary>
    Private WithEvents myIMPORT As OmrProcessor

    ''' <summary>
    ''' Running total of input files over every import or scan in this form's lifetime; the rejected
    ''' label is recomputed from it as totalFiles minus accepted.
    ''' </summary>
    Private totalFiles As Integer
#End Region

#Region "Form procedures"

    ''' <summary>
    ''' Prepares the shared exam state, licenses the scanning manager and builds the list columns
    ''' before any scan can run.
    ''' </summary>
    Private Sub frmScan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        MainModule.IsFirstRun = False

        ' ReDim gives indexes 0 to MaxQuestionsPerForm, and the code below uses answers from index
        ' 1; Teachers gets 0 to 2 and only 1 and 2 are read.
        ReDim MainModule.ExamDetails.Subjects(Settings.MaxQuestionsPerForm)
        ReDim MainModule.ExamDetails.Teachers(2)

        mySCMgr = New ScanToolsPlusLink.ScanningManagerClass()
        mySCMgr.License = Settings.ProductKey

        ' The session total is padded to three digits, so 7 with title "Math" shows "007 - Math".
        SessionNumberLabel.Text = Format(MainModule.ClassInfo.Total, "000") & " - " & MainModule.ClassInfo.Title
        MainModule.ExamDetails.BatchText = ""

        Call LoadLVHeader()

        ' The view button opens a folder of form images, which exists only in the two document
        ' modes.
        If Settings.ScannerModel.Trim() = "Document - Scan" Or Settings.ScannerModel.Trim() = "Document - Import" Then
            ViewScanButton.Visible = True
            ViewScanButton.Enabled = True
        Else
            ViewScanButton.Visible = False
            ViewScanButton.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Ends the manager's session before the references are dropped, so the scanner is not left
    ''' running after the form goes away.
    ''' </summary>
    Private Sub frmScan_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        mySCMgr.Quit()
        mySCMgr = Nothing
        myDAPScan = Nothing
        myOMR = Nothing

        MyBase.Dispose()

    End Sub

    Private Sub btnSCAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanButton.Click

        Call ScanNow()

    End Sub

    Private Sub btnDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click

        Call DeleteRecord()

    End Sub

    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        myOMR.SaveRecordTORRILIX(Me)

    End Sub

    ''' <summary>
    ''' Any rows still in the list are saved before closing, and IsFirstRun is set back to True only
    ''' in that case.
    ''' </summary>
    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click

        If ScanListView.Items.Count > 0 Then
            myOMR.SaveRecordTORRILIX(Me)
            MainModule.IsFirstRun = True
        End If

        Me.Close()

    End Sub

#End Region

#Region "Sub menu procedures"

    ''' <summary>
    ''' The columns are NRIC No., Form No., one column per possible question, two form page columns
    ''' and the scan date. That order must match the order in which mySCMgr_OnDocComplete adds
    ''' sub-items.
    ''' </summary>
    Private Sub LoadLVHeader()

        Dim arrFormPage(1) As String
        Dim iWidth As Short = 0

        arrFormPage(0) = "Form Page 1"
        arrFormPage(1) = "Form Page 2"

        With ScanListView
            .Visible = False
            .Items.Clear()

            With .Columns
                .Clear()

                .Add("NRIC No.", 78, HorizontalAlignment.Left)
                .Add("Form No.", 78, HorizontalAlignment.Left)

                ' Questions past MainModule.Questions.Pages get width 0, which hides them but
                ' keeps the column indexes fixed; with 60 columns and 40 pages, Q41 to Q60 are
                ' hidden.
                For idx As Int16 = 0 To Settings.MaxQuestionsPerForm - 1
                    iWidth = 47
                    If (idx + 1) <= MainModule.Questions.Pages Then
                        .Add("Q" & CStr(idx + 1), iWidth, HorizontalAlignment.Center)
                    Else
                        .Add("Q" & CStr(idx + 1), 0, HorizontalAlignment.Center)
                    End If
                Next
                .Add(arrFormPage(0), 124, HorizontalAlignment.Center)
                .Add(arrFormPage(1), 124, HorizontalAlignment.Center)

                .Add("Date Scanned", 162, HorizontalAlignment.Center)
            End With

            .Visible = True
        End With

    End Sub

#End Region

#Region "Record procedures"

    ''' <summary>
    ''' Removes the focused row after a Yes answer. Rows whose first cell is empty are left alone.
    ''' </summary>
    Private Sub DeleteRecord()

        With ScanListView
            If .Items.Count > 0 Then
                If Not .FocusedItem.Text = "" Then
                    If System.Windows.Forms.MessageBox.Show("Are You Sure You Want To Delete Record ( NRIC No.: " & .FocusedItem.Text & ") ?", "Delete Record", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        .Items.Remove(.Items(.FocusedItem.Index))

                        If .Items.Count > 0 Then
                            ' After the removal the list moves focus to a neighbouring row, and
                            ' that row is selected so a following delete or save has a target.
                            If .FocusedItem IsNot Nothing Then .Items(.FocusedItem.Index).Selected = True
                        End If
                        ' Shows the number of rows left; the accepted and rejected labels are not
                        ' changed here.
                        TotalCountLabel.Text = .Items.Count
                    End If
                End If
            End If
        End With

    End Sub

#End Region

#Region "OMR Scanning"

    ''' <summary>
    ''' Enables or disables all four action buttons together, so nothing can be started while a scan
    ''' is running.
    ''' </summary>
    Private Sub SetButton(ByVal pOnOff As Boolean)
        ScanButton.Enabled = pOnOff
        SaveButton.Enabled = pOnOff
        DeleteButton.Enabled = pOnOff
        CloseButton.Enabled = pOnOff
    End Sub

    ''' <summary>
    ''' Runs one import or scan in the mode named by Settings.ScannerModel. Each branch first clears
    ''' its output folder, then fills the list through mySCMgr_OnDocComplete. Any exception is
    ''' reported with a message box and a support log entry, and the buttons are turned back on.
    ''' </summary>
    Private Sub ScanNow()

        ' This local instance shadows the myOMR field and does the row parsing for the two
        ' document modes.
        Dim myOMR As OmrFormProcessor = New OmrFormProcessor
        Dim iFilesArray As String() = Nothing
        Dim strBuffer As String = ""
        Dim i As Integer = 0
        Dim i_omr_start_pos As Integer = 0
        Dim i_barcode_start_pos As Integer = 0

        Dim preScanFiles As Integer = 0

        Try
            ' Import mode needs a non-blank ImportPath; otherwise only a warning is shown.
            If Settings.ScannerModel.Trim() = "Document - Import" Then
                If Settings.ImportPath.Trim() <> "" Then
                    myIMPORT = New OmrProcessor
                    myIMPORT._isImportSkipped = False

                    CloseButton.Enabled = False
                    ScanButton.Enabled = False

                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    ' Unless BatchDebug is set, files left in the output folder by a previous run
                    ' are deleted, so the CSV read below comes from this run only.
                    If (Settings.BatchDebug = False And Directory.Exists(EnsureTrailingSlash(Settings.OutputPath))) Then
                        Dim files As String() = Directory.GetFiles(EnsureTrailingSlash(Settings.OutputPath))
                        Dim fl1 As String
                        For Each fl1 In files
                            If (File.Exists(fl1)) Then
                                File.Delete(fl1)
                            End If
                        Next
                    End If

                    ' Counts the files in the import folder twice: once added to the running
                    ' total, and once kept for this run's rejected-count message.
                    If myIMPORT.ImportFormData(Settings.ImportPath) Then
                        totalFiles = totalFiles + myOMR.getTotalFiles(Settings.ImportPath, "")
                        preScanFiles = myOMR.getTotalFiles(Settings.ImportPath, "")

                        Dim tstResult1 As String = ""
                        ' An empty result means the CSV output passed validation. A result of
                        ' "001" is reported as "no file output", and any other text as "no form
                        ' captured".
                        tstResult1 = myIMPORT.fileValidation(Settings.OutputPath & "\" & Settings.ReportLanguage)

                        If tstResult1.Trim() = "" Then
                            iFilesArray = myIMPORT.readCSVFileForms(Settings.OutputPath & "\" & Settings.ReportLanguage)

                            If iFilesArray.Length > 0 Then
                                System.Windows.Forms.MessageBox.Show("Form import processed successfully.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                Dim fileNames As String = ""
                                Dim fi As FileInfo = Nothing
                                Dim imgName As String = ""
                                Dim imgExt As String = ""

                                ' Finds the column positions of the answers and the barcode in the
                                ' ";"-separated CSV header, so each row can be cut up the same
                                ' way.
                                i_omr_start_pos = myIMPORT.getStartPositionByHeader(myIMPORT.csvHeaderLine, "answers", ";")
                                i_barcode_start_pos = myIMPORT.getStartPositionByHeader(myIMPORT.csvHeaderLine, "Barcode", ";")

                                ' Each CSV row is one form, with the image file path in its first
                                ' field.
                                While i < iFilesArray.Length
                                    strBuffer = iFilesArray(i)
                                    myOMR.InitOMRBuffer()
                                    myOMR.AssignOMRBufferTORRILIX(strBuffer.Trim(), i_omr_start_pos, i_barcode_start_pos, ";")

                                    tstResult1 = myIMPORT.fileDataValidation(strBuffer, i_omr_start_pos, i_barcode_start_pos, ";"c)

                                    ' Row validation text, apart from "001", is added to Subtitle
                                    ' as "Form <path> is <text>", so the form is rejected in
                                    ' mySCMgr_OnDocComplete.
                                    If tstResult1 <> "" And tstResult1 <> "001" Then
                                        MainModule.ExamDetails.Subtitle = MainModule.ExamDetails.Subtitle & "Form " & strBuffer.Trim.Split(";"c)(0).Trim() & " is " & tstResult1.ToLower() & " " & vbCrLf
                                    End If

                                    ' Answer validation runs only when no row error was found, so
                                    ' it cannot overwrite an earlier error message.
                                    If MainModule.ExamDetails.Subtitle = "" Then
                                        MainModule.ExamDetails.Subtitle = myOMR.ValidateDocTORRILIX(Me)
                                    End If

                                    If strBuffer.Trim.Split(";"c).Length > 0 Then
                                        Try
                                            ' The directory of the path in the first field becomes
                                            ' the image path that later code reads.
                                            fi = New FileInfo(strBuffer.Trim.Split(";"c)(0).ToString().Trim())
                                            fileNames = fi.DirectoryName

                                            Directory.CreateDirectory(EnsureTrailingSlash(Settings.ImageFolder))

                                            Settings.ImagePath = EnsureTrailingSlash(fileNames)
                                            imgName = fi.Name
                                            imgExt = fi.Extension
                                            ' Takes off the extension, gives the name to
                                            ' RenameImageFName with the batch and year text, and
                                            ' adds the extension back when the file is used.
                                            imgName = myOMR.RenameImageFName(imgName.Replace(fi.Extension, ""), fi.Extension, MainModule.ExamDetails.BatchText, MainModule.ExamDetails.YearText).Trim()

                                            ' Only accepted forms are moved: the renamed image is
                                            ' copied to TempFolder, unless a file of that name is
                                            ' already there, and the source is deleted.
                                            If (MainModule.ExamDetails.Subtitle.Trim() = "") Then
                                                If Not File.Exists(EnsureTrailingSlash(Settings.TempFolder) & imgName & imgExt) Then
                                                    fi = New FileInfo(EnsureTrailingSlash(fileNames) & imgName & imgExt)
                                                    fi.CopyTo(EnsureTrailingSlash(Settings.TempFolder) & imgName & imgExt, True)
                                                    File.Delete(EnsureTrailingSlash(fileNames) & imgName & imgExt)
                                                End If
                                                Settings.ImagePath = EnsureTrailingSlash(Settings.ImageFolder)
                                            End If

                                        Catch ex As Exception
                                            MainModule.WriteSupportLog("TORRILIX Importing.." & ex.Message)
                                            System.Windows.Forms.MessageBox.Show(ex.Message)

                                        Finally
                                            fi = Nothing
                                        End Try
                                    End If

                                    With MainModule.ExamDetails
                                        ' ClassName gets the 1-based row number, shown as Form
                                        ' No.; Teachers(1) gets the image file name for the Form
                                        ' Page 1 column.
                                        .ClassName = (i + 1).ToString
                                        .Teachers(1) = imgName & imgExt
                                    End With

                                    ' Calls the scanner's document handler directly; passing
                                    ' Nothing skips the page-record step there, and only the list
                                    ' or reject logic runs.
                                    Call mySCMgr_OnDocComplete(Nothing)

                                    imgName = ""

                                    i = i + 1
                                End While

                                ' A gap between files found and rows returned is reported as
                                ' rejected forms: 12 files and 10 rows give "2 forms rejected".
                                If preScanFiles <> iFilesArray.Length Then
                                    System.Windows.Forms.MessageBox.Show("Form import completed with some forms rejected." & vbCrLf & "Current import " & (preScanFiles - iFilesArray.Length).ToString() & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                                ' Overwrites the per-form counts made in mySCMgr_OnDocComplete: a
                                ' total of 10 with "7" accepted shows 3.
                                RejectedCountLabel.Text = (totalFiles - Val(AcceptedCountLabel.Text.Trim())).ToString()
                            Else
                                System.Windows.Forms.MessageBox.Show("Form import completed with no form captured.." & vbCrLf & "Current import " & (myOMR.getTotalFiles(Settings.ImportPath, "")).ToString() & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                RejectedCountLabel.Text = (totalFiles - Val(AcceptedCountLabel.Text.Trim())).ToString()
                            End If
                        Else
                            If tstResult1.Trim() = "001" Then
                                System.Windows.Forms.MessageBox.Show("Form import completed with no file output.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                System.Windows.Forms.MessageBox.Show("Form import completed with no form captured." & vbCrLf & "Current import " & (myOMR.getTotalFiles(Settings.ImportPath, "")).ToString() & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            RejectedCountLabel.Text = (totalFiles - Val(AcceptedCountLabel.Text.Trim())).ToString()
                            Call MainModule.WriteSupportLog("File validation.." & tstResult1)
                        End If
                    Else
                        System.Windows.Forms.MessageBox.Show("Form import processed with error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    ' Buttons are turned back on here because import runs synchronously, with no
                    ' SessionComplete event to do it.
                    SetButton(True)

                    System.Windows.Forms.Cursor.Current = Cursors.Default
                Else
                    System.Windows.Forms.MessageBox.Show("The form import path is blank. Please set it at Scanner Configuration.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            ElseIf Settings.ScannerModel.Trim() = "Document - Scan" Then
                ' Document scan mode follows the import steps, but it validates ScanOutputPath and
                ' BackupPath and takes images from a folder named after the form.
                If Settings.ScanOutputPath.Trim() <> "" Then
                    myIMPORT = New OmrProcessor
                    myIMPORT.isScanSkipped = False

                    CloseButton.Enabled = False
                    ScanButton.Enabled = False

                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    If (Settings.BatchDebug = False And Directory.Exists(EnsureTrailingSlash(Settings.ScanOutputPath))) Then
                        Dim files As String() = Directory.GetFiles(EnsureTrailingSlash(Settings.ScanOutputPath))
                        Dim fl1 As String
                        For Each fl1 In files
                            If (File.Exists(fl1)) Then
                                File.Delete(fl1)
                            End If
                        Next
                    End If

                    If myIMPORT.ScanFormData(Settings.ScanOutputPath) Then
                        Dim tstResult1 As String = ""

                        ' The scan's CSV is read from ScanOutputPath joined with BackupPath, the
                        ' same way import joins OutputPath with ReportLanguage.
                        tstResult1 = myIMPORT.fileValidation(Settings.ScanOutputPath & "\" & Settings.BackupPath)

                        Dim fi1 As FileInfo = New FileInfo(Settings.ScanFilePath)
                        Dim fs1 As String = fi1.DirectoryName
                        ' Image folder is the ScanFilePath directory plus FormName and "_files\";
                        ' a file in D:\out with form name "Exam" gives D:\out\Exam_files\.
                        Dim inFileDirectory As String = EnsureTrailingSlash(fs1) & Settings.FormName.Trim() & "_files\"

                        preScanFiles = myOMR.getTotalFiles(inFileDirectory, "")

                        If tstResult1.Trim() = "" Then
                            iFilesArray = myIMPORT.readCSVFileForms(Settings.ScanOutputPath & "\" & Settings.BackupPath)
                            If iFilesArray.Length > 0 Then
                                System.Windows.Forms.MessageBox.Show("Form scan processed successfully.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Here the running total is increased only after rows are found,
                                ' while import increases it before validation.
                                totalFiles = totalFiles + myOMR.getTotalFiles(inFileDirectory, "")

                                Dim fileName As String = ""
                                Dim fi As FileInfo = Nothing
                                Dim imgName As String = ""
                                Dim imgExt As String = ""

                                i_omr_start_pos = myIMPORT.getStartPositionByHeader(myIMPORT.csvHeaderLine, "answers", ";")
                                i_barcode_start_pos = myIMPORT.getStartPositionByHeader(myIMPORT.csvHeaderLine, "Barcode", ";")

                                While i < iFilesArray.Length
                                    strBuffer = iFilesArray(i)
                                    myOMR.InitOMRBuffer()
                                    ' Scanned rows go through AssignOMRBuffer, while imported rows
                                    ' go through AssignOMRBufferTORRILIX.
                                    myOMR.AssignOMRBuffer(strBuffer.Trim(), i_omr_start_pos, i_barcode_start_pos, ";")

                                    tstResult1 = myIMPORT.fileDataValidation(strBuffer, i_omr_start_pos, i_barcode_start_pos, ";"c)

                                    If tstResult1 <> "" And tstResult1 <> "001" Then
                                        MainModule.ExamDetails.Subtitle = MainModule.ExamDetails.Subtitle & "Form " & strBuffer.Trim.Split(";"c)(0).Trim() & " is " & tstResult1.ToLower() & " " & vbCrLf
                                    End If

                                    If MainModule.ExamDetails.Subtitle.Trim() = "" Then
                                        MainModule.ExamDetails.Subtitle = myOMR.ValidateDocTORRILIX(Me)
                                    End If

                                    If strBuffer.Trim.Split(";"c).Length > 0 Then
                                        ' The first CSV field is a file name relative to the
                                        ' form's image folder, not a full path as in import mode.
                                        fileName = inFileDirectory & strBuffer.Trim.Split(";"c)(0).ToString().Trim()
                                        fi = New FileInfo(fileName)

                                        Directory.CreateDirectory(EnsureTrailingSlash(Settings.ImageFolder))

                                        Settings.ImagePath = EnsureTrailingSlash(inFileDirectory)
                                        imgName = fi.Name
                                        imgExt = fi.Extension
                                        imgName = myOMR.RenameImageFName(imgName.Replace(fi.Extension, ""), fi.Extension, MainModule.ExamDetails.BatchText, MainModule.ExamDetails.YearText).Trim()
                                        ' Accepted forms have their renamed image moved into
                                        ' TempFolder, overwriting any file of that name, and
                                        ' ImagePath follows it there.
                                        If (MainModule.ExamDetails.Subtitle.Trim() = "") Then
                                            fi = New FileInfo(inFileDirectory & imgName & imgExt)
                                            fi.CopyTo(EnsureTrailingSlash(Settings.TempFolder) & imgName & imgExt, True)
                                            File.Delete(EnsureTrailingSlash(inFileDirectory) & imgName & imgExt)
                                            Settings.ImagePath = EnsureTrailingSlash(Settings.TempFolder)
                                        End If
                                        fi = Nothing
                                    End If

                                    ' LogPath2 is set for every form in scan mode, whether it was
                                    ' accepted or rejected.
                                    Settings.LogPath2 = EnsureTrailingSlash(Settings.ImageFolder)

                                    With MainModule.ExamDetails
                                        .ClassName = (i + 1).ToString
                                        .Teachers(1) = imgName & imgExt
                                    End With

                                    Call mySCMgr_OnDocComplete(Nothing)

                                    imgName = ""

                                    i = i + 1
                                End While

                                If preScanFiles <> iFilesArray.Length Then
                                    System.Windows.Forms.MessageBox.Show("Form scan completed with some forms rejected." & vbCrLf & "Current scan " & (preScanFiles - iFilesArray.Length).ToString() & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                                RejectedCountLabel.Text = (totalFiles - Val(AcceptedCountLabel.Text.Trim())).ToString()
                            Else
                                System.Windows.Forms.MessageBox.Show("Form scan completed with no form captured.." & vbCrLf & "Current scan " & (myOMR.getTotalFiles(inFileDirectory, "")).ToString() & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                RejectedCountLabel.Text = (totalFiles - Val(AcceptedCountLabel.Text.Trim())).ToString()
                            End If
                        Else
                            If tstResult1.Trim() = "001" Then
                                System.Windows.Forms.MessageBox.Show("Form scan completed with no file output.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                System.Windows.Forms.MessageBox.Show("Form scan completed with no form captured." & vbCrLf & "Current scan " & (myOMR.getTotalFiles(inFileDirectory, "")).ToString() & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            RejectedCountLabel.Text = (totalFiles - Val(AcceptedCountLabel.Text.Trim())).ToString()
                            Call MainModule.WriteSupportLog("File validation.." & tstResult1)
                        End If
                    Else
                        System.Windows.Forms.MessageBox.Show("Form scan processed with error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    ' As in import mode, the buttons are turned back on straight away because the
                    ' loop has finished.
                    SetButton(True)

                    System.Windows.Forms.Cursor.Current = Cursors.Default
                Else
                    System.Windows.Forms.MessageBox.Show("The form output path is blank. Please set it at Scanner Configuration.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            Else
                ' Hardware scanner mode: a fresh session is created and the manager is tied to
                ' this window before initialisation.
                MainModule.CurrentSession = New ScanToolsPlusLink.SessionInfoClass()
                mySCMgr.SetClientWindowHandle(CInt(Me.Handle))

                ' Buttons stay disabled until Scan returns 1 or mySCMgr_SessionComplete turns them
                ' back on.
                SetButton(False)
                myDAPScan.ScanInitialise(mySCMgr, MainModule.CurrentSession)
                mySCMgr.SetKernelErrorMode(0)
                With Settings
                    ' Data, index and image files from the previous run, and every file in
                    ' ImagePath, are deleted so this session starts from empty output.
                    File.Delete(.DataFilesPath & .AppNumber & ".dat")
                    File.Delete(.DataFilesPath & .AppNumber & ".ndx")
                    File.Delete(.DataFilesPath & .AppNumber & ".tif")

                    If Directory.Exists(.ImagePath) Then
                        Dim files As String() = Directory.GetFiles(.ImagePath)
                        Dim fl1 As String
                        For Each fl1 In files
                            If (File.Exists(fl1)) Then
                                File.Delete(fl1)
                            End If
                        Next
                    End If
                End With

                If myDAPScan.Scan(mySCMgr) = 1 Then
                    SetButton(True)
                End If
            End If

        Catch ex As Exception
            ' In a Catch block VB fills Err from the caught exception, so Err.Description matches
            ' ex.Message here.
            System.Windows.Forms.MessageBox.Show("Scanner Error !!!" & vbCrLf & Err.Description, "Scanner Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            MainModule.WriteSupportLog("TORRILIX Scan Error" & vbCrLf & Err.Description & vbCrLf & ex.Message)

            SetButton(True)
        Finally
            ' Resets the cursor on every path, including the early warning branches that never set
            ' the wait cursor.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Gives the sheet whatever PrintText holds; mySCMgr_OnSheetAtPrintHead sets it from the
    ''' sheet's answers.
    ''' </summary>
    Private Sub mySCMGR_XPrint(ByVal ScanEventArgs As ScanEventArgs) Handles mySCMgr.XPrint

        ScanEventArgs.Sheet.PrintString = MainModule.ExamDetails.PrintText

    End Sub

    ''' <summary>
    ''' Parses the partial record of the sheet under the print head, validates it, and builds a
    ''' score string for the transport printer.
    ''' </summary>
    Private Sub mySCMgr_OnSheetAtPrintHead(ByVal oSHEET As SheetOutput) Handles mySCMgr.OnSheetAtPrintHead

        Dim cScore As String = ""
        Dim fScore As Single = 0.0

        With myOMR
            ' The buffer and PrintText are cleared first, so text from the previous sheet is never
            ' printed on a rejected or unscored sheet.
            .InitOMRBuffer()
            MainModule.ExamDetails.PrintText = ""
            .AssignOMRBufferTORRILIX(oSHEET.PartialDataRecordinNCSFormat)
            MainModule.ExamDetails.Subtitle = .ValidateDocTORRILIX(Me)

            If MainModule.ExamDetails.Subtitle = "" Then
                ' Blank answers are skipped. With scores 1, 1 and 0.5 and Minimum 40, PrintText
                ' becomes "2.5/40".
                For i As Int16 = 1 To MainModule.Questions.Pages
                    If (MainModule.ExamDetails.Subjects(i).Trim() = "") = False Then
                        ' GetScore returns text for question i and its answer, and Val turns it
                        ' into a number, with 0 for text that is not numeric.
                        fScore = fScore + Val(MainModule.ReportEngineInstance.GetScore(i, MainModule.ExamDetails.Subjects(i)))
                    End If
                Next

                cScore = cScore & fScore & "/" & MainModule.Questions.Minimum

                ' The ini value is read for every sheet. Any value other than "1" leaves PrintText
                ' empty.
                If MainModule.ReadIni("SCANNER", "TransportPrinter") = "1" Then
                    MainModule.ExamDetails.PrintText = cScore
                Else
                    MainModule.ExamDetails.PrintText = ""
                End If
            Else
                MainModule.ExamDetails.PrintText = ""
            End If
        End With

    End Sub

    ''' <summary>
    ''' Shared by the scanner event and the document-mode loops in ScanNow. An empty Subtitle means
    ''' the form passed and is added to the list; any other value counts it as rejected and shows
    ''' the errors.
    ''' </summary>
    Private Sub mySCMgr_OnDocComplete(ByVal oDOC As DocOutput) Handles mySCMgr.OnDocComplete

        ' Only scanner-raised calls carry a document, whose full record adds the form page data to
        ' the current buffer.
        If (Not oDOC Is Nothing) Then
            myOMR.AssigOMRFormPage(oDOC.DataRecordInNCSFormat)
        End If

        If (MainModule.ExamDetails.Subtitle = "") Then
            Dim Dv As ListViewItem

            With ScanListView.Items
                ' The row's first cell is ExamDetails.Term, shown under NRIC No. and used by
                ' DeleteRecord and the error dialog.
                .Add(MainModule.ExamDetails.Term)
                Dv = .Item(.Count - 1)
                Dv.SubItems.Add((MainModule.ExamDetails.ClassName) & "")

                ' Adds sixty answer cells from Subjects(1) through Subjects(60), whatever
                ' Questions.Pages is.
                For idx As Int16 = 1 To 60
                    Dv.SubItems.Add(MainModule.ExamDetails.Subjects(idx) & "")
                Next

                ' Each of the two form page cells gets Address as a prefix only when both the page
                ' name and Address are non-empty.
                For i As Int16 = 1 To 2
                    If MainModule.ExamDetails.Teachers(i).Trim() <> "" Then
                        If MainModule.ExamDetails.Address <> "" Then
                            Dv.SubItems.Add((MainModule.ExamDetails.Address & MainModule.ExamDetails.Teachers(i)) & "")
                        Else
                            Dv.SubItems.Add(MainModule.ExamDetails.Teachers(i) & "")
                        End If
                    Else
                        Dv.SubItems.Add(MainModule.ExamDetails.Teachers(i) & "")
                    End If
                Next

                ' The date is formatted as time first, then day, month and year, for example
                ' "14:05:09 03/02/2024".
                Dv.SubItems.Add(Format(MainModule.ExamDetails.StartDate, "HH:mm:ss dd/MM/yyyy").ToString())
                ' Selecting and focusing the new row makes it the target for delete and
                ' double-click, and EnsureVisible scrolls it into view.
                Dv.Selected = True
                Dv.Focused = True
                Dv.EnsureVisible()
                Dv = Nothing
            End With

            ' Labels hold plain numbers, so Val turns "5" into 5 and the label shows 6.
            TotalCountLabel.Text = Val(TotalCountLabel.Text) + 1
            AcceptedCountLabel.Text = Val(AcceptedCountLabel.Text) + 1

        Else
            RejectedCountLabel.Text = Val(RejectedCountLabel.Text) + 1

            ' A modal dialog stops processing until the user closes it; the form number is padded
            ' to eight digits, so ClassName "3" shows as "00000003".
            Dim frmError As New ScanErrorForm2
            With frmError
                .MessageBox.Text = "NRIC No. : " & MainModule.ExamDetails.Term & vbTab & _
                                      "Form No. : " & Format(Val(MainModule.ExamDetails.ClassName), "00000000") & _
                                      vbCrLf & vbCrLf & _
                                      "Scanned Form Has The Following Errors :- " & vbCrLf & vbCrLf & MainModule.ExamDetails.Subtitle & _
                                      vbCrLf & "Form Rejected !!!"
                .ShowDialog()
            End With
            frmError.Dispose()
            frmError = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Raised when a hardware scan session ends; this is the point where that mode turns the
    ''' buttons back on.
    ''' </summary>
    Private Sub mySCMgr_SessionComplete(ByVal ScanEventArgs As ScanEventArgs) Handles mySCMgr.SessionComplete

        SetButton(True)

        ' After Session is Closed, the session info is deleted
        MainModule.CurrentSession = Nothing

    End Sub

    ''' <summary>
    ''' Opens Explorer on the current mode's image folder, with the trailing backslash removed and
    ''' the path quoted so spaces survive; failures are only logged.
    ''' </summary>
    Private Sub btnViewScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewScanButton.Click
        Dim fi As FileInfo
        Dim fileNames As String
        Dim inFileDirectory As String

        Try
            If (Settings.ScannerModel.Trim() = "Document - Scan") Then
                fi = New FileInfo(Settings.ScanFilePath)
                fileNames = fi.DirectoryName
                inFileDirectory = EnsureTrailingSlash(fileNames) & Settings.FormName.Trim() & "_files\"

                System.Diagnostics.Process.Start("explorer.exe", """" & inFileDirectory.TrimEnd("\"c) & """")
            ElseIf (Settings.ScannerModel.Trim() = "Document - Import") Then
                System.Diagnostics.Process.Start("explorer.exe", """" & Settings.ImportPath.TrimEnd("\"c) & """")
            End If
        Catch ex As Exception
            Call MainModule.WriteSupportLog("frmScanTORRILIX btnViewScan_Click, " & ex.Message & ".." & _
                       ex.StackTrace.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' For module codes "8" and "10" only, opens the page viewer for the focused row. Shared
    ''' settings are set for the viewer and then restored in Finally.
    ''' </summary>
    Private Sub lvwSCAN_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ScanListView.MouseDoubleClick
        Dim old_imageName As String = MainModule.ClassInfo.Year
        Dim oldTifFName As String = Settings.ImageFolder

        If Settings.ModuleCode.Trim() = "8" Or Settings.ModuleCode.Trim() = "10" Then
            Try
                If Not (ScanListView.SelectedItems Is Nothing) Then
                    ' Points ImageFolder at TempFolder, where accepted images were moved, for the
                    ' viewer to read.
                    Settings.ImageFolder = EnsureTrailingSlash(Settings.TempFolder)

                    ' The column index of the page file name comes from
                    ' ScanControl.setColIdxOffSet; the Form No. cell is always sub-item 1.
                    Dim colOffset As Integer = MainModule.ScanControl.setColIdxOffSet(122)
                    MainModule.ClassInfo.Year = ScanListView.FocusedItem.SubItems(1).Text.Trim()
                    MainModule.ClassInfo.ExtraKeys(0) = ScanListView.FocusedItem.SubItems(colOffset).Text.Trim()
                    MainModule.ClassInfo.ExtraKeys(1) = ""

                    My.Forms.PageViewerForm.ShowDialog(Me)
                End If

            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
                Call MainModule.WriteSupportLog("frmScanTORRILIX lvwSCAN_MouseDoubleClick, " & ex.Message & ".." & _
                    ex.StackTrace.ToString)
            Finally
                ' The viewer form is disposed and cleared even after an error, so the next
                ' double-click opens a fresh instance.
                My.Forms.PageViewerForm.Dispose()
                My.Forms.PageViewerForm = Nothing

                ' Restores the Year and ImageFolder values saved on entry and clears both extra
                ' keys, so later code sees the state from before the viewer opened.
                MainModule.ClassInfo.Year = old_imageName
                MainModule.ClassInfo.ExtraKeys(0) = ""
                MainModule.ClassInfo.ExtraKeys(1) = ""

                Settings.ImageFolder = oldTifFName
            End Try
        End If
    End Sub

#End Region

End Class
