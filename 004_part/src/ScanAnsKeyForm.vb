Public Class ScanAnsKeyForm
    Private Const QBNO As Integer = 0
    Private Const ANS As Integer = 1
    Private Const SCORE As Integer = 2
    Private Const FULLRESOLUTION As Integer = 0
    Private Const BLACKGRIDS As Integer = 1
    Private Const REDGRIDS As Integer = 2
    Private Const SILENTAUTODETECT As Integer = 3
    Private Const TWO_SIDED_SCAN As Boolean = True
    Private Const ONE_SIDED_SCAN As Boolean = False
    ''' <summary>
    ''' Wraps scanner setup and the scan call. It is created on load and released on close, together
    ''' with ValAns and ScanMgr.
    ''' </summary>
    Private myScanner As ScannerConfigMapper
    ''' <summary>
    ''' In DocComplete it validates each scanned sheet as an answer key. In XPrint it receives the
    ''' raw record of each scanned document.
    ''' </summary>
    Private ValAns As OmrFormProcessor
    ''' <summary>
    ''' Declared WithEvents so that DocComplete, SessionComplete and XPrint below are raised for its
    ''' scans. It is quit and dropped when the form closes.
    ''' </summary>
    Private WithEvents ScanMgr As ScanToolsPlusLink.ScanningManager
    ''' <summary>
    ''' Set by any edit, scan or base-percent keystroke and cleared only after a save. It decides
    ''' whether Save is enabled after a scan session and whether Close asks to save, and FormClosed
    ''' copies it into IsFirstRun.
    ''' </summary>
    Private isChange As Boolean
    Private IsLoad As Boolean
    ''' <summary>
    ''' Writes the edited grid back through SaveSessionAnsKey and reports whether the AnswerKey
    ''' table holds any rows; used by Save and Close.
    ''' </summary>
    Friend WithEvents Session As New SessionController

    Private Sub frmScanAnsKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LogMessage("V_A~ _" & Settings.LoginUser & ":S-" & ClassInfo.ClassSuffix & ":T-" & ClassInfo.KeyTwo)

        ' The manager is licensed with the product key before any scan can be started from this
        ' form.
        ScanMgr = New ScanToolsPlusLink.ScanningManager
        myScanner = New ScannerConfigMapper
        ValAns = New OmrFormProcessor
        ScanMgr.License = Settings.ProductKey
        isChange = False
        ' A stored page count of zero falls back to a base percentage of 100; any other value is
        ' shown as stored.
        If ClassInfo.PageCount = 0 Then
            Me.BasePercentBox.Text = "100"
        Else
            Me.BasePercentBox.Text = ClassInfo.PageCount
        End If

        ' Passing True rebuilds the six columns as well as the rows, so the subitem positions 1 to
        ' 5 (answer, correct, wrong, multiple, blank) exist before any handler below reads them.
        LoadAnswerKey(True)
        ' Unless the caption is the default one, both click handlers run once so the Blank and
        ' Multiple boxes match their checkboxes' starting state.
        If Me.Text <> "Scan Answer Keys" Then
            chkBlank_Click(sender, e)
            chkMultiple_Click(sender, e)
        End If
        ' Answer editing is enabled only when stored rows were loaded; after a scan, DocComplete
        ' enables it instead.
        If Me.AnswerKeyList.Items.Count > 0 Then
            Me.AnswerBox.Enabled = True
            Me.SetAnswerButton.Enabled = True
        Else
            Me.AnswerBox.Enabled = False
            Me.SetAnswerButton.Enabled = False
        End If
    End Sub

    Private Sub frmScanAnsKey_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The manager is quit before its reference is cleared. isChange is handed to the shared
        ' IsFirstRun flag so code outside this form can tell whether edits were left behind.
        ScanMgr.Quit()
        IsFirstRun = isChange
        ScanMgr = Nothing
        myScanner = Nothing
        ValAns = Nothing
    End Sub

    Private Sub cboQNFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FromQuestionBox.SelectedIndexChanged
        Dim tempNo As String
        ' Val turns the text into a number, so empty or non-numeric text gives 0 and is rejected
        ' like an out-of-range number. With 40 rows, 41 or 0 shows the warning and the box is
        ' reset to the focused row's question text, or cleared when the grid is empty.
        tempNo = Val(Me.FromQuestionBox.Text)
        If tempNo > Me.AnswerKeyList.Items.Count Or tempNo = 0 Then
            MessageBox.Show("Question No. Does Not Exist In The List !!!", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LogMessage("From kn. Does Not Exist In The List !!!")
            If Me.AnswerKeyList.Items.Count > 0 Then
                Me.FromQuestionBox.Text = Me.AnswerKeyList.FocusedItem.Text
            Else
                Me.FromQuestionBox.Text = ""
            End If
        End If
    End Sub

    Private Sub cboQNTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToQuestionBox.SelectedIndexChanged
        Dim tempNo As String
        ' Same check as the From box: 0, non-numeric text or a number above the row count is
        ' rejected and replaced by the focused row's question text.
        tempNo = Val(Me.ToQuestionBox.Text)
        If tempNo > Me.AnswerKeyList.Items.Count Or tempNo = 0 Then
            MessageBox.Show("Question No. Does Not Exist In The List !!!", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            LogMessage("To kn. Does Not Exist In The List !!!")
            If Me.AnswerKeyList.Items.Count > 0 Then
                Me.ToQuestionBox.Text = Me.AnswerKeyList.FocusedItem.Text
            Else
                Me.ToQuestionBox.Text = ""
            End If
        End If
    End Sub

    Private Sub chkBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlankCheck.Click
        ' While checked, the blank score is tied to Wrong: the box mirrors the Wrong box and its
        ' Set button is off, so only SetWrong writes column 5. Unchecking restores the focused
        ' row's own blank score from column 5.
        If Me.BlankCheck.Checked = True Then
            Me.BlankScoreBox.Enabled = False
            Me.BlankScoreBox.Text = Me.WrongScoreBox.Text
            Me.SetBlankButton.Enabled = False
            Me.BlankLabel.Enabled = False
        Else
            Me.BlankScoreBox.Enabled = True
            Me.SetBlankButton.Enabled = True
            Me.BlankLabel.Enabled = True
            If Me.AnswerKeyList.Items.Count > 0 Then
                Me.BlankScoreBox.Text = Me.AnswerKeyList.FocusedItem.SubItems(5).Text
            End If
        End If
    End Sub

    Private Sub chkMultiple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultipleCheck.Click
        ' While checked, the multiple score is tied to Wrong and only SetWrong writes column 4.
        ' Unchecking reloads the focused row's value from column 4.
        If Me.MultipleCheck.Checked = True Then
            Me.MultipleScoreBox.Enabled = False
            Me.MultipleScoreBox.Text = Me.WrongScoreBox.Text
            Me.SetMultipleButton.Enabled = False
            Me.MultipleLabel.Enabled = False
        Else
            Me.MultipleScoreBox.Enabled = True
            Me.SetMultipleButton.Enabled = True
            Me.MultipleLabel.Enabled = True
            If Me.AnswerKeyList.Items.Count > 0 Then
                Me.MultipleScoreBox.Text = Me.AnswerKeyList.FocusedItem.SubItems(4).Text
            End If
        End If
    End Sub

    Private Sub cmdBTNScan0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanButton.Click
        Call ActivateScanAnsKey()
    End Sub

    Private Sub cmdBTNSave1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' After saving, the grid is reloaded from storage with headers, so the rows shown are the
        ' rows that were stored. isChange is cleared only after that reload.
        Session.SaveSessionAnsKey(Me)
        Call LoadAnswerKey(True)

        isChange = False
    End Sub

    Private Sub cmdBTNClose2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' With unsaved changes and a non-empty AnswerKey table, the user chooses whether to save
        ' first; with an empty table the edits are saved without asking. Without changes the form
        ' just closes. In every path the main form is shown afterwards, and the log line reports
        ' IsFirstRun, which FormClosed has already set from isChange.
        If isChange = True Then
            If Not Session.IsDBTableEmpty("AnswerKey") Then
                Dim tempStr As Windows.Forms.DialogResult = MessageBox.Show("There Are Changes Made To The Answer Key, " & vbCrLf & "Do You Want To <SAVE> Before Exit?", "Close", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                LogMessage("There Are Changes Made To The A, Do You Want To <SAVE> Before Exit? ")
                If tempStr = DialogResult.Yes Then
                    Session.SaveSessionAnsKey(Me)
                    isChange = False
                    Me.Close()
                    Me.Dispose()
                Else
                    Me.Close()
                    Me.Dispose()
                End If
            Else
                Session.SaveSessionAnsKey(Me)
            End If
            Me.Close()
            Me.Dispose()
        Else
            Me.Close()
            Me.Dispose()
        End If
        LogMessage("V_Ax: Y:" & Settings.LoginUser & ":S" & ClassInfo.ClassSuffix & ":T" & ClassInfo.KeyTwo & "Changes : " & If(IsFirstRun, "Yes", "No"))
        My.Forms.MainForm.Show()
    End Sub

    Private Sub txtBasePercent_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BasePercentBox.KeyUp
        ' Any key released in the box counts as a change, including keys that leave the text as it
        ' was.
        isChange = True
    End Sub

    ''' <summary>
    ''' While Blank or Multiple is tied to Wrong, its box mirrors the Wrong box. Otherwise the box
    ''' is reloaded from the focused row.
    ''' </summary>
    Private Sub txtScoreWrong1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WrongScoreBox.TextChanged
        If Me.BlankCheck.Checked = True Then
            Me.BlankScoreBox.Text = Me.WrongScoreBox.Text
        Else
            ' When not tied to Wrong, the box shows the focused row's stored value, not the Wrong
            ' text.
            If Me.AnswerKeyList.Items.Count > 0 Then
                Me.BlankScoreBox.Text = Me.AnswerKeyList.FocusedItem.SubItems(5).Text
            End If
        End If
        If Me.MultipleCheck.Checked = True Then
            Me.MultipleScoreBox.Text = Me.WrongScoreBox.Text
        Else
            If Me.AnswerKeyList.Items.Count > 0 Then
                Me.MultipleScoreBox.Text = Me.AnswerKeyList.FocusedItem.SubItems(4).Text
            End If
        End If
    End Sub

    Private Sub ActivateScanAnsKey()
        ' Scan, Save and Close stay disabled during the scan. They are turned back on here only
        ' when Scan returns 1; otherwise they stay off until DocComplete or SessionComplete enable
        ' them.
        SetButton(False)
        'reset
        Call ScanInitialise()
        ScanMgr.SetKernelErrorMode(0)
        If myScanner.Scan(ScanMgr) = 1 Then
            SetButton(True)
        End If
    End Sub

    Private Sub SetButton(ByVal pOnOff As Boolean)
        Me.ScanButton.Enabled = pOnOff
        Me.SaveButton.Enabled = pOnOff
        Me.CloseButton.Enabled = pOnOff
    End Sub

    Private Sub ScanInitialise()
        ' A new session object is made for each scan and cleared again by SessionComplete. Its
        ' application number is read from the STPLink83 section of the INI file.
        CurrentSession = New ScanToolsPlusLink.SessionInfo
        ScanMgr.SetClientWindowHandle(Me.Handle)
        CurrentSession.Application = Val(ReadIni("STPLink83", "STPAppNum"))
        myScanner.ScanInitialise(ScanMgr, CurrentSession)
        ActiveScanner = ScanMgr.ActiveScanner
        ' The scanner's config is read, adjusted by SetHWConfig and applied with the port from the
        ' SCANNER section. It is then read back, so ActiveScanner and ScannerHardware hold the
        ' configured state.
        ScannerHardware = ActiveScanner.GetScannerConfig()

        myScanner.SetHWConfig(ScannerHardware)
        ScanMgr.ConfigureScanner(myScanner.PortFromString(ReadIni("SCANNER", "Port")), ScannerHardware)
        ActiveScanner = ScanMgr.ActiveScanner
        ScannerHardware = ActiveScanner.GetScannerConfig()
    End Sub

    Private Sub cmdSETAnswer_Click(sender As Object, e As EventArgs) Handles SetAnswerButton.Click
        Dim LVW As ListView.ListViewItemCollection
        LVW = Me.AnswerKeyList.Items
        Dim SOQ As Int16
        Dim EOQ As Int16
        ' Writes the trimmed, upper-cased answer to column 1 of each row from From to To. The
        ' range is clamped to 1 through the row count: with 30 rows, From 0 and To 50 cover rows 1
        ' to 30, and From greater than To changes nothing. A rejected answer instead puts the
        ' focused row's answer back in the box.
        If LVW.Count > 0 Then
            If ValidAnswer() Then
                SOQ = Val(Me.FromQuestionBox.Text)
                EOQ = Val(Me.ToQuestionBox.Text)
                For kn As Int16 = Math.Max(SOQ, 1S) To Math.Min(EOQ, CShort(LVW.Count))
                    LVW.Item(kn - 1).SubItems(1).Text = CStr(Me.AnswerBox.Text.Trim.ToUpper)
                Next kn
                isChange = True
                IsFirstRun = True
            Else
                Me.AnswerBox.Text = Me.AnswerKeyList.FocusedItem.SubItems(1).Text
            End If
        End If
        LVW = Nothing
    End Sub

    Private Sub cmdSETCorrect0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetCorrectButton.Click
        Dim LVW As ListView.ListViewItemCollection
        LVW = Me.AnswerKeyList.Items
        ' Writes Val of the Correct box into column 2 over the same clamped From..To range. Unlike
        ' the answer, the value is not checked first.
        If LVW.Count > 0 Then
            isChange = True
            Dim SOQ As Integer
            Dim EOQ As Integer
            SOQ = Val(Me.FromQuestionBox.Text)
            EOQ = Val(Me.ToQuestionBox.Text)
            For kn As Integer = Math.Max(SOQ, 1) To Math.Min(EOQ, LVW.Count)
                LVW.Item(kn - 1).SubItems(2).Text = Val(Me.CorrectScoreBox.Text)
            Next kn
        End If
        LVW = Nothing

        ' need to update the Max Score dynamically
        Dim MAXSCORE As Single = 0

        ' The maximum score is summed again from column 2 of every row, skipping blank cells. For
        ' example, 20 rows worth 2 and 10 rows worth 1 give "Max Score : 50". An empty grid gives
        ' 0.
        With Me.AnswerKeyList.Items
            For i As Int16 = 0 To .Count - 1
                If .Item(i).SubItems(2).Text.Trim <> "" Then
                    MAXSCORE = MAXSCORE + Val(.Item(i).SubItems(2).Text)
                End If
            Next
        End With
        Me.MaxScoreLabel.Text = "Max Score : " & CStr(MAXSCORE)
    End Sub

    Private Sub cmdSETWrong1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetWrongButton.Click
        Dim LVW As ListView.ListViewItemCollection
        LVW = Me.AnswerKeyList.Items
        ' Writes the wrong score into column 3. Rows whose blank or multiple score is tied to
        ' Wrong by its checkbox also get the same value in column 5 or 4, so those columns match
        ' what the disabled boxes show.
        If LVW.Count > 0 Then
            isChange = True
            Dim SOQ As Integer
            Dim EOQ As Integer
            SOQ = Val(Me.FromQuestionBox.Text)
            EOQ = Val(Me.ToQuestionBox.Text)
            For kn As Integer = Math.Max(SOQ, 1) To Math.Min(EOQ, LVW.Count)
                LVW.Item(kn - 1).SubItems(3).Text = Val(Me.WrongScoreBox.Text)
                If BlankCheck.Checked = True Then
                    LVW.Item(kn - 1).SubItems(5).Text = Val(Me.WrongScoreBox.Text)
                End If
                If MultipleCheck.Checked = True Then
                    LVW.Item(kn - 1).SubItems(4).Text = Val(Me.WrongScoreBox.Text)
                End If
            Next kn
        End If
        LVW = Nothing
    End Sub

    Private Sub cmdSETMulti2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetMultipleButton.Click
        Dim LVW As ListView.ListViewItemCollection
        LVW = Me.AnswerKeyList.Items
        ' Writes the multiple score into column 4 over the clamped range. The button is disabled
        ' while Multiple is tied to Wrong, so this runs only for an untied score.
        If LVW.Count > 0 Then
            isChange = True
            Dim SOQ As Integer
            Dim EOQ As Integer
            SOQ = Val(Me.FromQuestionBox.Text)
            EOQ = Val(Me.ToQuestionBox.Text)
            For kn As Integer = Math.Max(SOQ, 1) To Math.Min(EOQ, LVW.Count)
                LVW.Item(kn - 1).SubItems(4).Text = Val(Me.MultipleScoreBox.Text)
            Next kn
        End If
        LVW = Nothing
    End Sub

    Private Sub cmdSETBlank3_Click(sender As System.Object, e As System.EventArgs) Handles SetBlankButton.Click
        Dim LVW As ListView.ListViewItemCollection
        LVW = Me.AnswerKeyList.Items
        ' Writes the blank score into column 5 over the clamped range. The button is disabled
        ' while Blank is tied to Wrong.
        If LVW.Count > 0 Then
            isChange = True
            Dim SOQ As Integer
            Dim EOQ As Integer
            SOQ = Val(Me.FromQuestionBox.Text)
            EOQ = Val(Me.ToQuestionBox.Text)
            For kn As Integer = Math.Max(SOQ, 1) To Math.Min(EOQ, LVW.Count)
                LVW.Item(kn - 1).SubItems(5).Text = Val(Me.BlankScoreBox.Text)
            Next kn
        End If
        LVW = Nothing
    End Sub

    Private Sub lvwAnsKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnswerKeyList.Click

        ' Loads the clicked row into the edit boxes and sets both From and To to its question
        ' text, so the next Set button changes only that row. Setting the Wrong box already fires
        ' its TextChanged handler; the assignments below then give tied boxes the Wrong value and
        ' untied boxes the row's own columns.
        If Me.AnswerKeyList.Items.Count > 0 Then
            With Me.AnswerKeyList.FocusedItem
                Me.FromQuestionBox.Text = .Text
                Me.ToQuestionBox.Text = .Text
                Me.AnswerBox.Text = .SubItems(1).Text
                Me.CorrectScoreBox.Text = .SubItems(2).Text
                Me.WrongScoreBox.Text = .SubItems(3).Text
                If Me.MultipleCheck.Checked = True Then
                    Me.MultipleScoreBox.Text = Me.WrongScoreBox.Text
                Else
                    Me.MultipleScoreBox.Text = .SubItems(4).Text
                End If
                If Me.BlankCheck.Checked = True Then
                    Me.BlankScoreBox.Text = Me.WrongScoreBox.Text
                Else
                    Me.BlankScoreBox.Text = .SubItems(5).Text
                End If
            End With
        End If
    End Sub

    Private Sub myScanMgr_DocComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles ScanMgr.DocComplete
        ' Runs once for each scanned document. ValidateAnsKey is given an empty subject and
        ' returns a message in it; any non-empty text rejects the sheet and leaves Save disabled.
        Try
            Dim CNT As Integer
            Dim jn As Integer
            With Questions
                .Subject = ""
                .Subject = ValAns.ValidateAnsKey(.Subject)
            End With
            If Questions.Subject <> "" Then
                MessageBox.Show(Questions.Subject & vbCrLf & "Form Rejected !!!", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                LogMessage(Questions.Subject & ": Form Rejected !!!")
                Me.ScanButton.Enabled = True
                Me.SaveButton.Enabled = False
                Me.CloseButton.Enabled = True
            Else
                ' On success the grid is replaced by the Questions rows, using Rows for the count
                ' (LoadAnswerKey uses Pages). A freshly scanned key counts as an unsaved change.
                With Me.AnswerKeyList.Items
                    .Clear()
                    For jn = 1 To Questions.Rows
                        .Add(CStr(Questions.Ids(jn)))
                        With .Item(jn - 1).SubItems
                            .Add(Questions.LabelList(jn))
                            .Add(CStr(Questions.ScoreA(jn)))
                            .Add(CStr(Questions.ScoreB(jn)))
                            .Add(CStr(Questions.ScoreC(jn)))
                            .Add(CStr(Questions.ScoreD(jn)))
                        End With
                    Next jn
                    isChange = True
                End With

                Me.WeightageGroup.Enabled = True
                Me.BlankCheck.Enabled = True
                Me.MultipleCheck.Enabled = True
                Me.FromQuestionLabel.Enabled = True
                Me.FromQuestionBox.Enabled = True
                Me.ToQuestionLabel.Enabled = True
                Me.ToQuestionBox.Enabled = True
                Me.ScanButton.Enabled = True
                Me.SaveButton.Enabled = True
                Me.CloseButton.Enabled = True
                Me.AnswerBox.Enabled = True
                Me.AnswerHeaderLabel.Enabled = True
                Me.SetAnswerButton.Enabled = True
                Me.CorrectScoreBox.Enabled = True
                Me.CorrectLabel.Enabled = True
                Me.SetCorrectButton.Enabled = True
                Me.WrongScoreBox.Enabled = True
                Me.WrongLabel.Enabled = True
                Me.SetWrongButton.Enabled = True
                Me.MultipleScoreBox.Enabled = True
                Me.MultipleLabel.Enabled = True
                Me.SetMultipleButton.Enabled = True
                Me.BlankScoreBox.Enabled = True
                Me.BlankLabel.Enabled = True
                Me.SetBlankButton.Enabled = True

                'populate the cBoxes
                Dim ItmCnt As Integer = Me.AnswerKeyList.Items.Count
                Me.FromQuestionBox.Items.Clear()
                Me.ToQuestionBox.Items.Clear()
                For CNT = 1 To ItmCnt
                    Me.FromQuestionBox.Items.Add(CNT)
                    Me.ToQuestionBox.Items.Add(CNT)
                Next
                ' The first row is selected and focused so that FocusedItem below refers to it and
                ' the edit boxes show question 1.
                Me.AnswerKeyList.Items(0).Selected = True
                Me.AnswerKeyList.Items(0).Focused = True
                Me.FromQuestionBox.Text = 1
                Me.ToQuestionBox.Text = 1
                With Me.AnswerKeyList.FocusedItem
                    Me.AnswerBox.Text = .SubItems(1).Text
                    Me.CorrectScoreBox.Text = .SubItems(2).Text
                    Me.WrongScoreBox.Text = .SubItems(3).Text
                    Me.MultipleScoreBox.Text = .SubItems(4).Text
                    Me.BlankScoreBox.Text = .SubItems(5).Text
                End With

            End If

            Me.Focus()
            Me.AnswerKeyList.Focus()

        Catch ex As Exception
            LogMessage("myScanMgr_DocComplete:", ex, True)
            IsLicensed = False
            IsInitialised = False
        End Try
    End Sub

    Private Sub myScanMgr_SessionComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles ScanMgr.SessionComplete
        ' Scan and Close come back on when the session ends. Save is offered only if something
        ' changed in this form.
        Me.ScanButton.Enabled = True
        If (isChange = True) Then
            Me.SaveButton.Enabled = True
        Else
            Me.SaveButton.Enabled = False
        End If
        Me.CloseButton.Enabled = True
        CurrentSession = Nothing
    End Sub

    Private Sub myScanMgr_XPrint(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles ScanMgr.XPrint
        ' Used for Scan Printing control
        ValAns.AssignOMRAnsKey(ScanEventArgs.Document.DataRecordInNCSFormat, 51)
        ScanEventArgs.Sheet.PrintString = ""

    End Sub

    ''' <summary>
    ''' With pWithHdr True it clears the rows and both question lists and rebuilds six columns in
    ''' the order Question, Answer, Correct, Wrong, Multiple, Blank. These positions are the subitem
    ''' indices 0 to 5 used by every handler. Every call in this form passes True, so rows are never
    ''' added to old ones.
    ''' </summary>
    Private Sub LoadAnswerKey(ByVal pWithHdr As Boolean)
        Dim jn As Integer
        Dim MAXSCORE As Single = 0
        If pWithHdr = True Then
            Me.AnswerKeyList.Items.Clear()
            Me.FromQuestionBox.Items.Clear()
            Me.ToQuestionBox.Items.Clear()
            With Me.AnswerKeyList.Columns
                .Clear()
                .Add("Question", 75, HorizontalAlignment.Left)
                .Add("Answer", 60, HorizontalAlignment.Center)
                .Add("Correct", 70, HorizontalAlignment.Right)
                .Add("Wrong", 70, HorizontalAlignment.Right)
                .Add("Multiple", 70, HorizontalAlignment.Right)
                .Add("Blank", 70, HorizontalAlignment.Right)
            End With
        End If
        Call ScanControl.dBAssignAnsKey()
        ' dBAssignAnsKey runs first, and only then is Questions read. Pages gives the row count
        ' here. When it is 0, the grid stays empty and the max score label is left as it was.
        If Questions.Pages > 0 Then
            With Me.AnswerKeyList.Items
                Dim ItmCnt As Integer = Questions.Pages
                For jn = 1 To ItmCnt
                    .Add(CStr(Questions.Ids(jn)))
                    With .Item(jn - 1).SubItems
                        .Add(Questions.LabelList(jn))
                        .Add(CStr(Questions.ScoreA(jn)))
                        .Add(CStr(Questions.ScoreB(jn)))
                        .Add(CStr(Questions.ScoreC(jn)))
                        .Add(CStr(Questions.ScoreD(jn)))

                        ' need to update the Max Score dynamically
                        MAXSCORE = MAXSCORE + Val(Questions.ScoreA(jn))
                    End With
                    Me.FromQuestionBox.Items.Add(jn)
                    Me.ToQuestionBox.Items.Add(jn)
                Next jn
                ' need to update the Max Score dynamically
                Me.MaxScoreLabel.Text = "Max Score : " & CStr(MAXSCORE)
            End With
            If Me.AnswerKeyList.Items.Count > 0 Then
                Me.AnswerKeyList.Items(0).Selected = True
                Me.AnswerKeyList.Items(0).Focused = True
            End If
            ' Both lists start at question 1, and the boxes are loaded from the focused first row.
            Me.FromQuestionBox.Text = 1
            Me.ToQuestionBox.Text = 1
            With Me.AnswerKeyList.FocusedItem
                Me.AnswerBox.Text = .SubItems(1).Text
                Me.CorrectScoreBox.Text = .SubItems(2).Text
                Me.WrongScoreBox.Text = .SubItems(3).Text
                Me.MultipleScoreBox.Text = .SubItems(4).Text
                Me.BlankScoreBox.Text = .SubItems(5).Text
            End With
        End If
    End Sub

    '  Purpose :   Find the max NoOfQues related with the shaded area entered
    '  Input   :   None
    '  Return  :   Max Question Number which user shaded answer

    Private Function GetQNShaded() As Integer
        ' Steps down from Settings.MaxQuestionsPerForm and stops at the first index whose label is
        ' not blank. With labels at 1 to 35 and the rest blank, it returns 35. When every label is
        ' blank, MaxQN stays 0.
        With Questions
            Dim MaxQN As Integer
            Dim jn As Integer
            For jn = Settings.MaxQuestionsPerForm To 1 Step -1
                If .LabelList(jn).Trim <> "" Then
                    MaxQN = jn
                    Exit For
                End If
            Next jn
            Return MaxQN
        End With
    End Function

    '  checking for the valid answer
    Private Function ValidAnswer() As Boolean
        ' An answer that is empty after trimming shows a warning and returns False. Any other text
        ' is upper-cased and judged by ExamDatabase4.ValidAnswer, and that result is returned as
        ' is.
        Dim strmsg As String
        Dim strTemp As String
        strmsg = ""
        strTemp = Me.AnswerBox.Text.Trim.ToUpper
        ValidAnswer = True
        If strTemp = "" Then
            strmsg = strmsg & "Answer Cannot Be Blank !!!"
            If strmsg <> "" Then
                MessageBox.Show(strmsg, "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                ValidAnswer = False
            End If
        Else
            Dim ck As New ExamDatabase4
            ValidAnswer = ck.ValidAnswer(strTemp)
        End If
    End Function
End Class
