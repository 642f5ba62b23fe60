' Runs a form-scanning session and lists each accepted sheet. Load fills the header labels and
' list columns. Scan clears old model files and images, then starts the scanning manager, whose
' events report each sheet. OnSheetAtPrintHead validates the OMR data and stores the verdict in
' MainModule.ExamDetails.Subtitle, and sets the print text that XPrint hands back. OnDocComplete
' reads that same Subtitle to either add a row or count a rejection. Buttons stay disabled while a
' scan runs, and Save and Close hand the form to OmrProcessor.SaveRecordSCAF.
Imports System.IO

Partial Public Class ScanForm4

    Const blnRUNTOBEST As Boolean = True
    Const blnRUNNOTSCAF As Boolean = False

    Dim ScanMapper As ScannerConfigMapper = New ScannerConfigMapper
    Dim OmrProcessor As OmrFormProcessor = New OmrFormProcessor
    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to this manager's events; it is created in
    ''' Load and quit in FormClosed.
    ''' </summary>
    Private WithEvents mySCMGR As ScanToolsPlusLink.ScanningManager

    Const FIELD_START As Integer = 33
    Const FIELD_END As Integer = 35

    ''' <summary>
    ''' ReDim sets upper bounds, so Subjects runs from 0 to MaxQuestionsPerForm; OnDocComplete reads
    ''' indices 1 through MaxQuestionsPerForm. The license must be assigned here, before ScanNow
    ''' uses the manager.
    ''' </summary>
    Private Sub frmScan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MainModule.IsFirstRun = False
        ReDim MainModule.ExamDetails.Subjects(MainModule.Settings.MaxQuestionsPerForm)
        ReDim MainModule.ExamDetails.Sections(MainModule.Settings.MaxQuestionsPerForm)
        ReDim MainModule.ExamDetails.Teachers(1)
        ReDim MainModule.ExamDetails.Groups(4)

        mySCMGR = New ScanToolsPlusLink.ScanningManager
        mySCMGR.License = MainModule.Settings.ProductKey

        With MainModule.ClassInfo
            YearLabel.Text = .SubjectCode
            ' An SSID of 999 or less is zero-padded to three digits, for example 7 becomes "007";
            ' larger values are shown as they are.
            If .SSID <= 999 Then
                SessionValueLabel.Text = Format(MainModule.ClassInfo.SSID, "000") + " - " + MainModule.ClassInfo.ClassSuffix + " - " + MainModule.ClassInfo.Target
            Else
                SessionValueLabel.Text = CStr(MainModule.ClassInfo.SSID) + " - " + MainModule.ClassInfo.ClassSuffix + " - " + MainModule.ClassInfo.Target
            End If
            MaxQnLabel.Text = .Level
            ' The starting serial shows six digits, but the first accepted sheet rewrites it with
            ' eight: "000042" becomes "00000043".
            LastSnoLabel.Text = Format(MainModule.ExportEngineInstance.LastUsedSNo(), "000000")
            StartDateLabel.Text = MainModule.ClassInfo.Region
            ' Both counters start at zero and are later incremented through Val on their label
            ' text.
            RejectCountLabel.Text = 0
            AcceptCountLabel.Text = 0
        End With
        LoadLVHeader()
    End Sub

    Private Sub frmScan_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' The manager is quit before its reference is dropped, so it is not left running after the
        ' form goes away.
        mySCMGR.Quit()
        mySCMGR = Nothing

        ScanMapper = Nothing
        OmrProcessor = Nothing

        Dispose()
    End Sub

    Private Sub btnSCAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanButton.Click
        ScanNow()
    End Sub

    Private Sub btnDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Dim pFORM As New SurveyExporter
        DeleteRecord()

    End Sub

    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        OmrProcessor.SaveRecordSCAF(Me)

    End Sub

    ''' <summary>
    ''' Rows are saved only when the list has any. IsFirstRun is set only if the save did not throw.
    ''' On an error the message is logged to both logs, and the form still closes.
    ''' </summary>
    Private Sub btnCLOSE_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Try
            If ScanListView.Items.Count > 0 Then
                OmrProcessor.SaveRecordSCAF(Me)
                MainModule.IsFirstRun = True
            End If
        Catch ex As Exception
            ' GetFileLineNumber returns 0 when no debug symbols are available, so the logged line
            ' may be 0.
            Dim trace As New StackTrace(ex, True)
            Log("Scanned Forms Close, " & ex.Message & " Line: " & trace.GetFrame(0).GetFileLineNumber().ToString())
            MainModule.LogMessage("Scanned Forms Close, ", ex, True)
        End Try

        Me.Close()
    End Sub

    ''' <summary>
    ''' There are 23 columns: serial, form number, 21 data columns and the scan time. OnDocComplete
    ''' adds MaxQuestionsPerForm + 3 cells, so rows line up with the headers only when that setting
    ''' is 20.
    ''' </summary>
    Private Sub LoadLVHeader()

        With ScanListView.Columns
            .Clear()
            .Add("S/No.", 90, HorizontalAlignment.Left)
            .Add("Form No.", 68, HorizontalAlignment.Left)
            .Add("Proj No.", 68, HorizontalAlignment.Left)
            .Add("Request Date", 150, HorizontalAlignment.Center)
            .Add("Trade-DORTAVAN", 120, HorizontalAlignment.Center)
            .Add("Trade-Contractors", 150, HorizontalAlignment.Center)
            .Add("Zone", 90, HorizontalAlignment.Center)
            .Add("Request for", 150, HorizontalAlignment.Center)
            .Add("Type of Work", 150, HorizontalAlignment.Center)
            .Add("Type of Phase", 150, HorizontalAlignment.Center)
            .Add("Rework Type", 150, HorizontalAlignment.Center)
            .Add("Rework Caused by DORTAVAN", 200, HorizontalAlignment.Center)
            .Add("Contractors", 150, HorizontalAlignment.Center)
            .Add("MTO Request Date", 150, HorizontalAlignment.Center)
            .Add("Estimated Planks", 150, HorizontalAlignment.Center)
            .Add("Estimated Toe board", 150, HorizontalAlignment.Center)
            .Add("Materials by Contractors", 180, HorizontalAlignment.Center)
            .Add("Scaffold done by Contractors", 220, HorizontalAlignment.Center)
            .Add("Type of Scaffold", 150, HorizontalAlignment.Center)
            .Add("Excess Plank", 150, HorizontalAlignment.Center)
            .Add("Excess Toe Board", 150, HorizontalAlignment.Center)
            .Add("Completion Date", 150, HorizontalAlignment.Center)
            .Add("Date Scanned", 162, HorizontalAlignment.Center)
        End With

    End Sub

    ''' <summary>
    ''' Nothing happens unless a row is selected and the user answers Yes.
    ''' </summary>
    Private Sub DeleteRecord()
        With ScanListView
            If .Items.Count > 0 Then
                If .SelectedItems.Count > 0 Then
                    MainModule.LogMessage("MB:-frmScanScaF: DeleteRecord: Are You Sure You Want To Delete The Selected Record(s) ?")
                    If MessageBox.Show("Are You Sure You Want To Delete The Selected Record(s) ?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        For Each lvwit As ListViewItem In .SelectedItems
                            lvwit.Remove()
                        Next

                        ' After removal, the focused row is reselected so a row stays highlighted.
                        If .Items.Count > 0 Then
                            If .FocusedItem IsNot Nothing Then .Items(.FocusedItem.Index).Selected = True
                        End If
                        ' The accept counter is reset to the number of rows left, not decremented,
                        ' so it always matches the list.
                        AcceptCountLabel.Text = .Items.Count
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub ResetByPassSetting()
        BlankCheckBox.Checked = False
        MultipleCheckBox.Checked = False
    End Sub

    ''' <summary>
    ''' All four buttons switch together, so Close is also blocked while a scan is running.
    ''' </summary>
    Private Sub SetButton(ByVal pOnOff As Boolean)
        ScanButton.Enabled = pOnOff
        SaveButton.Enabled = pOnOff
        DeleteButton.Enabled = pOnOff
        CloseButton.Enabled = pOnOff
    End Sub

    Private Sub ScanNow()
        Dim arrModelFiles As String() = {".dat", ".ndx", ".tif"}

        Try
            MainModule.CurrentSession = New ScanToolsPlusLink.SessionInfo
            Call mySCMGR.SetClientWindowHandle(Me.Handle)

            ' Buttons are disabled before any step that can throw; the Catch block turns them back
            ' on.
            SetButton(False)
            mySCMGR.SetKernelErrorMode(0)

            With MainModule.Settings

                ' AppNumber is read from the INI on every scan, before the file names below are
                ' built from it.
                .AppNumber = MainModule.ReadIni("STPLink83", "STPAppNum")

                ScanMapper.ScanInitialise(mySCMGR, MainModule.CurrentSession)

                'Delete old model and field data (script ) files
                For yy As Int16 = 0 To 2
                    ' DataFilesPath, AppNumber and the extension are joined with no separator
                    ' added, so DataFilesPath must end with one.
                    If File.Exists(.DataFilesPath & .AppNumber & arrModelFiles(yy)) Then
                        File.Delete(.DataFilesPath & .AppNumber & arrModelFiles(yy))
                    End If
                Next

                ' Only files directly in ImagePath are deleted; subfolders are left alone.
                If Directory.Exists(.ImagePath) Then
                    Dim folderName As String = .ImagePath
                    For Each deleteFile As String In Directory.GetFiles(folderName)
                        If File.Exists(deleteFile) Then
                            File.Delete(deleteFile)
                        End If
                    Next
                End If

            End With

            ' Buttons come back here only when Scan returns 1; otherwise they stay off until
            ' SessionComplete turns them on.
            If ScanMapper.Scan(mySCMGR) = 1 Then
                SetButton(True)
            End If

        Catch ex As Exception
            MessageBox.Show("Scan Error" + ControlChars.CrLf + Err.Description, "Scan Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            MainModule.LogMessage("Scan Error" & ControlChars.CrLf & Err.Description, ex, True)
            SetButton(True)
        End Try

    End Sub

    Private Sub mySCMGR_XPrint(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMGR.XPrint
        ' Hands the manager the text that OnSheetAtPrintHead prepared for this sheet.
        ScanEventArgs.Sheet.PrintString = MainModule.ExamDetails.PrintText
    End Sub

    Private Sub mySCMgr_OnSheetAtPrintHead(ByVal oSHEET As ScanToolsPlusLink.SheetOutput) Handles mySCMGR.OnSheetAtPrintHead
        Dim varPrint As String = ""
        Try
            With OmrProcessor

                ' The buffer is cleared before this sheet's partial record is loaded, so data from
                ' the previous sheet does not carry over.
                .InitOMRBuffer()
                .AssignOMRBufferSCAF(oSHEET.PartialDataRecordinNCSFormat)
                ' Subtitle is the only link between this handler and OnDocComplete. An empty
                ' string means the sheet is accepted and listed, and anything else means it is
                ' counted as rejected.
                MainModule.ExamDetails.Subtitle = .ValidateDocSCAF(Me)

                If MainModule.ExamDetails.Subtitle = "" Then
                    ' Only accepted sheets use up a serial. For example, "000042" gives Val 42,
                    ' which is written back as "00000043".
                    LastSnoLabel.Text = Format((Val(LastSnoLabel.Text) + 1), "00000000")

                    ' When TransportPrinter is "1", the sheet gets "S/No." plus the serial, such
                    ' as "S/No.00000043"; any other value prints empty text.
                    Select Case MainModule.ReadIni("SCANNER", "TransportPrinter")
                        Case "1"
                            varPrint = "S/No." & LastSnoLabel.Text
                            MainModule.ExamDetails.PrintText = varPrint
                        Case Else
                            MainModule.ExamDetails.PrintText = ""
                    End Select
                Else
                    ' Rejected sheets get empty print text.
                    MainModule.ExamDetails.PrintText = ""
                End If
            End With
        Catch ex As Exception
            Dim trace As New StackTrace(ex, True)
            Log("mySCMgr_OnSheetAtPrintHead, " & ex.Message & " Line: " & trace.GetFrame(0).GetFileLineNumber().ToString())
            MainModule.LogMessage("mySCMgr_OnSheetAtPrintHead, ", ex, True)
        End Try

    End Sub

    Private Sub mySCMgr_OnDocComplete(ByVal oDOC As ScanToolsPlusLink.DocOutput) Handles mySCMGR.OnDocComplete
        Try
            If MainModule.ExamDetails.Subtitle = "" Then
                With ScanListView.Items
                    .Add(LastSnoLabel.Text)
                    ' The row just added is the last item, so the subitems below attach to it.
                    Dim lvw As ListViewItem = .Item(.Count - 1)
                    ' Status is passed through Val and padded to eight digits: "123" becomes
                    ' "00000123", and non-numeric text becomes "00000000".
                    lvw.SubItems.Add(Format(Val(MainModule.ExamDetails.Status), "00000000") & "")
                    Dim rIDX As Int16
                    ' Index 0 of Subjects is skipped; one cell is added for each index from 1 to
                    ' MaxQuestionsPerForm, in order.
                    For rIDX = 1 To MainModule.Settings.MaxQuestionsPerForm
                        lvw.SubItems.Add(MainModule.ExamDetails.Subjects(rIDX).Trim & "")
                    Next
                    lvw.SubItems.Add(Format(Now, "HH:mm:ss dd/MM/yyyy"))
                    ' Selection moves to the new row and the list scrolls to it, so the latest
                    ' sheet is always in view.
                    ScanListView.SelectedItems.Clear()
                    lvw.Selected = True
                    lvw.Focused = True
                    lvw.EnsureVisible()
                End With
                AcceptCountLabel.Text = Val(AcceptCountLabel.Text) + 1

            Else
                RejectCountLabel.Text = Val(RejectCountLabel.Text) + 1
                ' The error form is modal, so event handling on this form waits until it is
                ' closed; focus then returns here.
                MainModule.ShowFormModal(My.Forms.PagedScanErrorForm)
                Me.Focus()
            End If
        Catch ex As Exception
            Dim trace As New StackTrace(ex, True)
            Log("mySCMgr_OnDocComplete, " & ex.Message & " Line: " & trace.GetFrame(0).GetFileLineNumber().ToString())
            MainModule.LogMessage("mySCMgr_OnDocComplete, ", ex, True)
        End Try

    End Sub

    Private Sub mySCMgr_SessionComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMGR.SessionComplete
        Dim ScanForm As New StatusForm
        Try
            ' The session has ended, so the buttons are re-enabled and CurrentSession is cleared;
            ' ScanNow creates a new one next time.
            SetButton(True)
            ScanForm.Close()
            ScanForm = Nothing
            MainModule.CurrentSession = Nothing

        Catch ex As Exception
            Dim trace As New StackTrace(ex, True)
            Log("mySCMgr_SessionComplete, " & ex.Message & " Line: " & trace.GetFrame(0).GetFileLineNumber().ToString())
            MainModule.LogMessage("mySCMgr_SessionComplete, ", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a timestamped line to support.log in the application folder. If writing fails, the
    ''' user is told and the error goes to LogMessage.
    ''' </summary>
    Private Sub Log(ByVal varLogMessage As String)
        Try
            Dim intFile As Integer = FreeFile()
            Dim sw As StreamWriter = File.AppendText(CheckFolder(Application.StartupPath) & "support.log")
            sw.WriteLine(Now & " " & varLogMessage)
            sw.Close()

        Catch ex As Exception
            MsgBox("System encountered perrmission issue", MsgBoxStyle.Information)
            MainModule.LogMessage("System encountered perrmission issue", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure the returned folder ends with a backslash, for example "logs" becomes "logs\". A
    ''' blank varFolder is replaced by varAppFolder first.
    ''' </summary>
    Private Function CheckFolder(ByVal varFolder As String, Optional ByVal varAppFolder As String = "") As String
        If Trim(varFolder) = "" Then
            varFolder = varAppFolder
            If Not varFolder.EndsWith("\") Then
                varFolder = varFolder & "\"
            End If
        Else
            If Not varFolder.EndsWith("\") Then
                varFolder = varFolder & "\"
            End If
        End If
        Return varFolder
    End Function


End Class
