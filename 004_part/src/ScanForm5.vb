' Drives an OMR scanning session and lists each accepted sheet with its score. Loading sets up the
' scanner manager and the shared exam arrays, fills the header labels and builds the list columns.
' The Scan button disables the action buttons, configures the scanner through rpScanArg and starts
' the scan. The scanner then raises XPrint, DocComplete and SessionComplete. XPrint parses the
' sheet and stores any validation error text in ExamDetails.Subtitle, and DocComplete reads that
' same Subtitle to either add a row and count an accept or show the errors and count a reject.
Imports ScanToolsPlusLink

Public Class ScanForm5

    Private Const PICK_RECORD = 0
    Private Const BKKIOSK_CUSTOMER = 1
    Private Const BKKIOSK_AGENT = 2
    Private Const PAYMENT_TRANSFER = 3
    ''' <summary>
    ''' CHECKED and UNCHECKED are plain Boolean aliases, so they are also used for Enabled values
    ''' and flags, not only for check states.
    ''' </summary>
    Private Const CHECKED = True
    Private Const UNCHECKED = False

    Private rpScanArg As ScannerConfigMapper
    Private dsQuery As OmrFormProcessor
    Private WithEvents myScanMgr As ScanToolsPlusLink.ScanningManager
    ''' <summary>
    ''' Set by DocComplete when a rejected document on a published exam stops a non-synchronous
    ''' scan; cleared when the exam is unpublished.
    ''' </summary>
    Private bClosePending As Boolean
    ''' <summary>
    ''' Validates each scanned document, resets its record after acceptance and saves the listed
    ''' rows when the form closes.
    ''' </summary>
    Friend WithEvents Records As New SessionController

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmScan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        rpScanArg = New ScannerConfigMapper
        dsQuery = New OmrFormProcessor
        ' The manager is created before its License is assigned and before any ScanNow call uses
        ' it.
        myScanMgr = New ScanToolsPlusLink.ScanningManagerClass

        myScanMgr.License = Settings.ProductKey
        IsFirstRun = UNCHECKED

        ' The upper bound is MaxQuestionsPerForm, so questions can be indexed from 1 to MaxQuestionsPerForm.
        ' Index 0 is never read here.
        ExamDetails.Subjects = New String(Settings.MaxQuestionsPerForm) {}
        ExamDetails.Teachers = New String(2) {}

        ExamDetails.BatchText = "I"
        ' When printing is off, the round label is disabled and the title label is widened to fill
        ' the list width, minus the caption width and a 5 pixel gap.
        If Settings.PrintStatus = True Then
            RoundLabel.Enabled = True
        Else
            RoundLabel.Enabled = False
            SessionTitleLabel.Width = ScanListView.Width - SessionCaption.Width - 5
        End If
        With ClassInfo
            ' The SSID is padded to three digits before the prefix is compared. For SSID 7, suffix
            ' "007-A" is shown as is and suffix "A" becomes "007-A".
            If Strings.Left(.ClassSuffix, 3) = Format(Val(.SSID), "000") Then
                SessionTitleLabel.Text = .ClassSuffix
            Else
                SessionTitleLabel.Text = Format(Val(.SSID), "000") & "-" & .ClassSuffix
            End If
            RoundLabel.Text = CStr(.Pages)
        End With
        RejectLabel.Text = 0                          'number of rejection
        AcceptLabel.Text = 0                          'number of acceptance
        ' Builds the columns last, after the counters are zeroed. It also clears any rows.
        LoadLVHeader()
    End Sub

    Private Sub cmdBTNReset0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        WriteDebugLog("cmdBTNReset0~")
        ResetByPassSetting()
    End Sub

    Private Sub cmdBTNScan1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScanButton.Click
        WriteDebugLog("cmdBTNScan1~")
        ' A bypass radio needs at least one check type. With neither radio checked, scanning
        ' starts without a bypass check.
        If AllFormsRadio.Checked = True Or FirstFormOnlyRadio.Checked = True Then
            If MultipleShadingBox.Checked = False And BlankBox.Checked = False Then
                MessageBox.Show("Bypass Check Type Not Selected !!!", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                WriteDebugLog("cmdBTNScan1~ Bypass Check Type Not Selected !!!")
                Exit Sub
            Else
                ScanNow()
            End If
        Else
            ScanNow()
        End If
    End Sub

    Private Sub cmdBTNDelete2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        DeleteRecord()
    End Sub

    Private Sub cmdBTNClose3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Closing raises FormClosed, which saves any rows and quits the scanner before the main
        ' form is shown again.
        Me.Close()
        My.Forms.MainForm.Show()
    End Sub

    Private Sub optByPass1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AllFormsRadio.CheckedChanged
        ' Either bypass radio enables both check-type boxes. Only ResetByPassSetting disables them
        ' again.
        MultipleShadingBox.Enabled = True
        BlankBox.Enabled = True
    End Sub

    Private Sub optByPass2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstFormOnlyRadio.CheckedChanged
        MultipleShadingBox.Enabled = True
        BlankBox.Enabled = True
    End Sub

    Private Sub frmScan_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Saving is skipped when no sheet was accepted.
        If ScanListView.Items.Count > 0 Then Records.SaveRecord(Me)   'save whatever
        ' The manager is quit before its reference and the helper references are released.
        myScanMgr.Quit()
        myScanMgr = Nothing
        rpScanArg = Nothing
        dsQuery = Nothing
    End Sub

    Private Sub LoadLVHeader()
        Dim QuesCount As Short
        Dim I As Integer

        QuesCount = Settings.MaxQuestionsPerForm
        ' Pages drives the visible question count. With Pages 0 the count falls back to
        ' MaxQuestionsPerForm.
        If Questions.Pages > 0 Then
            QuesCount = Questions.Pages
        End If

        Me.ScanListView.Items.Clear()

        With Me.ScanListView.Columns
            .Clear()
            ' Zero-width Group column holding each row's item text (the Coordinator). Column order
            ' matches the sub-items DocComplete adds: YearText, score, mark, then one per
            ' question.
            .Add("Group", 0, HorizontalAlignment.Left)
            .Add("Matric No.", 120, HorizontalAlignment.Left)
            .Add("Score", 75, HorizontalAlignment.Right)
            .Add("Mark(%)", 80, HorizontalAlignment.Right)

            ' QuesCount exceeds Pages only when Pages is 0. In that case all MaxQuestionsPerForm
            ' columns are added with zero width and stay hidden.
            For I = 1 To QuesCount
                If I <= Questions.Pages Then
                    .Add("Q" & I, 57, HorizontalAlignment.Center)
                Else
                    .Add("Q" & I, 0, HorizontalAlignment.Center)
                End If
            Next I
        End With
    End Sub

    Private Sub DeleteRecord()
        Dim LVitems As System.Windows.Forms.ListView.ListViewItemCollection = Me.ScanListView.Items
        If LVitems.Count > 0 Then
            ' A focused row whose first column is empty is never removed.
            If ScanListView.FocusedItem.Text = "" Then
                Exit Sub
            End If
            ScanListView.FocusedItem.Remove()
            ' After removal, the item that now has focus, if any, is reselected, and focus returns
            ' to the list so another Delete acts on it.
            If LVitems.Count > 0 Then
                If ScanListView.FocusedItem IsNot Nothing Then LVitems.Item(ScanListView.FocusedItem.Index).Selected = True
            End If
            ScanListView.Focus()
        End If
    End Sub

    Private Sub ResetByPassSetting()
        AllFormsRadio.Checked = UNCHECKED
        FirstFormOnlyRadio.Checked = UNCHECKED
        MultipleShadingBox.Checked = UNCHECKED
        BlankBox.Checked = UNCHECKED
        ' UNCHECKED doubles as Enabled = False here, so the check-type boxes stay locked until a
        ' bypass radio is chosen.
        MultipleShadingBox.Enabled = UNCHECKED
        BlankBox.Enabled = UNCHECKED
    End Sub

    Private Sub ScanNow()
        ' Buttons stay disabled during the scan. A Scan result of 1 re-enables them at once;
        ' otherwise they wait for SessionComplete.
        SetButton(UNCHECKED)
        ScanInitialise()
        myScanMgr.SetKernelErrorMode(0)

        If rpScanArg.Scan(myScanMgr) = 1 Then
            SetButton(CHECKED)
        End If
    End Sub

    Private Sub SetButton(ByVal pOnOff As Boolean)
        ScanButton.Enabled = pOnOff
        DeleteButton.Enabled = pOnOff
        CloseButton.Enabled = pOnOff
    End Sub

    Private Sub ScanInitialise()
        ' Each scan gets a new session object, which SessionComplete later releases.
        CurrentSession = New ScanToolsPlusLink.SessionInfoClass

        myScanMgr.SetClientWindowHandle(CInt(Me.Handle))
        CurrentSession.Application = Val(ReadIni("STPLink83", "AppNum"))

        ' The first hardware config read is fed to SetHWConfig before the port is applied.
        rpScanArg.ScanInitialise(myScanMgr, CurrentSession)
        ActiveScanner = myScanMgr.ActiveScanner
        ScannerHardware = ActiveScanner.GetScannerConfig
        rpScanArg.SetHWConfig(ScannerHardware)

        myScanMgr.ConfigureScanner(rpScanArg.PortFromString(ReadIni("SCANNER", "Port")), ScannerHardware)
        ' Active scanner and hardware config are read again so the shared values reflect the
        ' configuration just applied with the INI port.
        ActiveScanner = myScanMgr.ActiveScanner
        ScannerHardware = ActiveScanner.GetScannerConfig
    End Sub

    Private Sub myScanMgr_XPrint(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles myScanMgr.XPrint
        Dim OMRStringData As String
        Dim GScore As Single
        Dim I As Integer
        Dim Result As String

        Try
            ' The OMR buffer is reset for every sheet before the new data record is loaded into
            ' it.
            dsQuery.InitOMRBuffer()
            OMRStringData = ScanEventArgs.Document.DataRecordInNCSFormat
            dsQuery.AssignOMRBufferSession(OMRStringData, 51, UNCHECKED)
            With ExamDetails
                .Subtitle = ""
                ' An empty result means the document passed validation. Any other text lists its
                ' errors.
                .Subtitle = Records.ValidateDoc(Me)
            End With
            If ExamDetails.Subtitle = "" Then
                ' A summary is printed only for a valid document and only when TransportPrinter is
                ' 1. In every other case PrintString is set to empty.
                If ReadIni("SCANNER", "TransportPrinter") = 1 Then
                    GScore = 0
                    ' Total score sums ScanControl.GetScore for questions 1 to Pages, each using
                    ' the answer stored in Subjects at that index.
                    For I = 1 To Questions.Pages
                        GScore = GScore + Val(ScanControl.GetScore(I, ExamDetails.Subjects(I)))
                    Next
                    ' Worked example: GScore 30, Average 40 and PageCount 100 print
                    ' "<YearText>-30/40X100=75.00%". The mark is scaled by PageCount, not by a
                    ' fixed 100.
                    Result = ExamDetails.YearText & "-" & GScore & "/" & Questions.Average & "X" & ClassInfo.PageCount & "=" & Format((GScore / Questions.Average) * ClassInfo.PageCount, "0.00") & "%"
                    ScanEventArgs.Sheet.PrintString = Result
                Else
                    ScanEventArgs.Sheet.PrintString = ""
                End If
            Else
                ScanEventArgs.Sheet.PrintString = ""
            End If
        Catch ex As Exception
            ' One specific error number is not shown to the user, but every exception is still
            ' logged below.
            If Err.Number <> -2147352567 Then
                MessageBox.Show("Failure in AtPrintHead " & vbNewLine & Err.Description & "#(" & Err.Number & ")")
                WriteDebugLog("Failure in AtPrintHead " & vbNewLine & Err.Description & "#(" & Err.Number & ")")
            End If
            LogMessage("frmScanSsn:myScanMgr_XPrint", ex, True)
        End Try
    End Sub

    Private Sub myScanMgr_DocComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles myScanMgr.DocComplete
        Dim LVitems As ListView.ListViewItemCollection
        Dim iNextSeqNo As Integer
        Dim I As Integer
        Dim FScore As Single
        Dim QuesCount As Short

        QuesCount = Settings.MaxQuestionsPerForm
        ' Same validation text that XPrint stored for this document picks accept or reject.
        If ExamDetails.Subtitle = "" Then
            If Questions.Pages > 0 Then
                QuesCount = Questions.Pages
            End If

            LVitems = Me.ScanListView.Items
            ' New row's index equals the item count before Add.
            iNextSeqNo = LVitems.Count
            LVitems.Add(ExamDetails.Coordinator)
            LVitems.Item(iNextSeqNo).SubItems.Add(ExamDetails.YearText)
            FScore = 0
            For I = 1 To Questions.Pages
                FScore = FScore + Val(ScanControl.GetScore(I, ExamDetails.Subjects(I)))
            Next
            LVitems.Item(iNextSeqNo).SubItems.Add(FScore)
            ' Same mark formula as the printed summary in XPrint.
            LVitems.Item(iNextSeqNo).SubItems.Add(Format((FScore / Questions.Average) * ClassInfo.PageCount, "0.00"))

            ' One sub-item is added per question column built by LoadLVHeader, so the row lines up
            ' with the headers while Pages is unchanged.
            For I = 1 To QuesCount
                LVitems.Item(iNextSeqNo).SubItems.Add(ExamDetails.Subjects(I))
            Next I
            LVitems.Item(iNextSeqNo).Selected = True
            LVitems.Item(iNextSeqNo).Focused = True
            LVitems = Nothing

            ' Record is reinitialised only after the row has been filled from the current exam
            ' details.
            Records.InitialiseRecord()
            ' First-form-only bypass lasts for one accepted form. It is cleared afterwards, so the
            ' next form needs a new selection.
            If FirstFormOnlyRadio.Checked = True Then
                ResetByPassSetting()
            End If
            'Accept Form count add one
            AcceptLabel.Text = Val(AcceptLabel.Text) + 1
        Else
            Dim xDialog As New ScanErrorForm2
            xDialog.Tag = Me.Text
            ' Error dialog is placed and sized relative to this form and shown modally before the
            ' reject count changes.
            xDialog.Top = Me.Top + 110
            xDialog.Left = Me.Left + 10
            xDialog.Width = Me.Width - 260
            xDialog.Height = Me.Height - 190
            xDialog.MessageBox.Text = vbNewLine & "Last Scanned Form Has The Following Errors :-" & vbNewLine & vbNewLine & ExamDetails.Subtitle & vbNewLine & "Form Rejected !!!"
            xDialog.ShowDialog(Me)
            xDialog.Dispose()
            'Reject Form count add one
            RejectLabel.Text = Val(RejectLabel.Text) + 1
            ' For a published exam in a non-synchronous session, the flags are cleared, a close is
            ' marked pending and the scanner is stopped with mode 2. A synchronous published
            ' session changes nothing further.
            If ExamDetails.IsPublished = True Then
                If Not CurrentSession.Synchronous Then
                    IsLicensed = UNCHECKED
                    IsInitialised = UNCHECKED
                    bClosePending = CHECKED
                    myScanMgr.Stop(CType(2, ScanToolsPlusLink.L_WHENTOSTOP_ENUM))
                    Exit Sub
                End If
            Else
                IsLicensed = UNCHECKED
                IsInitialised = UNCHECKED
                bClosePending = UNCHECKED
            End If
        End If
    End Sub

    Private Sub myScanMgr_SessionComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles myScanMgr.SessionComplete
        ' Re-enables the action buttons and drops the session, so the next ScanNow builds a fresh
        ' one.
        ScanButton.Enabled = True
        DeleteButton.Enabled = True
        CloseButton.Enabled = True
        SetButton(CHECKED)
        CurrentSession = Nothing
    End Sub

End Class
