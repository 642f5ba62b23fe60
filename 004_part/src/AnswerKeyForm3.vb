' Answer-key setup form: it shows one row per question, holding an answer and four score columns,
' and saves the key through oANSKEY.SaveAnsKeySTA. Load and every save rebuild the list from
' MainModule.Questions. The user edits a range of rows with the answer and score boxes, and
' IsChanged records unsaved edits so Close can offer to save them. Scanning disables the Scan,
' Save and Close buttons, clears old data and image files and starts cANSKEY.Scan. Scanner events
' pass each sheet record to oANSKEY, validate the key at document end, save it and reload the
' list, and SessionComplete turns the buttons back on.
Option Strict Off
Option Explicit On

Imports ScanToolsPlusLink
Imports System.IO

Public Class AnswerKeyForm3
    Private Const TRUE_Renamed As Boolean = True
    Private Const FALSE_Renamed As Boolean = False
    ''' <summary>
    ''' The Set buttons turn this on and saving turns it off, and Close reads it to decide whether
    ''' to offer a save.
    ''' </summary>
    Private IsChanged As Boolean = False
    Private cANSKEY As New ScannerConfigMapper
    Private oANSKEY As New OmrFormProcessor
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses on the scanner events bind; it is created in Load
    ''' and quit in FormClosed.
    ''' </summary>
    Private WithEvents mySCMgr As ScanToolsPlusLink.ScanningManager

    ''' <summary>
    ''' The manager must exist before ScanNow uses it. Once ClassInfo.Code is above zero the paper
    ''' choice is locked; PaperNoText shows codes 1 and 2 as "Paper n", code 3 as "Others" and any
    ''' other code as blank.
    ''' </summary>
    Private Sub frmAnsKey_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        mySCMgr = New ScanToolsPlusLink.ScanningManager
        mySCMgr.License = MainModule.Settings.ProductKey
        SessionLabel.Text = MainModule.ClassInfo.Title
        PaperCombo.Text = PaperNoText(MainModule.ClassInfo.Code)
        If MainModule.ClassInfo.Code > 0 Then PaperCombo.Enabled = False
        LoadLVAnsKey()
        MainModule.IsFirstRun = False

    End Sub

    ''' <summary>
    ''' The scanner manager is quit before the references are released, and Dispose is called
    ''' explicitly.
    ''' </summary>
    Private Sub frmAnsKey_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        mySCMgr.Quit()
        mySCMgr = Nothing
        cANSKEY = Nothing
        oANSKEY = Nothing
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' A blank paper choice only shows a warning and never starts a scan.
    ''' </summary>
    Private Sub btnSCAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanButton.Click
        If PaperCombo.Text.Trim <> "" Then
            ScanNow()
        Else
            MsgBox("Paper Number Not Selected !!!", vbExclamation)
        End If
    End Sub

    ''' <summary>
    ''' Maps the combo text back to ClassInfo.Code before saving, the reverse of PaperNoText. Blank
    ''' gives 0, "Paper 2" gives 2, and any other text gives 3. The list is then reloaded from the
    ''' saved source.
    ''' </summary>
    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        With MainModule.ClassInfo
            If PaperCombo.Text.Trim = "" Then
                .Code = CStr(0)
            ElseIf Microsoft.VisualBasic.Left(PaperCombo.Text, 5) = "Paper" Then
                ' Only the last character is read, so this mapping works for single-digit paper
                ' numbers only.
                .Code = CStr(Val(Microsoft.VisualBasic.Right(PaperCombo.Text, 1)))
            Else
                .Code = CStr(3)
            End If
        End With
        oANSKEY.SaveAnsKeySTA(Me, TRUE_Renamed)
        LoadLVAnsKey()
        IsChanged = False
        MainModule.IsFirstRun = True
    End Sub

    ''' <summary>
    ''' The save here passes False where the Save button passes True, and the list is not reloaded
    ''' because the form closes straight after.
    ''' </summary>
    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        If IsChanged = True Then
            If MessageBox.Show("There Are Changes Made To The Answer Key, " + vbCrLf + _
                               vbCrLf + "Do You Want To <SAVE> Before Exit ?", _
                               "Answer Key Setup", _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                With MainModule.ClassInfo
                    If PaperCombo.Text.Trim = "" Then
                        .Code = CStr(0)
                    ElseIf Microsoft.VisualBasic.Left(PaperCombo.Text, 5) = "Paper" Then
                        .Code = CStr(Val(Microsoft.VisualBasic.Right(PaperCombo.Text, 1)))
                    Else
                        .Code = CStr(3)
                    End If
                End With
                oANSKEY.SaveAnsKeySTA(Me, FALSE_Renamed)
                IsChanged = False
                MainModule.IsFirstRun = True
            End If
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes the upper-cased answer to every row from the From question to the To question,
    ''' inclusive; row index is question number minus one. An invalid answer restores the box from
    ''' the focused row instead.
    ''' </summary>
    Private Sub btnSETANS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetAnswerButton.Click
        With AnswerList.Items
            If .Count > 0 Then
                If ValidAnswer() = True Then
                    For iLoop As Short = Val(FromQuestionCombo.Text) To Val(ToQuestionCombo.Text)
                        .Item(iLoop - 1).SubItems(1).Text = UCase(Trim(AnswerBox.Text))
                    Next iLoop
                    IsChanged = TRUE_Renamed
                    MainModule.IsFirstRun = True
                Else
                    AnswerBox.Text = AnswerList.FocusedItem.SubItems(1).Text
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' After the correct score is written, the maximum is recomputed as the sum of column 2 over
    ''' all rows, skipping blanks; scores 2, 2 and blank give "Maximum Score : 4".
    ''' </summary>
    Private Sub btnSETC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetCorrectButton.Click
        Dim ScoreTally As Single = 0
        SetValue(CorrectBox, 2)
        For iLoop As Short = 0 To AnswerList.Items.Count - 1
            If AnswerList.Items.Item(iLoop).SubItems(2).Text.Trim <> "" Then ScoreTally += Val(AnswerList.Items.Item(iLoop).SubItems(2).Text)
        Next iLoop
        MaxScoreLabel.Text = "Maximum Score : " + CStr(ScoreTally)
    End Sub

    ''' <summary>
    ''' Wrong, multiple and blank scores go to columns 3, 4 and 5 and do not change the maximum
    ''' score.
    ''' </summary>
    Private Sub btnSETW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetWrongButton.Click
        SetValue(WrongBox, 3)
    End Sub

    Private Sub btnSETM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetMultipleButton.Click
        SetValue(MultipleBox, 4)
    End Sub

    Private Sub btnSETB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetBlankButton.Click
        SetValue(BlankBox, 5)
    End Sub

    ''' <summary>
    ''' Click, KeyDown and KeyUp all resync the input boxes, so moving between rows with the arrow
    ''' keys updates them as well.
    ''' </summary>
    Private Sub lvwANSKEY_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AnswerList.MouseClick
        RefreshInputBox()
    End Sub
    Private Sub lvwANSKEY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnswerList.KeyDown
        RefreshInputBox()
    End Sub
    Private Sub lvwANSKEY_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles AnswerList.KeyUp
        RefreshInputBox()
    End Sub
    ''' <summary>
    ''' dBAssignAnsKey fills MainModule.Questions first. Its arrays start at 1 and the list at 0, so
    ''' question n becomes row n-1, with ScoreA to ScoreD in columns 2 to 5. When Pages is 0 the
    ''' list keeps its previous contents.
    ''' </summary>
    Private Sub LoadLVAnsKey()
        Dim ScoreTally As Single = 0
        MainModule.PrintEngineInstance.dBAssignAnsKey()
        If MainModule.Questions.Pages > 0 Then
            With AnswerList.Items

                .Clear()
                FromQuestionCombo.Items.Clear()
                ToQuestionCombo.Items.Clear()
                For ILOOP As Short = 1 To MainModule.Questions.Pages
                    .Add(CStr(MainModule.Questions.Ids(ILOOP)))
                    With .Item(ILOOP - 1).SubItems
                        .Add(MainModule.Questions.LabelList(ILOOP))
                        .Add(CStr(MainModule.Questions.ScoreA(ILOOP)))
                        .Add(CStr(MainModule.Questions.ScoreB(ILOOP)))
                        .Add(CStr(MainModule.Questions.ScoreC(ILOOP)))
                        .Add(CStr(MainModule.Questions.ScoreD(ILOOP)))
                        FromQuestionCombo.Items.Add(ILOOP)
                        ToQuestionCombo.Items.Add(ILOOP)
                    End With
                Next ILOOP
                ' Focusing the first row gives AnswerList.FocusedItem a value for the reads below.
                .Item(0).Selected = True
                .Item(0).Focused = True
                ' Same blank-skipping total as in btnSETC_Click.
                For ILOOP As Short = 0 To .Count - 1
                    If .Item(ILOOP).SubItems(2).Text.Trim <> "" Then ScoreTally += Val(.Item(ILOOP).SubItems(2).Text)
                Next ILOOP
                MaxScoreLabel.Text = "Maximum Score : " + CStr(ScoreTally)
            End With
            FromQuestionCombo.Text = 1
            ToQuestionCombo.Text = 1
            With AnswerList.FocusedItem
                Me.AnswerBox.Text = .SubItems(1).Text
                Me.CorrectBox.Text = .SubItems(2).Text
                Me.WrongBox.Text = .SubItems(3).Text
                Me.MultipleBox.Text = .SubItems(4).Text
                Me.BlankBox.Text = .SubItems(5).Text
            End With
        End If
    End Sub
    ''' <summary>
    ''' Returns "Paper 1", "Paper 2" or "Others" for 1, 2 or 3, and an empty string for any other
    ''' index.
    ''' </summary>
    Private Function PaperNoText(ByVal Index As Short) As String
        PaperNoText = ""
        Select Case Index
            Case 1 To 2 : PaperNoText = "Paper " & CStr(Index)
            Case 3 : PaperNoText = "Others"
        End Select
    End Function

    ''' <summary>
    ''' Only A, B or C pass, after trimming and upper-casing: " b" becomes "B" and is accepted,
    ''' while "D" raises an out-of-range warning.
    ''' </summary>
    Private Function ValidAnswer() As Boolean
        ValidAnswer = True
        Dim _ErrMsg As String = ""
        Dim _Answer As String = UCase(Trim(AnswerBox.Text))
        If _Answer = "" Then
            _ErrMsg += "Answer Cannot Be Blank !!!"
        ElseIf _Answer <> "A" And _Answer <> "B" And _Answer <> "C" Then
            _ErrMsg += "Answer (" & _Answer & ") Is Out of Range !!!"
        End If

        If _ErrMsg <> "" Then
            MessageBox.Show(_ErrMsg, _
                            "Answer Key Setup", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning, _
                            MessageBoxDefaultButton.Button1)
            ValidAnswer = False
        End If

    End Function
    ''' <summary>
    ''' Copies the focused row into both range combos and the value boxes, so the next Set action
    ''' applies to that row alone.
    ''' </summary>
    Private Sub RefreshInputBox()
        With AnswerList
            If .Items.Count > 0 Then
                With .FocusedItem
                    FromQuestionCombo.Text = .Text
                    ToQuestionCombo.Text = .Text
                    Me.AnswerBox.Text = .SubItems(1).Text
                    Me.CorrectBox.Text = .SubItems(2).Text
                    Me.WrongBox.Text = .SubItems(3).Text
                    Me.MultipleBox.Text = .SubItems(4).Text
                    Me.BlankBox.Text = .SubItems(5).Text
                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' The box text is normalised through Val, so "2.5x" becomes "2.5" and "abc" becomes "0". The
    ''' result is written to column pItemNo for each row in the range. If From is above To the loop
    ''' runs zero times, yet the form is still marked changed.
    ''' </summary>
    Private Sub SetValue(ByVal pTextBox As System.Windows.Forms.TextBox, ByVal pItemNo As Short)
        With AnswerList.Items
            If .Count > 0 Then
                For iLoop As Short = Val(FromQuestionCombo.Text) To Val(ToQuestionCombo.Text)
                    .Item(iLoop - 1).SubItems(pItemNo).Text = CStr(Val(pTextBox.Text))
                    pTextBox.Text = CStr(Val(pTextBox.Text))
                Next iLoop
                IsChanged = TRUE_Renamed
                MainModule.IsFirstRun = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' Scan, Save and Close are always switched together, which stops a save or close while a scan
    ''' is running.
    ''' </summary>
    Private Sub SetButtonState(ByVal pOnOff As Boolean)
        ScanButton.Enabled = pOnOff
        SaveButton.Enabled = pOnOff
        CloseButton.Enabled = pOnOff
    End Sub
#Region "Scanning"
    ''' <summary>
    ''' Steps run in order: new session, window handle, buttons off, app number from the INI,
    ''' initialise, delete old files, then Scan. A return of 1 turns the buttons back on at once;
    ''' otherwise they wait for SessionComplete. On an exception the buttons are turned back on.
    ''' </summary>
    Private Sub ScanNow()
        Dim _SysFiles() As String = {".dat", ".ndx", ".tif"}
        Try
            MainModule.CurrentSession = New ScanToolsPlusLink.SessionInfo
            mySCMgr.SetClientWindowHandle(Me.Handle.ToInt32)

            SetButtonState(False)
            mySCMgr.SetKernelErrorMode(0)
            With MainModule.Settings
                .AppNumber = MainModule.ReadIni("STPLink83", "STPAppNum")
                cANSKEY.ScanInitialise(mySCMgr, MainModule.CurrentSession)
                For iLoop As Short = 0 To 2
                    ' Each path is the data path joined directly with the app number and the
                    ' extension, so DataFilesPath must already end with a separator.
                    If File.Exists(.DataFilesPath + .AppNumber + _SysFiles(iLoop)) Then File.Delete(.DataFilesPath + .AppNumber + _SysFiles(iLoop))
                Next iLoop
                If Directory.Exists(.ImagePath) Then
                    ' Every file in ImagePath is deleted, whatever its extension.
                    For Each _TiffFile As String In Directory.GetFiles(.ImagePath)
                        If File.Exists(_TiffFile) Then File.Delete(_TiffFile)
                    Next
                End If
                If cANSKEY.Scan(mySCMgr) = 1 Then
                    SetButtonState(TRUE_Renamed)
                End If
            End With
        Catch Ex As Exception
            MessageBox.Show("Scan Error" + vbCrLf + Err.Description, _
                            "Scan Error", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, _
                            MessageBoxDefaultButton.Button1)
            SetButtonState(TRUE_Renamed)
        End Try
    End Sub

    ''' <summary>
    ''' Each sheet's partial record, in NCS format, is handed to oANSKEY as it reaches the print
    ''' head.
    ''' </summary>
    Private Sub mySCMgr_OnSheetAtPrintHead(ByVal oSHEET As ScanToolsPlusLink.SheetOutput) Handles mySCMgr.OnSheetAtPrintHead
        oANSKEY.AssignOMRAnsKeySTA(oSHEET.PartialDataRecordinNCSFormat)
    End Sub

    ''' <summary>
    ''' Blanking the print string means nothing is printed on the sheet.
    ''' </summary>
    Private Sub mySCMGR_XPrint(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMgr.XPrint
        ScanEventArgs.Sheet.PrintString = ""
    End Sub

    ''' <summary>
    ''' ValidateAnsKeySTA returns error text into Questions.Subject. Text that is not empty rejects
    ''' the form and shows the errors in ScanErrorForm2; empty text lets the key be committed.
    ''' </summary>
    Private Sub mySCMgr_DocComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMgr.DocComplete
        MainModule.Questions.Subject = oANSKEY.ValidateAnsKeySTA(Me)
        If MainModule.Questions.Subject <> "" Then
            With New ScanErrorForm2
                .MessageBox.Text = vbCrLf + "Answer Key Form Has The Following Errors :- " + vbCrLf + vbCrLf + MainModule.Questions.Subject + vbCrLf + "Form Rejected !!!"
                .ShowDialog()
            End With
        Else
            Dim DataCommitted As Boolean = False
            With AnswerList.Items
                ' The overwrite prompt appears only when a key already exists for Total.
                ' Answering No leaves the list and the database untouched.
                If MainModule.PrintEngineInstance.AnsKeyExist(MainModule.ClassInfo.Total) Then
                    If MessageBox.Show("Answer Key Exist In Database." + vbCrLf + vbCrLf + _
                                       "Do You Want To Overwrite ?", _
                                       "Answer Key Setup", _
                                       MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Question, _
                                       MessageBoxDefaultButton.Button1, _
                                       0, _
                                       False) = Windows.Forms.DialogResult.Yes Then
                        DataCommitted = True
                    End If
                Else
                    DataCommitted = True
                End If

                If DataCommitted Then
                    .Clear()
                    ' This loop is bounded by Rows (the scanned key), while LoadLVAnsKey uses
                    ' Questions.Pages.
                    For ILoop As Short = 1 To MainModule.Questions.Rows
                        .Add(CStr(MainModule.Questions.Ids(ILoop)))
                        ' .Count - 1 addresses the row just added.
                        With .Item(.Count - 1).SubItems
                            .Add(MainModule.Questions.LabelList(ILoop))
                            .Add(CStr(MainModule.Questions.ScoreA(ILoop)))
                            .Add(CStr(MainModule.Questions.ScoreB(ILoop)))
                            .Add(CStr(MainModule.Questions.ScoreC(ILoop)))
                            .Add(CStr(MainModule.Questions.ScoreD(ILoop)))
                        End With
                    Next ILoop
                    ' Focusing the first row before saving leaves a focused item for the later
                    ' RefreshInputBox.
                    .Item(0).Selected = True
                    .Item(0).Focused = True
                    oANSKEY.SaveAnsKeySTA(Me, FALSE_Renamed)
                    ' LoadLVAnsKey clears and rebuilds the list again when Questions.Pages is
                    ' above zero, so the rows added above are replaced after the save.
                    LoadLVAnsKey()
                    MainModule.IsFirstRun = True
                End If

            End With

            ' This runs even when the overwrite was declined, so the boxes match whatever row is
            ' focused.
            Call RefreshInputBox()
        End If
        Me.Focus()
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Ends the scan begun in ScanNow: the buttons come back on and the session created there is
    ''' released.
    ''' </summary>
    Private Sub mySCMgr_SessionComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMgr.SessionComplete
        SetButtonState(TRUE_Renamed)
        MainModule.CurrentSession = Nothing
    End Sub
#End Region

End Class
