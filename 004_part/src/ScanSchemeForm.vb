Partial Public Class ScanSchemeForm

#Region "Declaration"

    'Bypass Check Constants
    Private Const BYPASS_MULTIPLE_MARK As Integer = 0
    Private Const BYPASS_BLANK_ANS As Integer = 1
    Private Const BYPASS_COMMENT As Integer = 2
    Private Const BYPASS_NON_BASIC As Integer = 3

    'Start scanning flag
    Private Const bmStartScanning As Boolean = True
    'Stop scanning flag
    Private Const bmStopScanning As Boolean = False

    Private myDSAccL3 As ScannerConfigMapper    'Membership declaration
    Private myOmrProcessor As OmrFormProcessor
    Private WithEvents myScanMgr As ScanToolsPlusLink.ScanningManager 'Scanning Manager membership declaration
    Private RejectRecord As Boolean
    Friend WithEvents RecordStore As New SessionController
    Private myExamDatabase As New ExamDatabase
    ''' <summary>
    ''' These counters accumulate over every scan while the form is open. Deleting a row does not
    ''' decrease them.
    ''' </summary>
    Private TotRejectForm As Long
    Private TotScannedForm As Long

#End Region

#Region "Form and Control event"

    Private Sub frmScan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        myDSAccL3 = New ScannerConfigMapper
        myOmrProcessor = New OmrFormProcessor
        myScanMgr = New ScanToolsPlusLink.ScanningManagerClass
        myScanMgr.License = MainModule.Settings.ProductKey
        MainModule.IsFirstRun = False
        ' ReDim gives an inclusive upper bound, so questions are indexed 1 to MaxQuestionsPerForm and
        ' index 0 is not used.
        ReDim MainModule.ExamDetails.Subjects(MainModule.Settings.MaxQuestionsPerForm)
        ReDim MainModule.ExamDetails.Teachers(2)
        MainModule.ExamDetails.BatchText = "I"

        With MainModule.ClassInfo
            ' If the suffix already begins with the zero-padded size, it is shown as is. For
            ' example, size 7 gives "007". Otherwise the title is built from its parts.
            If Microsoft.VisualBasic.Left(.ClassSuffix, 3) = Microsoft.VisualBasic.Format(Val(.SSID), "000") Then
                SessionTitleLabel.Text = .ClassSuffix & " (" & MainModule.ClassInfo.SubjectCode & ")"
            Else
                SessionTitleLabel.Text = Microsoft.VisualBasic.Format(MainModule.ClassInfo.SSID, "000") & "-" & MainModule.ClassInfo.LevelCode & "-" & MainModule.ClassInfo.Remarks & " (" & MainModule.ClassInfo.SubjectCode & ")"
            End If
        End With
        ' Label A shows scheme 2 and label B shows scheme 3. Any other label shows blank, and
        ' XPrint scores nothing for it.
        If MainModule.ClassInfo.Label = "A" Then
            SchemeLabel.Text = "2"
        ElseIf MainModule.ClassInfo.Label = "B" Then
            SchemeLabel.Text = "3"
        Else
            SchemeLabel.Text = ""
        End If

        RejectCountLabel.Text = 0
        AcceptCountLabel.Text = 0

        LoadLVHeader()

    End Sub

    Private Sub cmdBTNReset0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetBypassButton.Click

        ResetByPassSetting()

    End Sub

    Private Sub cmdBTNScan1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanButton.Click

        ' If a bypass scope is chosen, at least one bypass type must also be chosen before
        ' scanning.
        If AllFormsRadio.Checked Or FirstFormOnlyRadio.Checked Then
            If MultipleCheckBox.Checked = False And BlankCheckBox.Checked = False Then
                MessageBox.Show("Bypass Check Type Not Selected !!!", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            ScanNow()
        Else
            ScanNow()
        End If

    End Sub

    Private Sub cmdBTNDelete2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click

        DeleteRecord()

    End Sub

    Private Sub cmdBTNClose3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click

        Me.Close()
        MainForm.Show()

    End Sub

    Private Sub optByPass1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllFormsRadio.CheckedChanged

        MultipleCheckBox.Enabled = True
        BlankCheckBox.Enabled = True

    End Sub

    Private Sub optByPass2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstFormOnlyRadio.CheckedChanged

        MultipleCheckBox.Enabled = True
        BlankCheckBox.Enabled = True

    End Sub

    Private Sub frmScan_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Rows are saved automatically on close, but only when there are any.
        If ScanListView.Items.Count > 0 Then
            RecordStore.SaveRecord(Me)
        End If
        myScanMgr.Quit()
        myScanMgr = Nothing
        myDSAccL3 = Nothing
        myOmrProcessor = Nothing

    End Sub

#End Region

#Region "Load Form and List View Header"

    Private Sub LoadLVHeader()

        Dim Ctr As Integer
        Dim NumQuestions As Short

        NumQuestions = MainModule.Settings.MaxQuestionsPerForm
        ' A loaded question count takes priority over the configured one.
        If MainModule.Questions.Pages > 0 Then
            NumQuestions = MainModule.Questions.Pages
        End If

        ScanListView.Items.Clear()
        With ScanListView.Columns
            .Clear()
            .Add("Index No.", 100, HorizontalAlignment.Left)
            For Ctr = 1 To NumQuestions
                ' When no questions are loaded, the columns are added with zero width. This keeps
                ' the subitems XPrint adds aligned with their headers while hiding them.
                If Ctr <= MainModule.Questions.Pages Then
                    .Add("Q" & Ctr, 57, HorizontalAlignment.Center)
                Else
                    .Add("Q" & Ctr, 0, HorizontalAlignment.Center)
                End If
            Next Ctr
        End With

    End Sub

#End Region

#Region "Delete Record"

    Private Sub DeleteRecord()

        Dim lsiColl As ListView.ListViewItemCollection = ScanListView.Items
        If lsiColl.Count > 0 Then
            ' Rows with empty text are never deleted.
            If ScanListView.FocusedItem IsNot Nothing AndAlso ScanListView.FocusedItem.Text <> "" Then
                ScanListView.FocusedItem.Remove()
                ' After removal, the item that now has focus is selected again so that repeated
                ' deletes continue from it.
                If lsiColl.Count > 0 AndAlso ScanListView.FocusedItem IsNot Nothing Then
                    lsiColl(ScanListView.FocusedItem.Index).Selected = True
                End If
                ScanListView.Focus()
            End If
        End If

    End Sub

#End Region

#Region "Reset Bypass"

    Private Sub ResetByPassSetting()

        AllFormsRadio.Checked = False
        FirstFormOnlyRadio.Checked = False
        MultipleCheckBox.Checked = False
        BlankCheckBox.Checked = False
        MultipleCheckBox.Enabled = False
        BlankCheckBox.Enabled = False

    End Sub

#End Region

#Region "Scan sheets buttons"

    Private Sub ScanNow()

        SetButton(False)

        ScanInitialise()

        myScanMgr.SetKernelErrorMode(0)
        ' Buttons are re-enabled here only when Scan returns 1. Otherwise they stay disabled until
        ' SessionComplete.
        If myDSAccL3.Scan(myScanMgr) = 1 Then
            SetButton(True)
        End If

    End Sub

    Private Sub SetButton(ByVal pOnOff As Boolean)

        ScanButton.Enabled = pOnOff
        DeleteButton.Enabled = pOnOff
        CloseButton.Enabled = pOnOff
        SaveButton.Enabled = pOnOff

    End Sub

    Private Sub ScanInitialise()

        MainModule.CurrentSession = New ScanToolsPlusLink.SessionInfoClass
        myScanMgr.SetClientWindowHandle(CInt(Me.Handle))

        MainModule.CurrentSession.Application = Val(MainModule.ReadIni("STPLink83", "AppNum"))

        myDSAccL3.ScanInitialise(myScanMgr, MainModule.CurrentSession)

        MainModule.ActiveScanner = myScanMgr.ActiveScanner
        MainModule.ScannerHardware = MainModule.ActiveScanner.GetScannerConfig()
        myDSAccL3.SetHWConfig(MainModule.ScannerHardware)

        ' The scanner and its configuration are read again after ConfigureScanner, so the shared
        ' values reflect the configured port.
        myScanMgr.ConfigureScanner(myDSAccL3.PortFromString(MainModule.ReadIni("SCANNER", "Port")), MainModule.ScannerHardware)
        MainModule.ActiveScanner = myScanMgr.ActiveScanner
        MainModule.ScannerHardware = MainModule.ActiveScanner.GetScannerConfig()

    End Sub

    Private Sub myScanMgr_XPrint(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles myScanMgr.XPrint
        Dim qNoDone As Integer

        Dim I As Integer
        Dim J As Integer
        Dim MyData As String
        Dim MyFormScore() As Single
        Dim PrintStr As String

        ' Scheme A sums question scores by section into indices 1 to 6, and index 7 holds the
        ' total. Scheme B uses only index 7. A Section value outside 0 to 10 raises an error that
        ' ends in the Catch below.
        ReDim MyFormScore(10)

        Try

            'Initialize OMR Return Buffer
            myOmrProcessor.InitOMRBuffer()
            'Assign session parameter for DSLib8
            MyData = ScanEventArgs.Document.DataRecordInNCSFormat
            ' The buffer must be initialised first, because this call loads it with the current
            ' sheet's raw data record.
            myOmrProcessor.AssignOMRBufferSession(MyData, 46, True)

            With MainModule.ExamDetails
                .BatchText = "I"
                .Subtitle = ""
                ' An empty Subtitle means the sheet was accepted, and any other text is the list
                ' of reasons it was rejected. DocComplete reads this same value afterwards, so it
                ' must be set here for every sheet.
                .Subtitle = RecordStore.ValidateDoc(Me)
                If MainModule.ExamDetails.Subtitle = "" Then
                    Dim MaxNumOfQuestion As Short
                    MaxNumOfQuestion = MainModule.Settings.MaxQuestionsPerForm
                    If MainModule.Questions.Pages > 0 Then
                        MaxNumOfQuestion = MainModule.Questions.Pages
                    End If
                    With ScanListView.Items
                        ' Count is read before Add, so it is the index of the row being added.
                        qNoDone = .Count
                        .Add(MainModule.ExamDetails.YearText)
                        With .Item(qNoDone)
                            For I = 1 To 7
                                MyFormScore(I) = 0
                            Next I
                            ' Subjects was sized to Settings.MaxQuestionsPerForm at load, so the question
                            ' count must not exceed that.
                            For J = 1 To MaxNumOfQuestion
                                .SubItems.Add(MainModule.ExamDetails.Subjects(J).ToString)
                            Next J
                            For I = 1 To MaxNumOfQuestion
                                If I <= MaxNumOfQuestion Then
                                    If MainModule.ClassInfo.Label = "B" Then
                                        MyFormScore(7) = MyFormScore(7) + myExamDatabase.GetScore(I, MainModule.ExamDetails.Subjects(I))
                                    ElseIf MainModule.ClassInfo.Label = "A" Then
                                        MyFormScore(MainModule.Questions.Keys(I)) = MyFormScore(MainModule.Questions.Keys(I)) + myExamDatabase.GetScore(I, MainModule.ExamDetails.Subjects(I))
                                    End If
                                End If
                            Next I
                        End With
                        TotScannedForm += 1
                        ' The setting must be numeric, because CDbl throws otherwise and the
                        ' sheet's handling stops in the Catch.
                        If CDbl(MainModule.ReadIni("SCANNER", "TransportPrinter")) = 1 Then
                            PrintStr = ""
                            If MainModule.ClassInfo.Label = "B" Then
                                PrintStr = myExamDatabase.GetStudNRIC(MainModule.ExamDetails.YearText) & "," & MyFormScore(7)
                            ElseIf MainModule.ClassInfo.Label = "A" Then
                                ' For scheme A the total is built only when printing. For example,
                                ' sections scoring 3 and 5 give "3,5,0,0,0,0,8".
                                For I = 1 To 6
                                    MyFormScore(7) = MyFormScore(7) + MyFormScore(I)
                                Next I
                                For I = 1 To 7
                                    PrintStr = PrintStr & MyFormScore(I) & ","
                                Next I
                                ' Removes the trailing comma left by the loop. Scheme B never adds
                                ' one.
                                PrintStr = IIf(PrintStr = "", "", Microsoft.VisualBasic.Left(PrintStr, PrintStr.Length - 1))
                            End If
                            ScanEventArgs.Sheet.PrintString = PrintStr
                        Else
                            ScanEventArgs.Sheet.PrintString = ""
                        End If
                        ScanListView.Focus()
                    End With
                Else
                    TotRejectForm += 1

                    ScanEventArgs.Sheet.PrintString = ""
                End If

                ' Both counters are refreshed for accepted and rejected sheets alike.
                RejectCountLabel.Text = TotRejectForm
                AcceptCountLabel.Text = TotScannedForm
            End With
        Catch ex As Exception
            ' Errors with this number are ignored silently, and all others are shown.
            If Err.Number <> -2147352567 Then
                MessageBox.Show("Failure in At XPrint " & vbCrLf & Err.Description & "#(" & Err.Number & ")")
            End If
        End Try

    End Sub

    Private Sub myScanMgr_DocComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles myScanMgr.DocComplete

        ' This runs after XPrint for the same sheet, so Subtitle still holds that sheet's verdict.
        If MainModule.ExamDetails.Subtitle = "" Then
            RecordStore.InitialiseRecord()
            ' With "First Form Only", the bypass settings are cleared after the first accepted
            ' sheet.
            If FirstFormOnlyRadio.Checked Then
                ResetByPassSetting()
            End If
        Else
            Dim RejFrm As New ScanErrorForm2
            With RejFrm
                .Tag = Me.Text
                .Top = Me.Top + 110
                .Left = Me.Left + 10
                .Width = Me.Width - 260
                .Height = Me.Height - 190
                ' The dialog is modal, so the handler waits until the operator closes it.
                .MessageBox.Text = vbCrLf & "Last Scanned Form (" & MainModule.ExamDetails.YearText & ")  Has The Following Errors :-" & vbCrLf & vbCrLf & MainModule.ExamDetails.Subtitle & vbCrLf & "Form Rejected !!!"
                .ShowDialog(Me)
            End With
            RejFrm.Dispose()
            RejFrm = Nothing

            'Wait until Synchronous reject form posting end only resume scanning.
            If MainModule.ExamDetails.IsPublished Then
                If Not MainModule.CurrentSession.Synchronous Then
                    MainModule.IsLicensed = False
                    MainModule.IsInitialised = False
                    RejectRecord = True
                    myScanMgr.Stop(ScanToolsPlusLink.L_WHENTOSTOP_ENUM.L_STOPWHENCOMPLETE)
                End If
            Else
                MainModule.IsLicensed = False
                MainModule.IsInitialised = False
                RejectRecord = False
            End If
        End If

    End Sub

    Private Sub myScanMgr_SessionComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles myScanMgr.SessionComplete

        ScanButton.Enabled = True
        DeleteButton.Enabled = True
        CloseButton.Enabled = True
        SaveButton.Enabled = True
        SetButton(True)
        ' The session is cleared here, and ScanInitialise creates a new one for the next scan.
        MainModule.CurrentSession = Nothing

    End Sub

#End Region

    Private Sub cmdBTNSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        Try
            If ScanListView.Items.Count > 0 Then
                RecordStore.SaveRecord(Me)
            End If
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("Failure in Save " & vbCrLf & ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

End Class
