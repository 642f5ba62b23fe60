' Runs one OMR scanning session for the class described by ClassInfo, from setting up the scanner
' to listing each accepted sheet. ScanNow clears leftover data files and images and starts the
' scanner. The scanner manager then raises XPrint and OnDocComplete for each sheet, and
' SessionComplete once at the end. XPrint must run before OnDocComplete for the same sheet,
' because the validation result is passed between them in ExamDetails.Subtitle. SessionComplete
' then renames and moves each row's clip images into Settings.TempFolder, and DeleteRecord and
' OBJREC.SaveRecord later work on those rows and files.
Option Explicit On

Imports System.IO

Public Class ScanSurveyForm

#Region " Public, Private & Const Constraints "
    ''' <summary>
    ''' Passed to SetButton, where True enables the buttons and False disables them.
    ''' </summary>
    Const DONE_SCAN As Boolean = True
    Const NO_SCAN As Boolean = False

    ''' <summary>
    ''' OBJSCAN sets up and starts the scanner; OBJREC decodes and validates each sheet's record and
    ''' saves the list view rows.
    ''' </summary>
    Private OBJSCAN As New ScannerConfigMapper
    Private OBJREC As New OmrFormProcessor
#End Region

#Region " Properties Subroutine "
    ''' <summary>
    ''' Declared WithEvents so the XPrint, OnDocComplete and SessionComplete handlers below are
    ''' wired to this manager.
    ''' </summary>
    Private WithEvents mySCMgr As ScanToolsPlusLink.ScanningManager

#End Region

#Region " For Form "
    Private Sub frmScan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set back to True only by the Close button, and only when rows were saved.
        IsFirstRun = False

        ' ReDim sets the upper bound, so Answers holds MaxQuestionsPerForm + 1 slots. Index 0 is
        ' not read by the row-filling loop. Teachers likewise uses indices 1 and 2.
        ReDim ExamDetails.Subjects(Settings.MaxQuestionsPerForm)
        ReDim ExamDetails.Teachers(2)

        mySCMgr = New ScanToolsPlusLink.ScanningManager

        ' The license is set before any call to ScanNow can use the manager.
        mySCMgr.License = Settings.ProductKey

        With ClassInfo

            Me.YearValueLabel.Text = .SubjectCode
            Me.SessionValueLabel.Text = .ClassSuffix
            Me.MaxQuestionLabel.Text = .Priority
            ' Kind 1 shows Alpha; any other value shows Numeric.
            Me.ResponseTypeValue.Text = IIf(.Kind = 1, "1 - Alpha", "2 - Numeric")
            ' Pads the last used serial to six digits, so 42 becomes "000042"; XPrint increments
            ' from this value.
            Me.LastSerialLabel.Text = Format(ScanControl.LastUsedSNo(), "000000")
            ' Both counters start at zero and are later raised by adding one to Val of their text.
            Me.RejectCountLabel.Text = 0
            Me.AcceptCountLabel.Text = 0
        End With

        LoadLVHeader()

    End Sub

    Private Sub frmScan_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Quit is called on the manager before the reference is released.
        mySCMgr.Quit()
        mySCMgr = Nothing


        OBJSCAN = Nothing
        OBJREC = Nothing

        MyBase.Dispose()

    End Sub
#End Region

#Region " For Button "

    Private Sub btnSCAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanButton.Click

        ScanNow()

    End Sub

    Private Sub btnDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click

        DeleteRecord()

    End Sub

    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        OBJREC.SaveRecord(Me)

    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click

        ' Rows are saved only when some exist, and IsFirstRun is set only in that case.
        If ScanListView.Items.Count > 0 Then
            OBJREC.SaveRecord(Me)
            IsFirstRun = True
        End If

        Me.Close()

    End Sub
#End Region

#Region " For Listview "
    ''' <summary>
    ''' The column order must match the subitem order OnDocComplete adds: serial, then
    ''' MaxQuestionsPerForm answers, two page entries and the date. With Priority 50, Q1 to Q50 are
    ''' visible and the later question columns have width 0.
    ''' </summary>
    Private Sub LoadLVHeader()
        Dim iCount As Short
        Dim iWidth As Short
        Dim HDRs() As String

        ReDim HDRs(1)

        HDRs(0) = "Form Page 1"
        HDRs(1) = "Form Page 2"

        With ScanListView.Columns

            .Clear()
            .Add("S/No.", 90, HorizontalAlignment.Left)

            For iCount = 1 To Settings.MaxQuestionsPerForm
                iWidth = 35
                ' Questions from 100 up get a wider column for their three-digit label.
                If iCount > 99 Then
                    iWidth = 40
                End If
                If iCount <= ClassInfo.Priority Then
                    .Add("Q" & iCount, iWidth, HorizontalAlignment.Center)
                Else
                    .Add("Q" & iCount, 0, HorizontalAlignment.Center)
                End If
            Next

            iWidth = 0
            ' Both page columns are always added so column indices stay aligned, but they are
            ' visible only for these two scanner models.
            If Settings.ScannerModel = "iNSIGHT 20" Or Settings.ScannerModel = "iNSIGHT 4ES" Then
                iWidth = 118
            End If
            .Add(HDRs(0), iWidth, HorizontalAlignment.Center)
            .Add(HDRs(1), iWidth, HorizontalAlignment.Center)

            .Add("Date Scanned", 162, HorizontalAlignment.Center)
        End With

    End Sub

    ''' <summary>
    ''' For each selected row, deletes the .jpg in TempFolder named by each non-blank cell from
    ''' ColStart to ColEnd, then removes the rows.
    ''' </summary>
    Private Sub DeleteRecord()
        Dim iCount As Integer
        Dim ColStart As Integer
        Dim ColEnd As Integer
        Dim Index As Short
        Dim SelItem As ListViewItem

        With ScanListView
            If .Items.Count > 0 Then
                If .SelectedItems.Count > 0 Then
                    If MessageBox.Show("Are You Sure You Want To Delete The Selected Record(s) ?", _
                                       "Delete Record", _
                                       MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Question, _
                                       MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                        ' This is the same column range whose cells SessionComplete fills with
                        ' renamed image names.
                        ColStart = ScanControl.setColIdxOffSet(121)
                        ColEnd = ScanControl.setColIdxOffSet(122)

                        For iCount = 0 To .Items.Count - 1
                            If .Items(iCount).Selected Then

                                For Index = CShort(ColStart) To CShort(ColEnd)

                                    ' Blank cells are skipped, so no path is built from an empty
                                    ' name.
                                    If .Items(iCount).SubItems(Index).Text.Trim.Length > 0 Then
                                        If (IO.File.Exists(Settings.TempFolder & .Items(iCount).SubItems(Index).Text.Trim & ".jpg")) Then
                                            IO.File.Delete(Settings.TempFolder & .Items(iCount).SubItems(Index).Text.Trim & ".jpg")

                                        End If
                                    End If
                                Next
                            End If
                        Next

                        ' Rows are removed only after the file loop, because removing them earlier
                        ' would shift the indices that loop walks.
                        For Each SelItem In .SelectedItems
                            SelItem.Remove()
                        Next

                        If .Items.Count > 0 Then
                            If Not .FocusedItem Is Nothing Then
                                ' Reselects the focused row so a selection remains after deletion.
                                .Items(.FocusedItem.Index).Selected = True
                            End If
                        End If

                        ' Set to the number of remaining rows rather than decremented by the
                        ' number deleted.
                        Me.AcceptCountLabel.Text = .Items.Count

                    End If

                End If

            End If

        End With

    End Sub
#End Region

#Region " For Scanning "
    Private Sub ResetByPassSetting()

        BlankCheckBox.Checked = False
        MultipleCheckBox.Checked = False


    End Sub

    ''' <summary>
    ''' All four buttons are switched together, so no save, delete or close can happen while scanner
    ''' events are arriving.
    ''' </summary>
    Private Sub SetButton(ByVal pOnOff As Boolean)
        ScanButton.Enabled = pOnOff
        SaveButton.Enabled = pOnOff
        DeleteButton.Enabled = pOnOff
        CloseButton.Enabled = pOnOff
    End Sub

    Private Sub ScanNow()

        Dim Index As Short
        Dim FileFormat(2) As String

        FileFormat(0) = ".dat"
        FileFormat(1) = ".ndx"
        FileFormat(2) = ".tif"

        Try

            ' A new SessionInfo is created for each scan; SessionComplete sets it back to Nothing.
            CurrentSession = New ScanToolsPlusLink.SessionInfo

            mySCMgr.SetClientWindowHandle(Me.Handle)
            SetButton(NO_SCAN)
            mySCMgr.SetKernelErrorMode(0)

            With Settings
                ' AppNumber, taken from ClassInfo.Tag, is the base name of the data files deleted
                ' below, for example DataFilesPath & Tag & ".dat".
                .AppNumber = ClassInfo.Tag

                OBJSCAN.ScanInitialise(mySCMgr, CurrentSession)

                'handle existing File of Same Name
                For Index = 0 To 2
                    If (File.Exists(.DataFilesPath & .AppNumber & FileFormat(Index))) Then
                        File.Delete(.DataFilesPath & .AppNumber & FileFormat(Index))
                    End If
                Next

                ' Empties the image folder so that only this session's clip images are there when
                ' SessionComplete processes them.
                If IO.Directory.Exists(.ImagePath) Then
                    Dim iName As String
                    For Each iName In System.IO.Directory.GetFiles(.ImagePath)
                        If File.Exists(iName) Then
                            File.Delete(iName)
                        End If
                    Next
                End If
            End With

            ' Buttons are re-enabled here only when Scan returns 1; otherwise they stay disabled
            ' until SessionComplete or the error path enables them.
            If OBJSCAN.Scan(mySCMgr) = 1 Then
                SetButton(True)
            End If

        Catch ex As Exception
            ' Buttons are enabled again on failure so the form is not left locked.
            MessageBox.Show("Scan Error" & vbNewLine & Err.Description, "Scan Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            SetButton(True)
        End Try

    End Sub

#End Region

#Region " For Inifinity Event Listener "

    'mySCMgr Event
    Private Sub mySCMgr_XPrint(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMgr.XPrint

        With OBJREC
            ' The buffer is cleared before the new record is assigned, so no data from the
            ' previous sheet remains.
            .InitOMRBuffer()
            .AssignOMRBufferSurvey(ScanEventArgs.Document.DataRecordInNCSFormat(), 40)

            ' ValidateDoc returns an empty string for an accepted sheet; any other text marks it
            ' as rejected, and OnDocComplete reads this value.
            ExamDetails.Subtitle = .ValidateDoc(Me)

            If (ExamDetails.Subtitle = "") Then

                ' The serial is incremented only for accepted sheets, for example "000042" becomes
                ' "000043", and it becomes that sheet's row text in OnDocComplete.
                LastSerialLabel.Text = Format(Val(LastSerialLabel.Text) + 1, "000000")

                ' The serial is printed on the sheet only when the SCANNER TransportPrinter ini
                ' value is "1"; otherwise the print string is set to empty.
                If (ReadIni("SCANNER", "TransportPrinter") = "1") Then
                    ScanEventArgs.Sheet.PrintString = "S/No." & LastSerialLabel.Text
                Else
                    ScanEventArgs.Sheet.PrintString = ""
                End If

            Else
                ScanEventArgs.Sheet.PrintString = ""

            End If


        End With

    End Sub

    'mySCMgr Event
    Private Sub mySCMgr_OnDocComplete(ByVal oDOC As ScanToolsPlusLink.DocOutput) Handles mySCMgr.OnDocComplete

        Dim liCount As Short

        OBJREC.AssigOMRFormPage(oDOC.DataRecordInNCSFormat())

        ' This relies on Subtitle having been set by XPrint for the same document. An empty value
        ' means the sheet passed validation.
        If (ExamDetails.Subtitle = "") Then

            With ScanListView.Items
                .Add(LastSerialLabel.Text)

                With .Item(.Count - 1)

                    ' Subitems start after the item text, so answers 1 to MaxQuestionsPerForm line
                    ' up with columns Q1 onward.
                    For liCount = 1 To Settings.MaxQuestionsPerForm
                        .SubItems.Add(ExamDetails.Subjects(liCount) & "")
                    Next

                    For liCount = 1 To 2

                        ' A non-blank page entry is prefixed with ExamDetails.Address when Address
                        ' is non-empty; a blank entry is added as it is, so the column count stays
                        ' fixed.
                        If ExamDetails.Teachers(liCount).Trim <> "" Then
                            If ExamDetails.Address <> "" Then
                                .SubItems.Add(ExamDetails.Address & ExamDetails.Teachers(liCount) & "")
                            Else
                                .SubItems.Add(ExamDetails.Teachers(liCount) & "")
                            End If

                        Else
                            .SubItems.Add(ExamDetails.Teachers(liCount) & "")
                        End If

                    Next
                    ' This fills the Date Scanned column, which is the last column.
                    .SubItems.Add(Format(Now, "HH:mm:ss dd/MM/yyyy"))

                    ' The current selection is cleared so that only the newly added row ends up
                    ' selected.
                    ScanListView.SelectedItems.Clear()

                    .Selected = True
                    .Focused = True
                    .EnsureVisible()

                End With

            End With

            AcceptCountLabel.Text = Val(AcceptCountLabel.Text) + 1

        Else

            Me.RejectCountLabel.Text = Val(Me.RejectCountLabel.Text) + 1

            ' The error form is shown modally for each rejected sheet, and focus then returns to
            ' this form.
            ShowFormModal(My.Forms.ScanErrorForm)
            Me.Focus()
        End If

    End Sub

    ''' <summary>
    ''' For each row, each page cell with a non-empty name under 15 characters is renamed by
    ''' RenameImageFName. The matching .jpg is copied from ImagePath to TempFolder, overwriting any
    ''' existing file, and then deleted from ImagePath.
    ''' </summary>
    Private Sub mySCMgr_SessionComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMgr.SessionComplete

        Dim iCount As Integer
        Dim FldNo As Long
        Dim ImgPath As String

        Dim Msg As New StatusForm
        Try

            With ScanListView.Items

                If .Count > 0 Then
                    Msg.MessageLabel.Text = "Processing Clip Images, Please Wait ....."
                    Msg.Show()

                    Dim ColStart As Integer
                    Dim ColEnd As Integer

                    ColStart = ScanControl.setColIdxOffSet(121)
                    ColEnd = ScanControl.setColIdxOffSet(122)

                    For iCount = 0 To ScanListView.Items.Count - 1
                        FldNo = Val(ScanListView.Items(iCount).Text)

                        Msg.MessageLabel.Text = "Processing Clip Images, Please Wait ....." & ScanListView.Items(iCount).Text
                        Msg.Refresh()

                        For cntr As Short = CShort(ColStart) To CShort(ColEnd)
                            ImgPath = ScanListView.Items(iCount).SubItems(cntr).Text.Trim
                            ' Cells of 15 or more characters are left unchanged.
                            If ImgPath <> "" AndAlso ImgPath.Length < 15 Then
                                ImgPath = OBJREC.RenameImageFName(ImgPath).Trim

                                If IO.File.Exists(Settings.ImagePath & ImgPath & ".jpg") Then
                                    IO.File.Copy(Settings.ImagePath & ImgPath & ".jpg", Settings.TempFolder & ImgPath & ".jpg", True)
                                    IO.File.Delete(Settings.ImagePath & ImgPath & ".jpg")

                                    ' The cell takes the new name only when the file existed, so
                                    ' that DeleteRecord can later find it in TempFolder.
                                    ScanListView.Items(iCount).SubItems(cntr).Text = ImgPath
                                End If
                            End If
                        Next

                    Next
                End If
            End With

            ' The scan is finished, so the buttons are enabled again.
            SetButton(DONE_SCAN)

            Msg.Close()
            Msg = Nothing

            CurrentSession = Nothing


        Catch ex As Exception
            ' The error path restores the buttons, closes the status form and clears the session,
            ' matching the normal exit path.
            SetButton(DONE_SCAN)
            If Not Msg Is Nothing Then
                Msg.Close()
                Msg = Nothing
            End If
            CurrentSession = Nothing

            Dim st As New StackTrace(True)

            st = New StackTrace(ex, True)

            ' Logs the message together with the line number from the first frame of the
            ' exception's own stack trace.
            WriteSupportLog("frmScanSurvey_mySCMgr_SessionComplete, " & ex.Message & " Line: " & st.GetFrame(0).GetFileLineNumber.ToString)
        End Try

    End Sub

#End Region

End Class   'Form Class
