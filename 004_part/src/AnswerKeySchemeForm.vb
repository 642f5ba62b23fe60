' Lets the user build an answer key by scanning a key sheet, edit each question's answer and
' scores over a question range, and save the result. Load picks the paper grade from the session,
' fills the section list and shows the stored key. A scan runs ActivateScanAnsKey, then
' ScanInitialise, then LoadScheme for grade "A", then mclsMarksMgr.Scan, after which the scanner's
' XPrint, DocComplete and SessionComplete events fill the list and restore the buttons.
' MainModule.Questions carries the key data and the grade between these steps. The AnsKeyChanged
' flag records edits and is copied to MainModule.IsFirstRun on close.
Option Strict On
Option Explicit On

Public Class AnswerKeySchemeForm
    Inherits System.Windows.Forms.Form

    Private Const FirstItem As Integer = 0
    Private Const NextItem As Integer = 1
    Private Const PrevItem As Integer = 2

    ''' <summary>
    ''' Column indexes into each AnswerListView row. Columns 4 (Multiple), 5 (Blank) and 6 (Section)
    ''' are used as literal numbers elsewhere, in the order that LoadAnswerKey creates the columns.
    ''' </summary>
    Private Const QuesNo As Integer = 0
    Private Const QuesAns As Integer = 1
    Private Const QuesCorrect As Integer = 2
    Private Const QuesWrong As Integer = 3

    Private Const True2 As Boolean = True
    Private Const False2 As Boolean = False

    ''' <summary>
    ''' mclsMarksMgr drives the scanner (initialise, hardware config, port, Scan).
    ''' mclsOMRAnsKeySchemeDS takes each sheet's record in XPrint and checks it in DocComplete.
    ''' mScanManager is declared WithEvents so the handlers below fire. It is created in Load and
    ''' quit in FormClosed.
    ''' </summary>
    Private mclsMarksMgr As ScannerConfigMapper
    Private mclsOMRAnsKeySchemeDS As OmrFormProcessor
    Private WithEvents mScanManager As ScanToolsPlusLink.ScanningManager

    ''' <summary>
    ''' Set by every edit, scan and save. Close and SessionComplete read it, and FormClosed copies
    ''' it into MainModule.IsFirstRun.
    ''' </summary>
    Private AnsKeyChanged As Boolean
    Private cmbAnsKey As Boolean
    ''' <summary>
    ''' Saves the form's key and scheme and reports whether the AnswerKey table is empty; used by
    ''' Save and Close.
    ''' </summary>
    Friend WithEvents SessionStore As SessionController = New SessionController

    ''' <summary>
    ''' The scan manager and helpers are created before anything else, because the licence and later
    ''' scan calls need them. The session label needs a non-zero SSID and pads it to three digits.
    ''' For example, SSID 7, exam "P4", paper "X" and subject "Math" give "007-P4-X (Math)".
    ''' </summary>
    Private Sub frmScanAnsKey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mScanManager = New ScanToolsPlusLink.ScanningManager()
        mclsMarksMgr = New ScannerConfigMapper
        mclsOMRAnsKeySchemeDS = New OmrFormProcessor

        mScanManager.License = MainModule.Settings.ProductKey
        If MainModule.ClassInfo.SSID <> 0 Then
            SessionInfoLabel.Text = Format(MainModule.ClassInfo.SSID, "000") & "-" & _
                MainModule.ClassInfo.ExamCode & "-" & _
                MainModule.ClassInfo.PaperCode & _
                " (" & _
                MainModule.ClassInfo.Subject & _
                ")"
        End If
        AnsKeyChanged = False

        ' The session's Scheme (ClassInfo.Label) "A" maps to scheme 2 and grade "A", and "B" maps
        ' to scheme 3 and grade "B". Any other value leaves the grade empty, and ActivateScanAnsKey
        ' refuses to scan until a paper radio button sets it.
        If MainModule.ClassInfo.Label = "A" Then
            SchemeTextBox.Text = "2"
        ElseIf MainModule.ClassInfo.Label = "B" Then
            SchemeTextBox.Text = "3"
        Else
            SchemeTextBox.Text = ""
        End If

        ' Each scheme value sets which paper radio buttons can be used. Empty leaves both open and
        ' disables sections. "2" locks to paper 2 and leaves the section controls in their design
        ' state. "3" locks to paper 3 and disables sections, because only grade "A" uses section
        ' numbers.
        If SchemeTextBox.Text = "" Then
            SectionComboBox.Enabled = False
            SectionButton.Enabled = False
            Paper2RadioButton.Enabled = True
            Paper3RadioButton.Enabled = True
            MainModule.Questions.Grade = ""
        ElseIf SchemeTextBox.Text = "2" Then
            Paper2RadioButton.Enabled = True
            Paper2RadioButton.Checked = True
            Paper3RadioButton.Enabled = False
            MainModule.Questions.Grade = "A"
        ElseIf SchemeTextBox.Text = "3" Then
            SectionComboBox.Enabled = False
            SectionButton.Enabled = False
            Paper2RadioButton.Enabled = False

            Paper3RadioButton.Enabled = True
            Paper3RadioButton.Checked = True
            MainModule.Questions.Grade = "B"
        End If

        SectionComboBox.Items.Clear()

        ' P4 exams offer sections 1 to 10 and all others 1 to 6. This matches the ten or six
        ' section column groups that LoadScheme reads, and cboSect_SelectedIndexChanged uses this
        ' item count as the upper limit.
        If MainModule.ClassInfo.ExamCode = "P4" Then
            For i As Integer = 1 To 10
                SectionComboBox.Items.Add(i)
            Next i
        Else
            For i As Integer = 1 To 6
                SectionComboBox.Items.Add(i)
            Next i
        End If

        ' A PageCount of zero means no stored base percentage, so 100 is shown.
        If MainModule.ClassInfo.PageCount = 0 Then
            BasePercentTextBox.Text = "100"
        Else
            BasePercentTextBox.Text = CStr(MainModule.ClassInfo.PageCount)
        End If
        ' The stored key has to be loaded before the checkbox handlers below, because they copy
        ' values from the focused row.
        LoadAnswerKey(True)

        ' Replaying both checkbox handlers makes the blank and multiple editors match the current
        ' checkbox states. When a box is checked, its editor mirrors the wrong score; when it is
        ' not, the editor shows the focused row's value.
        If Me.Text <> "Scan Answer Keys" Then
            chkBlank_Click(sender, e)
            chkMultiple_Click(sender, e)
        End If

        ' The answer editor and its Set button are only useful when the list holds at least one
        ' question.
        If AnswerListView.Items.Count > 0 Then
            AnswerTextBox.Enabled = True
            SetAnswerButton.Enabled = True
        Else
            AnswerTextBox.Enabled = False
            SetAnswerButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Stops the scanner before the references are dropped. IsFirstRun receives the final
    ''' AnsKeyChanged value, so a "No" answer in the close prompt (which clears the flag) leaves it
    ''' False.
    ''' </summary>
    Private Sub frmScanAnsKey_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        mScanManager.Quit()
        MainModule.IsFirstRun = AnsKeyChanged
        mScanManager = Nothing

        mclsMarksMgr = Nothing
        mclsOMRAnsKeySchemeDS = Nothing
    End Sub

    ''' <summary>
    ''' Val reads only the leading number, so "12x" becomes 12 and "abc" becomes 0. Zero or a number
    ''' above the row count is rejected, and the box is reset to the focused row's question number.
    ''' For example, with 40 rows an entry of 45 is rejected.
    ''' </summary>
    Private Sub cboQNFrom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromQuestionComboBox.SelectedIndexChanged
        Dim CtrlText As String
        CtrlText = CStr(Val(FromQuestionComboBox.Text))
        If CDbl(CtrlText) > Me.AnswerListView.Items.Count Or CDbl(CtrlText) = 0 Then
            MessageBox.Show("Question No. Does Not Exist In The List !!!", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            If AnswerListView.Items.Count > 0 Then
                FromQuestionComboBox.Text = AnswerListView.FocusedItem.Text
            Else
                FromQuestionComboBox.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the From box: the To question must be between 1 and the number of rows, or it
    ''' is reset to the focused row.
    ''' </summary>
    Private Sub cboQNTo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToQuestionComboBox.SelectedIndexChanged
        Dim CtrlText As String
        CtrlText = CStr(Val(ToQuestionComboBox.Text))
        If CDbl(CtrlText) > Me.AnswerListView.Items.Count Or CDbl(CtrlText) = 0 Then
            MessageBox.Show("Question No. Does Not Exist In The List !!!", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            If AnswerListView.Items.Count > 0 Then
                ToQuestionComboBox.Text = AnswerListView.FocusedItem.Text
            Else
                ToQuestionComboBox.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' When blank answers count as wrong, the blank score is locked to the wrong score. Unchecking
    ''' the box unlocks the editor and reloads it from the focused row's Blank column (index 5).
    ''' </summary>
    Private Sub chkBlank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreatBlankAsWrongCheckBox.Click
        If TreatBlankAsWrongCheckBox.Checked Then
            BlankScoreTextBox.Enabled = False
            BlankScoreTextBox.Text = WrongScoreTextBox.Text
            SetBlankButton.Enabled = False
            BlankLabel.Enabled = False
        Else
            BlankScoreTextBox.Enabled = True
            SetBlankButton.Enabled = True
            BlankLabel.Enabled = True
            If AnswerListView.Items.Count > 0 Then
                BlankScoreTextBox.Text = AnswerListView.FocusedItem.SubItems(5).Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like the blank checkbox, but for multiple marks, using the Multiple column (index 4).
    ''' </summary>
    Private Sub chkMultiple_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreatMultipleAsWrongCheckBox.Click
        If TreatMultipleAsWrongCheckBox.Checked Then
            MultipleScoreTextBox.Enabled = False
            MultipleScoreTextBox.Text = WrongScoreTextBox.Text
            SetMultipleButton.Enabled = False
            MultipleLabel.Enabled = False
        Else
            MultipleScoreTextBox.Enabled = True
            SetMultipleButton.Enabled = True
            MultipleLabel.Enabled = True
            If AnswerListView.Items.Count > 0 Then
                MultipleScoreTextBox.Text = AnswerListView.FocusedItem.SubItems(4).Text
            End If
        End If
    End Sub

    Private Sub cmdBTNScan0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanButton.Click
        ActivateScanAnsKey()
    End Sub

    ''' <summary>
    ''' After saving, the list is rebuilt from the store so that it shows what was written. The
    ''' changed flag is set so that IsFirstRun becomes True on close.
    ''' </summary>
    Private Sub cmdBTNSave1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        SessionStore.SaveSessionAnsKeyScheme(Me)
        LoadAnswerKey(True)
        AnsKeyChanged = True
    End Sub

    ''' <summary>
    ''' Unsaved changes are handled before closing. If the AnswerKey table already has rows, the
    ''' user is asked: Yes saves and keeps the flag, No clears it. If the table is empty, the key is
    ''' saved without asking. The main form is shown afterwards in every branch.
    ''' </summary>
    Private Sub cmdBTNClose2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click

        If AnsKeyChanged Then
            If SessionStore.IsDBTableEmpty("AnswerKey") = False Then
                If MessageBox.Show("There Are Changes Made To The Answer Key, " & ControlChars.CrLf & _
                "Do You Want To <SAVE> Before Exit?", "Close", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    SessionStore.SaveSessionAnsKeyScheme(Me)
                    AnsKeyChanged = True
                    Me.Close()
                    Me.Dispose()
                Else
                    AnsKeyChanged = False
                    Me.Close()
                    Me.Dispose()
                End If
            Else
                SessionStore.SaveSessionAnsKeyScheme(Me)
            End If
            Me.Close()
            Me.Dispose()
        Else
            Me.Close()
            Me.Dispose()
        End If
        My.Forms.MainForm.Show()
    End Sub

    ''' <summary>
    ''' Any key release in the base percentage box marks the key as changed, including keys that do
    ''' not alter the text.
    ''' </summary>
    Private Sub txtBasePercent_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BasePercentTextBox.KeyUp
        AnsKeyChanged = True
    End Sub

    ''' <summary>
    ''' Keeps the blank and multiple editors in step with the wrong score. When a box is checked,
    ''' its editor copies the new wrong score; when it is not, the editor is reloaded from the first
    ''' selected row. The else branch uses SelectedItems, not FocusedItem.
    ''' </summary>
    Private Sub txtScoreWrong1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WrongScoreTextBox.TextChanged
        If TreatBlankAsWrongCheckBox.Checked Then
            BlankScoreTextBox.Text = WrongScoreTextBox.Text
        Else
            If AnswerListView.SelectedItems.Count > 0 Then
                BlankScoreTextBox.Text = AnswerListView.SelectedItems.Item(0).SubItems(5).Text
            End If
        End If

        If TreatMultipleAsWrongCheckBox.Checked Then
            MultipleScoreTextBox.Text = WrongScoreTextBox.Text
        Else
            If AnswerListView.SelectedItems.Count > 0 Then
                MultipleScoreTextBox.Text = AnswerListView.SelectedItems.Item(0).SubItems(4).Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scanning only starts after a grade is chosen, either from the session scheme at Load or from
    ''' a paper radio button. The buttons stay disabled while the scan runs. For grade "A", the
    ''' section scheme is loaded first so that DocComplete can fill the Section column from
    ''' ScoreData.RawScores.
    ''' </summary>
    Private Sub ActivateScanAnsKey()
        If MainModule.Questions.Grade <> "" Then
            SetButton(False)
            ScanInitialise()
            mScanManager.SetKernelErrorMode(0)            'disable STP error msgs

            If MainModule.Questions.Grade = "A" Then
                LoadScheme()
            End If

            ' When Scan returns 1, the buttons come back and the scheme is locked to the paper
            ' just scanned. On any other result they stay disabled until SessionComplete turns
            ' Scan and Close back on.
            If mclsMarksMgr.Scan(mScanManager) = 1 Then
                SetButton(True)
                If MainModule.Questions.Grade = "A" Then
                    SchemeTextBox.Text = "2"
                    SectionComboBox.Enabled = True
                    SectionButton.Enabled = True
                    Paper3RadioButton.Enabled = False
                ElseIf MainModule.Questions.Grade = "B" Then
                    SchemeTextBox.Text = "3"
                    SectionComboBox.Enabled = False
                    SectionButton.Enabled = False
                    Paper2RadioButton.Enabled = False
                End If
            End If
        Else
            MessageBox.Show("Please Select Answer Key Scheme !!!")
        End If
    End Sub

    Private Sub SetButton(ByVal pOnOff As Boolean)
        ScanButton.Enabled = pOnOff
        SaveButton.Enabled = pOnOff
        CloseButton.Enabled = pOnOff
    End Sub

    ''' <summary>
    ''' Each scan gets a fresh session object, which SessionComplete clears again. The application
    ''' number comes from the INI file through Val, so a non-numeric entry becomes "0".
    ''' </summary>
    Private Sub ScanInitialise()
        MainModule.CurrentSession = New ScanToolsPlusLink.SessionInfoClass
        mScanManager.SetClientWindowHandle(CInt(Me.Handle))

        MainModule.CurrentSession.Application = CStr(Val(MainModule.ReadIni("STPLink83", "STPAppNum")))

        mclsMarksMgr.ScanInitialise(mScanManager, MainModule.CurrentSession)

        MainModule.ActiveScanner = mScanManager.ActiveScanner
        MainModule.ScannerHardware = MainModule.ActiveScanner.GetScannerConfig
        mclsMarksMgr.SetHWConfig(MainModule.ScannerHardware)
        ' The scanner is configured with the port from the INI file and the hardware config read
        ' just above. The active scanner and its config are then read again, so MainModule keeps
        ' the values from after configuration.
        mScanManager.ConfigureScanner(mclsMarksMgr.PortFromString(MainModule.ReadIni("SCANNER", "Port")), MainModule.ScannerHardware)

        MainModule.ActiveScanner = mScanManager.ActiveScanner
        MainModule.ScannerHardware = MainModule.ActiveScanner.GetScannerConfig

    End Sub

    ''' <summary>
    ''' Writes the trimmed, upper-case answer into rows From..To, both included. The loop stops at
    ''' the first number below 1, above To or past the last row. For example, with 4 rows, From 3 To
    ''' 5 updates rows 3 and 4, and From 5 To 3 updates nothing. If the answer is rejected, the
    ''' editor shows the focused row's answer again.
    ''' </summary>
    Private Sub cmdSETAnswer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAnswerButton.Click
        Dim i As Short
        Dim j As Short
        Dim lvi As ListView.ListViewItemCollection
        lvi = Me.AnswerListView.Items
        If lvi.Count > 0 Then
            If ValidAnswer() Then
                i = CShort(Val(FromQuestionComboBox.Text))
                j = CShort(Val(ToQuestionComboBox.Text))
                Do While i <= j AndAlso i >= 1 AndAlso i <= lvi.Count
                    lvi.Item(i - 1).SubItems(QuesAns).Text = AnswerTextBox.Text.Trim.ToUpper
                    i = CShort(i + 1)
                Loop
                AnsKeyChanged = True
                MainModule.IsFirstRun = True
            Else
                AnswerTextBox.Text = AnswerListView.FocusedItem.SubItems(QuesAns).Text
            End If
        End If
        lvi = Nothing
    End Sub

    ''' <summary>
    ''' Writes Val of the correct score into the Correct column for the same From..To range, so
    ''' "abc" is stored as "0" and "2.5" as "2.5".
    ''' </summary>
    Private Sub cmdSETCorrect0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetCorrectButton.Click
        Dim i As Integer
        Dim j As Integer
        Dim lvi As ListView.ListViewItemCollection
        Dim CorrectHold As Single
        Dim indx As Short

        lvi = Me.AnswerListView.Items
        If lvi.Count > 0 Then
            AnsKeyChanged = True
            i = CInt(Val(FromQuestionComboBox.Text))
            j = CInt(Val(ToQuestionComboBox.Text))
            Do While i <= j AndAlso i >= 1 AndAlso i <= lvi.Count
                lvi.Item(i - 1).SubItems(QuesCorrect).Text = CStr(Val(CorrectScoreTextBox.Text))
                i = i + 1
            Loop
        End If
        lvi = Nothing

        CorrectHold = 0
        With AnswerListView.Items
            For indx = 0 To CShort(.Count - 1)
                If ((.Item(indx).SubItems(QuesCorrect).Text.Trim <> "")) Then
                    CorrectHold = CSng(CorrectHold + Val(.Item(indx).SubItems(QuesCorrect).Text))
                End If
            Next indx
        End With
    End Sub

    ''' <summary>
    ''' Besides the Wrong column, this also updates the Blank and Multiple columns of each row in
    ''' range when their "treat as wrong" boxes are checked, so the list agrees with the locked
    ''' editors.
    ''' </summary>
    Private Sub cmdSETWrong1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetWrongButton.Click
        Dim i As Integer
        Dim j As Integer
        Dim lvi As ListView.ListViewItemCollection
        lvi = Me.AnswerListView.Items
        If lvi.Count > 0 Then
            AnsKeyChanged = True
            i = CInt(Val(FromQuestionComboBox.Text))
            j = CInt(Val(ToQuestionComboBox.Text))
            Do While i <= j AndAlso i >= 1 AndAlso i <= lvi.Count
                lvi.Item(i - 1).SubItems(QuesWrong).Text = CStr(Val(WrongScoreTextBox.Text))
                If TreatBlankAsWrongCheckBox.Checked = True Then
                    lvi.Item(i - 1).SubItems(5).Text = CStr(Val(WrongScoreTextBox.Text))
                End If
                If TreatMultipleAsWrongCheckBox.Checked = True Then
                    lvi.Item(i - 1).SubItems(4).Text = CStr(Val(WrongScoreTextBox.Text))
                End If

                i = i + 1
            Loop

        End If
        lvi = Nothing
    End Sub

    ''' <summary>
    ''' Writes Val of the multiple score into column 4 for rows From..To, with the same range limits
    ''' as the other Set buttons.
    ''' </summary>
    Private Sub cmdSETMulti2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetMultipleButton.Click
        Dim i As Integer
        Dim j As Integer
        Dim lvi As ListView.ListViewItemCollection
        lvi = Me.AnswerListView.Items
        If lvi.Count > 0 Then
            AnsKeyChanged = True
            i = CInt(Val(FromQuestionComboBox.Text))
            j = CInt(Val(ToQuestionComboBox.Text))
            Do While i <= j AndAlso i >= 1 AndAlso i <= lvi.Count
                lvi.Item(i - 1).SubItems(4).Text = CStr(Val(MultipleScoreTextBox.Text))
                i = i + 1
            Loop
        End If
        lvi = Nothing
    End Sub

    ''' <summary>
    ''' Writes Val of the blank score into column 5 for rows From..To, with the same range limits as
    ''' the other Set buttons.
    ''' </summary>
    Private Sub cmdSETBlank3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetBlankButton.Click
        Dim i As Integer
        Dim j As Integer
        Dim lvi As ListView.ListViewItemCollection
        lvi = Me.AnswerListView.Items
        If lvi.Count > 0 Then
            AnsKeyChanged = True
            i = CInt(Val(FromQuestionComboBox.Text))
            j = CInt(Val(ToQuestionComboBox.Text))
            Do While i <= j AndAlso i >= 1 AndAlso i <= lvi.Count
                lvi.Item(i - 1).SubItems(5).Text = CStr(Val(BlankScoreTextBox.Text))
                i = i + 1
            Loop
        End If
        lvi = Nothing
    End Sub

    ''' <summary>
    ''' Clicking a row loads it into every editor and sets the range to that single question. Blank
    ''' and multiple show the wrong score when their boxes are checked. The section is only shown
    ''' for grade "A".
    ''' </summary>
    Private Sub lvwAnsKey_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnswerListView.Click
        Dim lvi As ListViewItem
        If AnswerListView.Items.Count > 0 Then
            lvi = AnswerListView.FocusedItem
            FromQuestionComboBox.Text = lvi.Text
            ToQuestionComboBox.Text = lvi.Text
            AnswerTextBox.Text = lvi.SubItems(1).Text
            CorrectScoreTextBox.Text = lvi.SubItems(2).Text
            WrongScoreTextBox.Text = lvi.SubItems(3).Text
            If TreatMultipleAsWrongCheckBox.Checked = True Then
                MultipleScoreTextBox.Text = WrongScoreTextBox.Text
            Else : MultipleScoreTextBox.Text = lvi.SubItems(4).Text
            End If
            If TreatBlankAsWrongCheckBox.Checked = True Then
                BlankScoreTextBox.Text = WrongScoreTextBox.Text
            Else : BlankScoreTextBox.Text = lvi.SubItems(5).Text
            End If
            If MainModule.Questions.Grade = "A" Then
                SectionComboBox.Text = lvi.SubItems(6).Text
            End If
            lvi = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs once a scanned key sheet is done. Subject is cleared and then filled by ValidateAnsKey,
    ''' and any non-empty result is a rejection message. In that case, Save stays disabled so a
    ''' rejected sheet cannot replace the stored key.
    ''' </summary>
    Private Sub myScanMgr_DocComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mScanManager.DocComplete
        Try
            Dim i As Integer, j As Integer

            With MainModule.Questions
                .Subject = ""
                .Subject = mclsOMRAnsKeySchemeDS.ValidateAnsKey(.Subject)
            End With

            If MainModule.Questions.Subject <> "" Then
                MessageBox.Show(MainModule.Questions.Subject & ControlChars.CrLf & "Form Rejected !!!", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ScanButton.Enabled = True
                SaveButton.Enabled = False
                CloseButton.Enabled = True
            Else
                ' The list is rebuilt from Questions.Rows rows. For grade "A", column 6 takes each
                ' question's section number from ScoreData.RawScores, which LoadScheme filled
                ' before the scan; other grades store 0.
                Dim lvi As ListView.ListViewItemCollection
                lvi = AnswerListView.Items
                lvi.Clear()
                Dim lvs As ListViewItem.ListViewSubItemCollection
                For i = 1 To MainModule.Questions.Rows
                    lvi.Add(CStr(MainModule.Questions.Ids(i)))
                    lvs = lvi.Item(i - 1).SubItems
                    lvs.Add(MainModule.Questions.LabelList(i))
                    lvs.Add(CStr(MainModule.Questions.ScoreA(i)))
                    lvs.Add(CStr(MainModule.Questions.ScoreB(i)))
                    lvs.Add(CStr(MainModule.Questions.ScoreC(i)))
                    lvs.Add(CStr(MainModule.Questions.ScoreD(i)))

                    If MainModule.Questions.Grade = "A" Then
                        lvs.Add(CStr(MainModule.ScoreData.RawScores(i)))
                    Else
                        lvs.Add(CStr(0))
                    End If
                    lvs = Nothing
                Next i

                AnsKeyChanged = True
                lvi = Nothing

                Me.WeightageGroup.Enabled = True
                Me.TreatBlankAsWrongCheckBox.Enabled = True
                Me.TreatMultipleAsWrongCheckBox.Enabled = True
                Me.FromQuestionLabel.Enabled = True
                Me.FromQuestionComboBox.Enabled = True
                Me.ToQuestionLabel.Enabled = True
                Me.ToQuestionComboBox.Enabled = True
                Me.ScanButton.Enabled = True
                Me.SaveButton.Enabled = True
                Me.CloseButton.Enabled = True
                Me.AnswerTextBox.Enabled = True
                Me.AnswerLabel.Enabled = True
                Me.SetAnswerButton.Enabled = True
                Me.CorrectScoreTextBox.Enabled = True
                Me.CorrectLabel.Enabled = True
                Me.SetCorrectButton.Enabled = True
                Me.WrongScoreTextBox.Enabled = True
                Me.WrongLabel.Enabled = True
                Me.SetWrongButton.Enabled = True
                Me.MultipleScoreTextBox.Enabled = True
                Me.MultipleLabel.Enabled = True
                Me.SetMultipleButton.Enabled = True
                Me.BlankScoreTextBox.Enabled = True
                Me.BlankLabel.Enabled = True
                Me.SetBlankButton.Enabled = True

                ' The range boxes are refilled with 1..row count, matching the list just built.
                Me.FromQuestionComboBox.Items.Clear()
                Me.ToQuestionComboBox.Items.Clear()
                For j = 1 To AnswerListView.Items.Count
                    Me.FromQuestionComboBox.Items.Add(j)
                    Me.ToQuestionComboBox.Items.Add(j)
                Next j
                ' Row 0 is selected and focused before the editors are filled from FocusedItem.
                AnswerListView.Items(0).Selected = True
                AnswerListView.Items(0).Focused = True
                FromQuestionComboBox.Text = CStr(1)
                ToQuestionComboBox.Text = CStr(1)

                With AnswerListView.FocusedItem
                    CorrectScoreTextBox.Text = .SubItems(2).Text
                    WrongScoreTextBox.Text = .SubItems(3).Text
                    MultipleScoreTextBox.Text = .SubItems(4).Text
                    BlankScoreTextBox.Text = .SubItems(5).Text
                End With
            End If

            Me.Focus()
            Me.AnswerListView.Focus()

        Catch ex As Exception
            MainModule.IsLicensed = False
            MainModule.IsInitialised = False
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the scan session ends. Scan and Close come back, and Save is enabled only if
    ''' something changed. The session object made in ScanInitialise is released.
    ''' </summary>
    Private Sub myScanMgr_SessionComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mScanManager.SessionComplete
        ScanButton.Enabled = True
        If AnsKeyChanged = True Then
            SaveButton.Enabled = True
        Else
            SaveButton.Enabled = False
        End If
        CloseButton.Enabled = True
        MainModule.CurrentSession = Nothing
    End Sub

    Private Sub myScanMgr_XPrint(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mScanManager.XPrint
        'Get the datarecord and assign it to our format
        mclsOMRAnsKeySchemeDS.AssignOMRAnsKeyScheme(ScanEventArgs.Document.DataRecordInNCSFormat, 46)

        'Clear print string
        ScanEventArgs.Sheet.PrintString = ""
    End Sub

    ''' <summary>
    ''' The column order set here defines the subitem indexes used throughout the form. When
    ''' pWithHdr is True, rows, columns and range items are cleared first; both callers pass True.
    ''' dBAssignAnsKey fills MainModule.Questions, and Questions.Pages gives the row count. Column 6
    ''' takes its section from Questions.Keys, not RawScores. When Pages is 0, the list stays empty
    ''' and the editors keep their text.
    ''' </summary>
    Private Sub LoadAnswerKey(ByVal pWithHdr As Boolean)
        Dim i As Integer
        Dim sTotalMark As Short = 0

        If pWithHdr Then
            Me.AnswerListView.Items.Clear()
            Me.FromQuestionComboBox.Items.Clear()
            Me.ToQuestionComboBox.Items.Clear()
            With Me.AnswerListView.Columns
                .Clear()
                .Add("Question", 75, HorizontalAlignment.Left)
                .Add("Answer", 60, HorizontalAlignment.Center)
                .Add("Correct", 70, HorizontalAlignment.Right)
                .Add("Wrong", 70, HorizontalAlignment.Right)
                .Add("Multiple", 70, HorizontalAlignment.Right)
                .Add("Blank", 70, HorizontalAlignment.Right)
                .Add("Section", 75, HorizontalAlignment.Right)
            End With
        End If

        MainModule.ScanControl.dBAssignAnsKey()

        If MainModule.Questions.Pages > 0 Then
            With Me.AnswerListView.Items
                For i = 1 To MainModule.Questions.Pages
                    .Add(CStr(MainModule.Questions.Ids(i)))
                    With .Item(i - 1).SubItems
                        .Add(MainModule.Questions.LabelList(i))
                        .Add(CStr(MainModule.Questions.ScoreA(i)))
                        .Add(CStr(MainModule.Questions.ScoreB(i)))
                        .Add(CStr(MainModule.Questions.ScoreC(i)))
                        .Add(CStr(MainModule.Questions.ScoreD(i)))
                        .Add(MainModule.Questions.Keys(i))
                        sTotalMark = CShort(sTotalMark + Val(MainModule.Questions.ScoreA(i)))
                    End With
                    Me.FromQuestionComboBox.Items.Add(i)
                    Me.ToQuestionComboBox.Items.Add(i)
                Next i
            End With
            ' The first row is selected and focused before the editors are filled, because they
            ' read FocusedItem.
            If AnswerListView.Items.Count > 0 Then
                AnswerListView.Items(0).Selected = True
                AnswerListView.Items(0).Focused = True
            End If
            FromQuestionComboBox.Text = CStr(1)
            ToQuestionComboBox.Text = CStr(1)

            With AnswerListView.FocusedItem
                AnswerTextBox.Text = .SubItems(1).Text
                CorrectScoreTextBox.Text = .SubItems(2).Text
                WrongScoreTextBox.Text = .SubItems(3).Text
                MultipleScoreTextBox.Text = .SubItems(4).Text
                BlankScoreTextBox.Text = .SubItems(5).Text
            End With

        End If

    End Sub


    Private Function GetQNShaded() As Integer
        Dim j As Integer, QNShaded As Integer
        With MainModule.Questions
            ' The search runs from the last configured question downward. It returns the highest
            ' question whose label is not blank, or 0 if all are blank. Example: with MaxQuestionsPerForm 50
            ' and labels present only up to 40, the result is 40.
            For j = MainModule.Settings.MaxQuestionsPerForm To 1 Step -1
                If ((.LabelList(j).Trim <> "")) Then
                    QNShaded = j
                    Exit For
                End If
            Next j
        End With
        GetQNShaded = QNShaded
    End Function

    ''' <summary>
    ''' A blank answer shows a warning and returns False. Anything else is trimmed, upper-cased and
    ''' passed to ExamDatabase4.ValidAnswer, whose result is returned. When this returns False,
    ''' cmdSETAnswer_Click puts back the focused row's answer.
    ''' </summary>
    Private Function ValidAnswer() As Boolean
        Dim sErrMsg As String
        Dim txt As String

        ValidAnswer = True
        sErrMsg = ""
        txt = Me.AnswerTextBox.Text.Trim.ToUpper

        If txt = "" Then
            sErrMsg = sErrMsg & "Answer Cannot Be Blank !!!"
            If sErrMsg <> "" Then
                MessageBox.Show(sErrMsg, "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                ValidAnswer = False
            End If
        Else
            Dim clsExam As New ExamDatabase4
            ValidAnswer = clsExam.ValidAnswer(txt)
        End If
    End Function

    ''' <summary>
    ''' Reads the first row of P4SCHEME (ten sections) or SCHEME (six). For each section k, fields
    ''' SkQNFrom, SkQNTo and SkWtg set RawScores and Weights for every question in that range. For
    ''' example, S2QNFrom 11, S2QNTo 20 and S2Wtg 1.5 give questions 11 to 20 section 2 and weight
    ''' 1.5. On overlap, later sections overwrite earlier ones, and a section whose From is greater
    ''' than To changes nothing.
    ''' </summary>
    Private Sub LoadScheme()
        Dim RS As New ADODB.Recordset
        Dim SQL As String
        Dim CellWeightage As Single
        Dim CellQNFrom, CellQNTo, Loop1, Loop2 As Integer

        Try
        If MainModule.ClassInfo.ExamCode = "P4" Then
            SQL = "SELECT * FROM P4SCHEME"
            RS.Open(SQL, MainModule.MainDb, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not RS.EOF Then
                For Loop1 = 1 To 10
                    CellQNFrom = CInt(RS.Fields("S" & CStr(Loop1) & "QNFrom").Value)
                    CellQNTo = CInt(RS.Fields("S" & CStr(Loop1) & "QNTo").Value)
                    CellWeightage = CSng(RS.Fields("S" & CStr(Loop1) & "Wtg").Value)
                    With MainModule.ScoreData
                        For Loop2 = CellQNFrom To CellQNTo
                            .RawScores(Loop2) = Loop1
                            .Weights(Loop2) = CellWeightage
                        Next Loop2
                    End With
                Next Loop1
                ' Count is taken from the last section's end question, not from the highest
                ' question written.
                MainModule.ScoreData.Count = CInt(RS.Fields("S10QNTo").Value)
            End If
        Else
            SQL = "SELECT * FROM SCHEME"
            RS.Open(SQL, MainModule.MainDb, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            ' With an empty table nothing is written, and ScoreData keeps whatever values it held
            ' before.
            If Not RS.EOF Then
                For Loop1 = 1 To 6
                    CellQNFrom = CInt(RS.Fields("S" & CStr(Loop1) & "QNFrom").Value)
                    CellQNTo = CInt(RS.Fields("S" & CStr(Loop1) & "QNTo").Value)
                    CellWeightage = CSng(RS.Fields("S" & CStr(Loop1) & "Wtg").Value)
                    With MainModule.ScoreData
                        For Loop2 = CellQNFrom To CellQNTo
                            .RawScores(Loop2) = Loop1
                            .Weights(Loop2) = CellWeightage
                        Next Loop2
                    End With
                Next Loop1
                MainModule.ScoreData.Count = CInt(RS.Fields("S6QNTo").Value)
            End If
        End If
        Finally
            ' The Finally block closes the recordset whether or not reading fails.
            If RS.State = ADODB.ObjectStateEnum.adStateOpen Then RS.Close()
            RS = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Only the grade changes here; SchemeTextBox and the section controls are updated after a
    ''' successful scan in ActivateScanAnsKey.
    ''' </summary>
    Private Sub rdbPaper2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Paper2RadioButton.Click
        MainModule.Questions.Grade = "A"
    End Sub

    Private Sub rdbPaper3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Paper3RadioButton.Click
        MainModule.Questions.Grade = "B"
    End Sub

    ''' <summary>
    ''' Copies the section combo's text into column 6 for rows From..To, with the same range limits
    ''' as the Set buttons. The text is not checked here; only the combo's own SelectedIndexChanged
    ''' handler validates it.
    ''' </summary>
    Private Sub btnSection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SectionButton.Click
        Dim i As Integer
        Dim j As Integer

        With AnswerListView.Items
            If .Count > 0 Then
                AnsKeyChanged = True
                i = CInt(Val(FromQuestionComboBox.Text))
                j = CInt(Val(ToQuestionComboBox.Text))
                Do While i <= j AndAlso i >= 1 AndAlso i <= .Count
                    .Item(i - 1).SubItems(6).Text = SectionComboBox.Text
                    i = i + 1
                Loop
            End If
        End With

    End Sub

    ''' <summary>
    ''' A section must contain a digit and have a Val between 1 and the number of listed sections
    ''' (10 for P4, otherwise 6). For example, "12" with six sections is rejected. When rejected,
    ''' the combo is reset to the focused row's section, or cleared if the list is empty.
    ''' </summary>
    Private Sub cboSect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SectionComboBox.SelectedIndexChanged

        Dim strCtrlText As String
        Dim blnOK As Boolean = True

        If MainModule.ContainsDigit(SectionComboBox.Text) = True Then
            strCtrlText = CStr(Val(SectionComboBox.Text))

            If CDbl(strCtrlText) > SectionComboBox.Items.Count Or CDbl(strCtrlText) <= 0 Then
                MessageBox.Show("Section No. Does Not Exist In The List !!!")
                blnOK = False
            End If
        Else
            MessageBox.Show("Invalid Section No. !!!")
            blnOK = False
        End If

        If blnOK = False Then
            With AnswerListView
                If .Items.Count > 0 Then
                    SectionComboBox.Text = CStr(.FocusedItem.SubItems(6).Text)
                Else
                    SectionComboBox.Text = ""
                End If
            End With
        End If

    End Sub
End Class
