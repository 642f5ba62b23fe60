' Lets the user build the answer key for the current session, either by editing rows in
' AnswerKeyList or by capturing a filled key form in one of three modes chosen by
' Settings.ScannerModel: file import, document scan, or a hardware scan through a ScanningManager.
' Each row holds a question id, its answer letter and four scores in columns 2 to 5 (correct,
' wrong, multiple, blank). Edits go through SetValue or the answer button, set the mvarMODIFIED
' flag and are written by mySEI.SaveAnsKeyTORRILIX. Captured keys all end in
' mySCMgr_onDocComplete, which validates through Questions.Subject, saves, and reloads the list
' from the database via LoadLVAnsKey. Shared globals such as Questions, Settings and ClassInfo
' carry the key data and the paths between these steps.
Imports ScanToolsPlusLink

Public Class AnswerKeyForm2

#Region "PRIVATE CONSTANTS"

    ''' <summary>
    ''' Both values go as the last argument to SaveAnsKeyTORRILIX: True from the Save button, False
    ''' from the close prompt and after a scan.
    ''' </summary>
    Private Const blnWITHINSESSIONANSKEY As Boolean = True
    Private Const blnSAVENOWANSKEY As Boolean = False

#End Region

#Region "CLASS LEVEL VARIABLES"

    ''' <summary>
    ''' Dirty flag, set by SetValue, by the answer button and by a pass mark that differs from
    ''' Questions.Maximum, and cleared by either save; only the close handler reads it, to offer a
    ''' save before exit.
    ''' </summary>
    Private mvarMODIFIED As Boolean = False
    ''' <summary>
    ''' Used only in the hardware branch of ScanNow, for ScanInitialise and Scan against mySCMGR.
    ''' </summary>
    Private MySAM As New ScannerConfigMapper
    ''' <summary>
    ''' Shared instance for saving the list and for the hardware path: each sheet's record is
    ''' assigned here and onDocComplete validates here, so both act on this same object. The import
    ''' and document-scan paths assign on a separate local OmrFormProcessor inside ScanNow.
    ''' </summary>
    Private mySEI As New OmrFormProcessor

#End Region

#Region "SCANTOOLS+ OBJECT"

    ''' <summary>
    ''' Created and licensed in Load and quit in FormClosed; its events (sheet at print head, print,
    ''' doc complete, session complete) carry the hardware path after Scan returns.
    ''' </summary>
    Private WithEvents mySCMGR As ScanningManager
    ''' <summary>
    ''' Replaced by a new instance on every import or document-scan run in ScanNow, where it reads
    ''' and checks the output CSV.
    ''' </summary>
    Private WithEvents mySMgr As OmrProcessor

#End Region

#Region "CLASS CONSTRUCTOR AND DESTRUCTOR"

    ''' <summary>
    ''' Creates and licenses the scanning manager before anything else, since FormClosed calls Quit
    ''' on it without a check. The session label reads like 007-Title for SSID 7, and the pass mark
    ''' starts at Questions.Maximum so its TextChanged handler does not mark the key modified.
    ''' </summary>
    Private Sub frmAnsKey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mySCMGR = New ScanningManagerClass
        mySCMGR.License = Settings.ProductKey
        Me.SessionLabel.Text = Format(ClassInfo.SSID, "000") & "-" & ClassInfo.Title
        Me.PassMarkTextBox.Text = Questions.Maximum
        ' Fills the list, both range combos and the input boxes from the database.
        LoadLVAnsKey()
        IsFirstRun = False
        ' The raw CSV line box is shown only in batch debug mode; the file-based scan paths fill
        ' it either way and read the key back from it.
        If Settings.BatchDebug = True Then
            Me.CsvLineTextBox.Visible = True
        Else
            Me.CsvLineTextBox.Visible = False
        End If
        ' Only the two file-based modes have a folder for btnViewScan_Click to open, so the
        ' hardware mode hides and disables the button.
        If Settings.ScannerModel.Trim = "Document - Scan" Or Settings.ScannerModel.Trim = "Document - Import" Then
            Me.ViewScanButton.Visible = True
            Me.ViewScanButton.Enabled = True
        Else
            Me.ViewScanButton.Visible = False
            Me.ViewScanButton.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Ends the scanning manager and drops the helper objects once the window is gone.
    ''' </summary>
    Private Sub frmAnsKey_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        mySCMGR.Quit()
        mySCMGR = Nothing
        MySAM = Nothing
        mySEI = Nothing
        Me.Dispose()
    End Sub

#End Region

#Region "SCANNING EVENTS"

    ''' <summary>
    ''' All three capture modes start from ScanNow.
    ''' </summary>
    Private Sub btnSCAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanButton.Click
        Call ScanNow()
    End Sub

#End Region

#Region "SAVE AND CLOSE EVENTS"

    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Dim blnProceed As Boolean = True
        ' The zero check compares the trimmed text exactly, so "0" prompts but "0.00" or "00" do
        ' not; answering No cancels the whole save.
        If (Me.PassMarkTextBox.Text.Trim = "0") Then
            Dim StrMsg As String = "Are you sure that the passing mark is zero ?"
            If MessageBox.Show(StrMsg, "Answer Key Setup", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                blnProceed = False
            End If
        End If
        If blnProceed Then

            ' Val takes the leading number of the text, so "12x" saves 12 and a non-numeric text
            ' saves 0.
            mySEI.SaveAnsKeyTORRILIX(Me.AnswerKeyList, Val(Me.PassMarkTextBox.Text), blnWITHINSESSIONANSKEY)

            '------------------------------------------------------------------------------
            'REFRESH LISTVIEW
            '------------------------------------------------------------------------------
            LoadLVAnsKey()

            '------------------------------------------------------------------------------
            'RESET SAVE FLAG
            '------------------------------------------------------------------------------
            mvarMODIFIED = False
            ' IsFirstRun is set True after each edit or save in this form and False on load and
            ' when a scan starts.
            IsFirstRun = True

        End If
    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click


        ' Same zero pass mark prompt as Save; answering No here keeps the form open and saves
        ' nothing.
        Dim blnProceed As Boolean = True
        If (Me.PassMarkTextBox.Text.Trim = "0") Then
            Dim StrMsg As String = "Are you sure that the passing mark is zero ?"
            If MessageBox.Show(StrMsg, "Answer Key Setup", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                blnProceed = False
            End If
        End If
        If blnProceed Then

            '------------------------------------------------------------------------------
            'CHECK SAVE STATUS
            '------------------------------------------------------------------------------
            If mvarMODIFIED Then
                ' Unsaved edits get one offer to save; answering No closes and drops them, since
                ' the next load reads the key back from the database.
                If MessageBox.Show("There Are Changes Made To The Answer Key, " & vbCrLf & vbCrLf & _
                                       "Do You Want To <SAVE> Before Exit ?", _
                                       "Answer Key Setup", _
                                       MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Question, _
                                       MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                    mySEI.SaveAnsKeyTORRILIX(Me.AnswerKeyList, Val(Me.PassMarkTextBox.Text), blnSAVENOWANSKEY)
                    mvarMODIFIED = False
                    IsFirstRun = True
                End If
            End If

            ' Reached whether or not a save happened; FormClosed then quits the scanning manager.
            Me.Close()
        End If
    End Sub

#End Region

#Region "EDIT EVENTS"

    ''' <summary>
    ''' Writes one validated answer letter into column 1 of every row from the From question to the
    ''' To question, inclusive.
    ''' </summary>
    Private Sub btnSETANS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAnswerButton.Click

        Dim sgQNFROM As Int16, sgQNTO As Int16
        Dim i As Int16
        Dim lvASH As ListView.ListViewItemCollection = Me.AnswerKeyList.Items

        ' With an empty list nothing happens, so FocusedItem is never read.
        If lvASH.Count > 0 Then
            If ValidAnswer() Then
                ' The combos hold positions 1 to Questions.Pages, so From 2 and To 4 update the
                ' rows at indices 1, 2 and 3. If From is larger than To the loop runs zero times,
                ' yet the key is still marked modified.
                sgQNFROM = Val(Me.FromQuestionComboBox.Text)
                sgQNTO = Val(Me.ToQuestionComboBox.Text)
                For i = sgQNFROM To sgQNTO
                    lvASH(i - 1).SubItems(1).Text = UCase(Trim(Me.AnswerTextBox.Text))
                Next i

                mvarMODIFIED = True
                IsFirstRun = True
            Else
                ' A rejected entry is replaced by the focused row's stored answer, so the box
                ' shows the saved value again.
                Me.AnswerTextBox.Text = Me.AnswerKeyList.FocusedItem.SubItems.Item(1).Text
            End If
        End If

        lvASH = Nothing
    End Sub

    ''' <summary>
    ''' Applies the correct score to the range, then sums column 2 over every row, not only the
    ''' range, into the maximum score label; rows holding 1.00, 2.00 and 1.50 give 4.5.
    ''' </summary>
    Private Sub btnSETC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetCorrectButton.Click

        Dim i As Int16
        Dim totMark As Single = 0

        Call SetValue(Me.CorrectTextBox, 2)

        For i = 0 To Me.AnswerKeyList.Items.Count - 1
            totMark += Val(Me.AnswerKeyList.Items(i).SubItems(2).Text)
        Next i
        Me.MaxScoreLabel.Text = totMark

    End Sub

    ''' <summary>
    ''' The wrong score goes to column 3. Tied blank and multiple columns are written too, because
    ''' their own boxes and Set buttons are disabled while tied, and the TextChanged handler has
    ''' already copied the formatted wrong value into them.
    ''' </summary>
    Private Sub btnSETW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetWrongButton.Click

        Call SetValue(Me.WrongTextBox, 3)

        If Me.TreatBlankCheckBox.Checked = True Then
            Call SetValue(Me.BlankTextBox, 5)
        End If

        If Me.TreatMultipleCheckBox.Checked = True Then
            Call SetValue(Me.MultipleTextBox, 4)
        End If

    End Sub

    ''' <summary>
    ''' Column 4 holds the multiple-mark score.
    ''' </summary>
    Private Sub btnSETM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetMultipleButton.Click
        Call SetValue(Me.MultipleTextBox, 4)
    End Sub

    ''' <summary>
    ''' Column 5 holds the blank score.
    ''' </summary>
    Private Sub btnSETB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetBlankButton.Click
        Call SetValue(Me.BlankTextBox, 5)
    End Sub

    ''' <summary>
    ''' Checked ties the blank score to the wrong score: the box takes the wrong value and its
    ''' controls are locked. Unchecked unlocks them and restores the focused row's stored blank
    ''' score from column 5, if the list has rows.
    ''' </summary>
    Private Sub chkBLANK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TreatBlankCheckBox.Click
        If Me.TreatBlankCheckBox.Checked = True Then
            Me.BlankTextBox.Enabled = False
            Me.BlankTextBox.Text = Me.WrongTextBox.Text
            Me.SetBlankButton.Enabled = False
            Me.BlankLabel.Enabled = False
        Else
            Me.BlankTextBox.Enabled = True
            Me.SetBlankButton.Enabled = True
            Me.BlankLabel.Enabled = True
            If Me.AnswerKeyList.Items.Count > 0 Then
                Me.BlankTextBox.Text = Me.AnswerKeyList.FocusedItem.SubItems.Item(5).Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the blank checkbox, for the multiple-mark score in column 4.
    ''' </summary>
    Private Sub chkMULTIPLE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TreatMultipleCheckBox.Click
        If Me.TreatMultipleCheckBox.Checked = True Then
            Me.MultipleTextBox.Enabled = False
            Me.MultipleTextBox.Text = Me.WrongTextBox.Text
            Me.SetMultipleButton.Enabled = False
            Me.MultipleLabel.Enabled = False
        Else
            Me.MultipleTextBox.Enabled = True
            Me.SetMultipleButton.Enabled = True
            Me.MultipleLabel.Enabled = True
            If Me.AnswerKeyList.Items.Count > 0 Then
                Me.MultipleTextBox.Text = Me.AnswerKeyList.FocusedItem.SubItems.Item(4).Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps any tied box equal to the wrong score whenever it changes, including when SetValue or
    ''' RefreshInputBox rewrites it.
    ''' </summary>
    Private Sub txtWRONG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WrongTextBox.TextChanged
        If Me.TreatMultipleCheckBox.Checked = True Then
            Me.MultipleTextBox.Text = Me.WrongTextBox.Text
        End If
        If Me.TreatBlankCheckBox.Checked = True Then
            Me.BlankTextBox.Text = Me.WrongTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Mouse click and both key events refresh the boxes; KeyUp comes after arrow keys have moved
    ''' the focus, so the boxes end on the newly focused row.
    ''' </summary>
    Private Sub lvwANSKEY_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AnswerKeyList.MouseClick
        Call RefreshInputBox()
    End Sub

    Private Sub lvwANSKEY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnswerKeyList.KeyDown
        Call RefreshInputBox()
    End Sub

    Private Sub lvwANSKEY_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnswerKeyList.KeyUp
        Call RefreshInputBox()
    End Sub

    ''' <summary>
    ''' Only a value different from Questions.Maximum marks the key modified; typing the starting
    ''' value back does not clear a flag already set.
    ''' </summary>
    Private Sub txtPASSMARK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PassMarkTextBox.TextChanged
        If Val(Me.PassMarkTextBox.Text) <> Questions.Maximum Then
            mvarMODIFIED = True
        End If
    End Sub

#End Region

#Region "UTILITY ROUTINES"

    ''' <summary>
    ''' Reloads the key from the database into the Questions arrays (1-based) and rebuilds the list
    ''' and both range combos. When Questions.Pages is zero, the list, combos and input
    ''' boxes keep their previous contents.
    ''' </summary>
    Private Sub LoadLVAnsKey()
        Dim i As Int16

        ' Fills the Questions arrays and counts from the database; everything below reads them
        ' 1-based.
        ReportEngineInstance.dBAssignAnsKey()

        If Questions.Pages > 0 Then
            Dim lvASH As ListView.ListViewItemCollection = Me.AnswerKeyList.Items

            lvASH.Clear()
            Me.FromQuestionComboBox.Items.Clear()
            Me.ToQuestionComboBox.Items.Clear()

            ' Row i-1 holds question i: its id as item text, then the label and the four scores
            ' formatted to two decimals, so 1 becomes 1.00.
            For i = 1 To Questions.Pages
                lvASH.Add(Questions.Ids(i))
                With lvASH(i - 1).SubItems
                    .Add(Questions.LabelList(i))
                    .Add(Format(Questions.ScoreA(i), "0.00"))
                    .Add(Format(Questions.ScoreB(i), "0.00"))
                    .Add(Format(Questions.ScoreC(i), "0.00"))
                    .Add(Format(Questions.ScoreD(i), "0.00"))
                End With
                Me.FromQuestionComboBox.Items.Add(i)
                Me.ToQuestionComboBox.Items.Add(i)
            Next i

            ' Selecting and focusing the first row gives FocusedItem a value, which the lines
            ' below and RefreshInputBox read.
            lvASH(0).Selected = True
            lvASH(0).Focused = True

            lvASH = Nothing

            ' Both range combos start at question 1, so a Set press right after loading touches
            ' only the first row.
            Me.FromQuestionComboBox.Text = 1
            Me.ToQuestionComboBox.Text = 1

            Dim lvITEM As ListViewItem = Me.AnswerKeyList.FocusedItem
            Me.AnswerTextBox.Text = lvITEM.SubItems.Item(1).Text
            Me.CorrectTextBox.Text = lvITEM.SubItems.Item(2).Text
            Me.WrongTextBox.Text = lvITEM.SubItems.Item(3).Text
            Me.MultipleTextBox.Text = lvITEM.SubItems.Item(4).Text
            Me.BlankTextBox.Text = lvITEM.SubItems.Item(5).Text
            lvITEM = Nothing

            Me.MaxScoreLabel.Text = Questions.Minimum

        End If

    End Sub

    ''' <summary>
    ''' Accepts exactly one letter from A to E after trimming and upper-casing, so " b " passes as B
    ''' while "AB" or "F" are reported out of range, and a blank entry gets its own message. Either
    ''' failure shows a warning and returns False.
    ''' </summary>
    Private Function ValidAnswer() As Boolean
        ValidAnswer = True

        Dim strMessage As String = ""
        Dim strAnswer As String

        strAnswer = UCase(Trim(Me.AnswerTextBox.Text))

        If (strAnswer = "") Then
            strMessage &= "Answer Cannot Be Blank !!!"
        ElseIf strAnswer <> "A" And _
            strAnswer <> "B" And _
            strAnswer <> "C" And _
            strAnswer <> "D" And _
            strAnswer <> "E" Then

            strMessage &= ("Answer (" & strAnswer & ") Is Out of Range !!!")
        End If

        If (strMessage <> "") Then

            Dim sMsg As String = strMessage
            MessageBox.Show(sMsg, "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

            ValidAnswer = False
        End If
    End Function

    ''' <summary>
    ''' Copies the focused row into the range combos and the five input boxes. Both combos take the
    ''' row's item text, its question id, so the next Set press targets that single row by that
    ''' number.
    ''' </summary>
    Private Sub RefreshInputBox()
        With Me.AnswerKeyList
            If .Items.Count > 0 Then
                Dim lvITEM As ListViewItem = .FocusedItem
                Me.FromQuestionComboBox.Text = lvITEM.Text
                Me.ToQuestionComboBox.Text = lvITEM.Text
                Me.AnswerTextBox.Text = lvITEM.SubItems.Item(1).Text
                Me.CorrectTextBox.Text = lvITEM.SubItems.Item(2).Text
                Me.WrongTextBox.Text = lvITEM.SubItems.Item(3).Text
                Me.MultipleTextBox.Text = lvITEM.SubItems.Item(4).Text
                Me.BlankTextBox.Text = lvITEM.SubItems.Item(5).Text

                ' Tied blank and multiple boxes show the wrong score instead of the row's own
                ' columns 5 and 4, matching what btnSETW_Click would write.
                If Me.TreatBlankCheckBox.Checked = True Then
                    Me.BlankTextBox.Text = Me.WrongTextBox.Text
                Else
                    Me.BlankTextBox.Text = lvITEM.SubItems.Item(5).Text

                End If
                If Me.TreatMultipleCheckBox.Checked = True Then
                    Me.MultipleTextBox.Text = Me.WrongTextBox.Text
                Else
                    Me.MultipleTextBox.Text = lvITEM.SubItems.Item(4).Text

                End If
                lvITEM = Nothing
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes the box value, parsed with Val and formatted to two decimals, into column pItemNo of
    ''' each row in the From to To range, and rewrites the box in that format. For example "1.5"
    ''' with From 3 and To 5 puts 1.50 into the rows at indices 2 to 4. Rewriting the wrong box
    ''' fires its TextChanged, which refreshes any tied boxes.
    ''' </summary>
    Private Sub SetValue(ByVal pTextBox As TextBox, ByVal pItemNo As Int16)
        Dim sgQNFROM As Int16, sgQNTO As Int16
        Dim i As Int16
        Dim lvASH As ListView.ListViewItemCollection = Me.AnswerKeyList.Items

        If lvASH.Count > 0 Then
            sgQNFROM = Val(Me.FromQuestionComboBox.Text)
            sgQNTO = Val(Me.ToQuestionComboBox.Text)
            For i = sgQNFROM To sgQNTO
                lvASH(i - 1).SubItems(pItemNo).Text = Format(Val(pTextBox.Text), "0.00")
                pTextBox.Text = Format(Val(pTextBox.Text), "0.00")
            Next i

            '------------------------------------------------------------------------------
            'SET SAVE FLAG
            '------------------------------------------------------------------------------
            mvarMODIFIED = True
            IsFirstRun = True
        End If

        lvASH = Nothing
    End Sub

    ''' <summary>
    ''' Scan, Save and Close are switched together around a capture.
    ''' </summary>
    Private Sub SetButton(ByVal pOnOff As Boolean)

        Me.ScanButton.Enabled = pOnOff
        Me.SaveButton.Enabled = pOnOff
        Me.CloseButton.Enabled = pOnOff

    End Sub

    ''' <summary>
    ''' Runs one capture in the mode named by Settings.ScannerModel. The two file-based modes read
    ''' the result synchronously and finish by calling mySCMgr_onDocComplete themselves; the
    ''' hardware mode only starts the scan, and the manager's events finish the work.
    ''' </summary>
    Private Sub ScanNow()
        ' Local processor for the file-based modes: it holds the key parsed from the CSV line,
        ' validates it and renames the image.
        Dim CND As New OmrFormProcessor
        Dim intAnsKeyStartPos As Integer = 0
        Dim intBarcodeStartPos As Integer = 0

        IsFirstRun = False
        Try
            ' Import mode needs a source folder; a blank path only warns.
            If Settings.ScannerModel.Trim = "Document - Import" Then
                If Settings.ImportPath.Trim <> "" Then
                    mySMgr = New OmrProcessor
                    Dim strError As String
                    mySMgr._isImportSkipped = False
                    Me.CloseButton.Enabled = False
                    Me.ScanButton.Enabled = False
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    ' Unless batch debug is on, old files in the output folder are deleted first
                    ' so the CSV read below comes from this run.
                    If Not Settings.BatchDebug And IO.Directory.Exists(EnsureTrailingSlash(Settings.OutputPath)) Then
                        For Each sfiles In IO.Directory.GetFiles(EnsureTrailingSlash(Settings.OutputPath))
                            If IO.File.Exists(sfiles) Then
                                IO.File.Delete(sfiles)
                            End If
                        Next
                    End If
                    ' A False return ends with the error message. fileValidation returns text,
                    ' where blank means the output file passed and "001" means no file output.
                    If mySMgr.ImportFormData(Settings.ImportPath) = True Then
                        strError = ""
                        strError = mySMgr.fileValidation(Settings.OutputPath & "\" & Settings.ReportLanguage)
                        If strError.Trim = "" Then
                            ' The CSV data line is kept in the debug box, and every later step
                            ' reads the key back from that box's trimmed text.
                            Me.CsvLineTextBox.Text = mySMgr.readCSVFile(Settings.OutputPath & "\" & Settings.ReportLanguage)
                            ' The saved image path and both extra keys are cleared before a new
                            ' image is copied; an empty data line leaves them blank.
                            Questions.Remark = ""
                            ClassInfo.ExtraKeys(0) = ""
                            ClassInfo.ExtraKeys(1) = ""
                            If Me.CsvLineTextBox.Text.Trim <> "" Then
                                MessageBox.Show("Form import processed successfully.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Dim strFName As String = ""
                                ' The columns of the answer block and the barcode are found by
                                ' header name in the semicolon-separated header line and used for
                                ' both assignment and data validation.
                                intAnsKeyStartPos = mySMgr.getStartPositionByHeader(mySMgr.csvHeaderLine, "answers", ";")
                                intBarcodeStartPos = mySMgr.getStartPositionByHeader(mySMgr.csvHeaderLine, "Barcode", ";")
                                ' The answer key is reset before the CSV line is assigned into it.
                                CND.InitAnswerKey()
                                CND.AssignOMRAnsKeyTORRILIX(Me.CsvLineTextBox.Text.Trim, intAnsKeyStartPos, intBarcodeStartPos, ";")
                                strError = mySMgr.fileDataValidation(Me.CsvLineTextBox.Text.Trim, intAnsKeyStartPos, intBarcodeStartPos, ";"c)
                                ' "001" is not treated as a key error here. Other codes are
                                ' appended to Questions.Subject in lower case.
                                If strError <> "" And strError <> "001" Then
                                    Questions.Subject &= "Answer key " & strFName & " is " & strError.ToLower & " " & vbCrLf
                                End If
                                ' Key validation runs only when the data checks above recorded
                                ' nothing, so onDocComplete receives either data errors or
                                ' validation errors in Questions.Subject.
                                If Questions.Subject = "" Then
                                    Questions.Subject = CND.ValidateAnsKeyTORRILIX()
                                End If


                                If Me.CsvLineTextBox.Text.Trim.Split(";").Length > 0 Then
                                    ' The first semicolon field of the data line is the captured
                                    ' image's path.
                                    Dim sFullPath As String = Me.CsvLineTextBox.Text.Trim.Split(";")(0).ToString.Trim
                                    ' CreateDirectory does nothing when the AnswerKey folder
                                    ' already exists.
                                    IO.Directory.CreateDirectory(EnsureTrailingSlash(Settings.ImageFolder) & "AnswerKey\")
                                    Dim fi As New IO.FileInfo(sFullPath)
                                    strFName = fi.Name
                                    Settings.ImagePath = EnsureTrailingSlash(fi.DirectoryName)
                                    'Copy to AnswerKey folder and change the file name
                                    strFName = CND.RenameImageFName(strFName.Replace(fi.Extension, ""), fi.Extension)
                                    ' RenameImageFName takes the base name without extension and
                                    ' returns the new base name; the file under that name in the
                                    ' source folder is copied into the AnswerKey folder, replacing
                                    ' any copy there, and then deleted. Questions.Remark keeps the
                                    ' copy's full path, which the list's double-click viewer
                                    ' opens.
                                    Questions.Remark = EnsureTrailingSlash(Settings.ImageFolder) & "AnswerKey\" & strFName & fi.Extension
                                    fi = New IO.FileInfo(EnsureTrailingSlash(Settings.ImagePath) & strFName & fi.Extension)
                                    fi.CopyTo(Questions.Remark, True)
                                    IO.File.Delete(EnsureTrailingSlash(Settings.ImagePath) & strFName & fi.Extension)
                                    ClassInfo.ExtraKeys(0) = strFName & fi.Extension
                                    fi = Nothing
                                End If
                                ' Runs the shared validate, confirm and save step directly; no
                                ' scanning manager event is involved in this mode.
                                Call mySCMgr_onDocComplete(Nothing)
                                ' Import files are removed only after the key was handled; an
                                ' earlier failure or exception leaves them in place.
                                If IO.Directory.Exists(Settings.ImportPath) Then
                                    For Each sfiles In IO.Directory.GetFiles(Settings.ImportPath)
                                        If IO.File.Exists(sfiles) Then
                                            IO.File.Delete(sfiles)
                                        End If
                                    Next
                                End If
                                IsFirstRun = True
                            Else
                                MessageBox.Show("Form import completed with no form captured.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        Else
                            ' A failed file check shows which case occurred; only the
                            ' document-scan branch also logs it.
                            If strError.Trim = "001" Then
                                MessageBox.Show("Form import completed with no file output.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                MessageBox.Show("Form import completed with no form captured.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    Else
                        MessageBox.Show("Form import processed with error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    ' Buttons and cursor are restored on each outcome of this branch that does not
                    ' throw.
                    SetButton(True)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                Else
                    MessageBox.Show("The form import path is blank. Please set it at Scanner Configuration.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            ElseIf Settings.ScannerModel.Trim = "Document - Scan" Then
                ' Document scan follows the import flow, with the scan output folder and backup
                ' path, AssignOMRAnsKey in place of the TORRILIX variant, and an image path built
                ' from the scan file's location.
                If Settings.ScanOutputPath.Trim <> "" Then
                    mySMgr = New OmrProcessor
                    Dim strError As String
                    mySMgr.isScanSkipped = False
                    Me.CloseButton.Enabled = False
                    Me.ScanButton.Enabled = False
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    If Not Settings.BatchDebug And IO.Directory.Exists(EnsureTrailingSlash(Settings.ScanOutputPath)) Then
                        For Each sfiles In IO.Directory.GetFiles(EnsureTrailingSlash(Settings.ScanOutputPath))
                            If IO.File.Exists(sfiles) Then
                                IO.File.Delete(sfiles)
                            End If
                        Next
                    End If
                    If mySMgr.ScanFormData(Settings.ScanOutputPath) = True Then
                        strError = ""
                        strError = mySMgr.fileValidation(Settings.ScanOutputPath & "\" & Settings.BackupPath)
                        If strError.Trim = "" Then
                            Me.CsvLineTextBox.Text = mySMgr.readCSVFile(Settings.ScanOutputPath & "\" & Settings.BackupPath)
                            Questions.Remark = ""
                            ClassInfo.ExtraKeys(0) = ""
                            ClassInfo.ExtraKeys(1) = ""
                            If Me.CsvLineTextBox.Text.Trim <> "" Then
                                MessageBox.Show("Form scan processed successfully.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Dim strFName As String = ""
                                intAnsKeyStartPos = mySMgr.getStartPositionByHeader(mySMgr.csvHeaderLine, "answers", ";")
                                intBarcodeStartPos = mySMgr.getStartPositionByHeader(mySMgr.csvHeaderLine, "Barcode", ";")
                                CND.InitAnswerKey()
                                CND.AssignOMRAnsKey(Me.CsvLineTextBox.Text.Trim, intAnsKeyStartPos, intBarcodeStartPos, ";")
                                strError = mySMgr.fileDataValidation(Me.CsvLineTextBox.Text.Trim, intAnsKeyStartPos, intBarcodeStartPos, ";"c)
                                Dim strFullImagePath As String
                                If strError <> "" And strError <> "001" Then
                                    Questions.Subject &= "Answer key " & strFName & " is " & strError.ToLower & " " & vbCrLf
                                End If
                                If Questions.Subject = "" Then
                                    Questions.Subject = CND.ValidateAnsKeyTORRILIX()
                                End If
                                If CsvLineTextBox.Text.Trim.Split(";").Length > 0 Then
                                    'Copy to image folder and change the file name
                                    Dim fi As New IO.FileInfo(Settings.ScanFilePath)
                                    ' For ScanFilePath C:\Forms\Key.dat and FormName Key, the
                                    ' image is looked up under C:\Forms\Key_files\ followed by the
                                    ' first CSV field.
                                    strFullImagePath = EnsureTrailingSlash(fi.DirectoryName) & Settings.FormName.Trim & "_files\"
                                    IO.Directory.CreateDirectory(EnsureTrailingSlash(Settings.ImageFolder) & "AnswerKey\")


                                    strFullImagePath &= (Me.CsvLineTextBox.Text.Trim.Split(";")(0).ToString.Trim)
                                    Dim newfile As New IO.FileInfo(strFullImagePath)
                                    strFName = newfile.Name
                                    Settings.ImagePath = EnsureTrailingSlash(newfile.DirectoryName)
                                    'Copy to AnswerKey folder and change the file name
                                    strFName = CND.RenameImageFName(strFName.Replace(newfile.Extension, ""), newfile.Extension)
                                    Questions.Remark = EnsureTrailingSlash(Settings.ImageFolder) & "AnswerKey\" & strFName & newfile.Extension
                                    newfile = New IO.FileInfo(EnsureTrailingSlash(Settings.ImagePath) & strFName & newfile.Extension)
                                    newfile.CopyTo(Questions.Remark, True)
                                    IO.File.Delete(EnsureTrailingSlash(Settings.ImagePath) & strFName & newfile.Extension)
                                    ClassInfo.ExtraKeys(0) = strFName & newfile.Extension
                                    ' strFName ends as the renamed file name with its extension.
                                    strFName = newfile.Name
                                    newfile = Nothing
                                End If
                                ' LogPath2 points at the AnswerKey image folder even when no image
                                ' was copied.
                                Settings.LogPath2 = EnsureTrailingSlash(Settings.ImageFolder) & "AnswerKey\"

                                Call mySCMgr_onDocComplete(Nothing)
                                IsFirstRun = True
                            Else
                                MessageBox.Show("Form scan completed with no form captured.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            End If
                        Else
                            If strError.Trim = "001" Then
                                MessageBox.Show("Form scan completed with no file output.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                MessageBox.Show("Form scan completed with no form captured.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            ' Failed file checks in scan mode also go to the support log with
                            ' their code.
                            WriteSupportLog("File validation.." & strError)
                        End If
                    Else
                        MessageBox.Show("Form scan processed with error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    SetButton(True)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                Else
                    MessageBox.Show("The form output path is blank. Please set it at Scanner Configuration.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            Else

                ' Hardware scan. Buttons stay disabled until Scan returns 0 (success) or
                ' SessionComplete fires.
                CurrentSession = New ScanToolsPlusLink.SessionInfoClass
                ' The manager gets this form's window handle before the session starts.
                mySCMGR.SetClientWindowHandle(Me.Handle.ToInt32)


                SetButton(False)
                ' The app number is read from the STPLink83 section of the ini file before
                ' initialising.
                Settings.AppNumber = ReadIni("STPLink83", "STPAppNum")
                MySAM.ScanInitialise(mySCMGR, CurrentSession)
                mySCMGR.SetKernelErrorMode(0)
                If MySAM.Scan(mySCMGR) = 0 Then
                    SetButton(True)
                End If

            End If


        Catch ex As Exception
            ' Any exception from any mode lands here: Err.Description carries the exception's
            ' message for the dialog, the same message is logged, and the buttons are re-enabled.
            Dim strMsg As String
            strMsg = "Scan Error" & vbCrLf & Err.Description
            MessageBox.Show(strMsg, "Scan Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            WriteSupportLog("SEI Scan Error " & ex.Message)
            SetButton(True)
        End Try
    End Sub

#End Region

#Region "SEI-IMAGE MARK EVENTS"
    ''' <summary>
    ''' Fires for each sheet during a hardware scan and passes that sheet's partial data record to
    ''' mySEI, whose validation runs later in onDocComplete.
    ''' </summary>
    Private Sub mySCMgr_OnSheetAtPrintHead(ByVal oSHEET As ScanToolsPlusLink.SheetOutput) Handles mySCMGR.OnSheetAtPrintHead
        'PURPOSE: OUTPUT MARKS INTO WORKSPACE

        mySEI.AssignOMRAnsKeyTORRILIX(oSHEET.PartialDataRecordinNCSFormat)

    End Sub

    ''' <summary>
    ''' Leaves an empty print string on every sheet.
    ''' </summary>
    Private Sub mySCMGR_XPrint(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMGR.XPrint

        ScanEventArgs.Sheet.PrintString = ""

    End Sub

    ''' <summary>
    ''' Shared end step for every capture mode: the import and document-scan paths call it directly
    ''' with Nothing, and oDOC is not read here. The key is validated here only when no error is
    ''' recorded in Questions.Subject yet (the import paths record the CSV data errors first; each
    ''' hardware sheet clears it). A key with errors is shown in ScanErrorForm2 and nothing is
    ''' saved. Otherwise an existing key for the session is overwritten only if the user agrees.
    ''' The new key is saved at once and then reloaded.
    ''' </summary>
    Private Sub mySCMgr_onDocComplete(ByVal oDOC As ScanToolsPlusLink.DocOutput) Handles mySCMGR.OnDocComplete
        Dim i As Short
        Dim blnAssign As Boolean

        If Questions.Subject = "" Then Questions.Subject = mySEI.ValidateAnsKeyTORRILIX()

        ' A rejected key leaves the list as it was; the dialog lists the collected errors.
        If Questions.Subject <> "" Then
            Dim frmAnsKeyError As New ScanErrorForm2
            frmAnsKeyError.MessageBox.Text = vbCrLf & "Answer Key Form Has The Following Errors :- " & vbCrLf & vbCrLf & _
                            Questions.Subject & vbCrLf & _
                            "Form Rejected !!!"
            frmAnsKeyError.ShowDialog()
        Else

            '------------------------------------------------------------------------------
            'CHECK IF ANSWER KEY EXIST IN THE DATABASE
            '------------------------------------------------------------------------------
            blnAssign = False
            Dim lvASH As ListView.ListViewItemCollection = Me.AnswerKeyList.Items
            ' Existence is checked by session id. Answering No skips the rebuild and save but
            ' still refreshes the boxes from the current list.
            If ReportEngineInstance.AnsKeyExist(ClassInfo.SSID) = True Then
                If MessageBox.Show("Answer Key Exist In Database." & vbCrLf & vbCrLf & _
                    "Do You Want To Overwrite ?", _
                    "Answer Key Setup", _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    blnAssign = True
                End If
            Else
                blnAssign = True
            End If

            If blnAssign Then

                '------------------------------------------------------------------------------
                'OUTPUT ANSWER KEY DIRECTLY TO LISTVIEW
                '------------------------------------------------------------------------------
                lvASH.Clear()
                ' The list is rebuilt from Questions.Step entries with raw, unformatted scores;
                ' the reload below replaces them with the database copy in 0.00 format.
                For i = 1 To Questions.Step
                    lvASH.Add(Questions.Ids(i))
                    With lvASH(lvASH.Count - 1).SubItems
                        .Add(Questions.LabelList(i))
                        .Add(Questions.ScoreA(i))
                        .Add(Questions.ScoreB(i))
                        .Add(Questions.ScoreC(i))
                        .Add(Questions.ScoreD(i))
                    End With
                Next i


                ' The first row is focused before saving and reloading.
                lvASH(0).Selected = True
                lvASH(0).Focused = True
                mySEI.SaveAnsKeyTORRILIX(Me.AnswerKeyList, Val(Me.PassMarkTextBox.Text), blnSAVENOWANSKEY)

                LoadLVAnsKey()
                IsFirstRun = True
            End If

            lvASH = Nothing

            ' Runs on both accept and decline and refills the boxes from whichever row is focused.
            Call RefreshInputBox()
        End If
        ' Focus returns to this form after the error dialog or message boxes.
        Me.Focus()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Ends a hardware session: the buttons come back and CurrentSession is cleared, and ScanNow
    ''' creates a new one on each run.
    ''' </summary>
    Private Sub mySCMgr_SessionComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMGR.SessionComplete

        Call SetButton(True)

        CurrentSession = Nothing

    End Sub

    ''' <summary>
    ''' Only warns; the text is kept and focus still moves on.
    ''' </summary>
    Private Sub txtPASSMARK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles PassMarkTextBox.Validated
        If Not IsNumeric(Me.PassMarkTextBox.Text) Then
            MsgBox("Pass Mark Not Numeric !!!", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Opens Explorer on the scan image folder or the import folder. The trailing backslash is
    ''' trimmed so it does not sit just before the closing quote, where argument parsing would read
    ''' it as an escape. Any error is swallowed.
    ''' </summary>
    Private Sub btnViewScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewScanButton.Click
        Try
            If Settings.ScannerModel.Trim = "Document - Scan" Then
                Dim fi As New IO.FileInfo(Settings.ScanFilePath)
                Dim sFullImagePath As String
                sFullImagePath = EnsureTrailingSlash(fi.DirectoryName) & Settings.FormName.Trim & "_files\"
                Process.Start("explorer.exe", """" & sFullImagePath.TrimEnd("\"c) & """")
            ElseIf Settings.ScannerModel.Trim = "Document - Import" Then
                Process.Start("explorer.exe", """" & Settings.ImportPath.TrimEnd("\"c) & """")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the saved key image in the page viewer by pointing the shared ImageFolder, Year and
    ''' ExtraKeys globals at it while the modal dialog is open.
    ''' </summary>
    Private Sub lvwANSKEY_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AnswerKeyList.MouseDoubleClick
        Dim strImageOutputPath As String = Settings.ImageFolder
        Dim strCurrentDatabase As String = ClassInfo.Year
        Try
            If Questions.Remark.Trim <> "" Then

                Dim fi As New IO.FileInfo(Questions.Remark.Trim)
                If fi IsNot Nothing Then
                    Settings.ImageFolder = EnsureTrailingSlash(fi.DirectoryName)
                    ClassInfo.Year = ""
                    ClassInfo.ExtraKeys(0) = fi.Name
                    ClassInfo.ExtraKeys(1) = ""
                    My.Forms.PageViewerForm.ShowDialog(Me)
                End If
            Else
                MessageBox.Show("Image file path is blank.")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Runs even after an error or a blank path: the viewer's default instance is disposed
            ' and cleared so the next access builds a new one, the saved folder and year are
            ' restored, and both extra keys are emptied.
            My.Forms.PageViewerForm.Dispose()
            My.Forms.PageViewerForm = Nothing
            Settings.ImageFolder = strImageOutputPath
            ClassInfo.Year = strCurrentDatabase
            ClassInfo.ExtraKeys(0) = ""
            ClassInfo.ExtraKeys(1) = ""
        End Try
    End Sub

#End Region

End Class
