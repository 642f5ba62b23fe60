' Runs an OMR scanning session through a ScanningManager and shows each accepted sheet as a row in
' a list view. Loading sizes the shared MainModule.ExamDetails arrays and builds the columns, and
' ScanNow clears old data and image files before starting the scan through the
' ScannerConfigMapper. For each sheet, OnSheetAtPrintHead decodes and validates the partial record
' and stores any error text in ExamDetails.Subtitle; XPrint copies PrintText onto the sheet;
' OnDocComplete then adds a row or shows a rejection dialog. SessionComplete moves the images to
' TempFolder under new names, and Save or Close hands the rows to SaveRecordSTA.
Imports System.IO
Imports ScanToolsPlusLink

Public Class ScanForm6

#Region " Constant "


    Private Const cImageBound As Boolean = True
    Private Const cImageUnmanageBound As Boolean = False
#End Region

#Region " Class Level Variables "

    '*** Class

    Private cDATA As New ScannerConfigMapper
    ''' <summary>
    ''' Decodes OMR buffers, validates sheets, builds image names and saves the list view rows.
    ''' </summary>
    Private clsDOC As New OmrFormProcessor

#End Region

#Region " Property Variable Definition "
    ''' <summary>
    ''' Created in Load with the license key; its events drive the per-sheet handlers below.
    ''' </summary>
    Private WithEvents mySCMgr As ScanToolsPlusLink.ScanningManager

#End Region

#Region " Form Level Event Handler "

    Private Sub frmScan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Paper As String = ""


        ' Upper bound MaxQuestionsPerForm, because OnDocComplete reads indices 1 to
        ' MaxQuestionsPerForm; index 0 is not read here.
        ReDim MainModule.ExamDetails.Subjects(MainModule.Settings.MaxQuestionsPerForm)

        ' OnDocComplete reads only indices 1 and 2, the two page image names.
        ReDim MainModule.ExamDetails.Teachers(2)

        ' Set back to True only after a save from the Save or Close button.
        MainModule.IsFirstRun = False


        mySCMgr = New ScanToolsPlusLink.ScanningManager()
        mySCMgr.License = MainModule.Settings.ProductKey


        ' Codes "1" and "2" get a "Paper " prefix and any other code is shown as it is, so code
        ' "2" with title "Maths" gives "Maths   ( Paper 2 )".
        If MainModule.ClassInfo.Code = "1" Or MainModule.ClassInfo.Code = "2" Then
            Paper = "Paper " & MainModule.ClassInfo.Code
        Else
            Paper = MainModule.ClassInfo.Code
        End If
        SessionNameLabel.Text = MainModule.ClassInfo.Title & Space(3) & "( " & Paper & " )"

        LoadLVHeader()
    End Sub

    Private Sub frmScan_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        mySCMgr.Quit()
        mySCMgr = Nothing
        cDATA = Nothing
        clsDOC = Nothing
        MyBase.Dispose()
    End Sub

#End Region

#Region " Control Level Event Handler "

    Private Sub btnSCAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanButton.Click
        ScanNow()
    End Sub

    Private Sub btnDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        DeleteRecord()
    End Sub

    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        clsDOC.SaveRecordSTA(Me)
        MainModule.IsFirstRun = True
    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Close saves only when rows exist, while the Save button saves even an empty list.
        If ScanListView.Items.Count > 0 Then
            clsDOC.SaveRecordSTA(Me)
            MainModule.IsFirstRun = True
        End If
        Me.Close()
    End Sub

#End Region

#Region " Function Procedure "

    ''' <summary>
    ''' Column layout: 0 Employee No., 1 Foreign No., 2 Paper No., 3 Form No., 4 to
    ''' MaxQuestionsPerForm+3 questions, then the two page image columns, then Scan Time.
    ''' OnDocComplete adds sub-items in this same order, and DeleteRecord and SessionComplete rely
    ''' on these indices.
    ''' </summary>
    Private Sub LoadLVHeader()
        Dim lvColLoop As Short

        With ScanListView
            ' Hidden while the columns are rebuilt and shown again at the end.
            .Visible = False
            .Items.Clear()
            With .Columns
                .Clear()
                .Add("Employee No.", 100, HorizontalAlignment.Left)
                .Add("Foreign No.", 100, HorizontalAlignment.Left)
                .Add("Paper No.", 88, HorizontalAlignment.Center)
                .Add("Form No.", 85, HorizontalAlignment.Left)

                For lvColLoop = 1 To MainModule.Settings.MaxQuestionsPerForm
                    ' Questions beyond Questions.Pages still get a column, with zero width, so
                    ' indices stay fixed; with 10 allowed and 6 pages, Q7 to Q10 are hidden.
                    If lvColLoop <= MainModule.Questions.Pages Then
                        .Add("Q" & lvColLoop, 40, HorizontalAlignment.Center)
                    Else
                        .Add("Q" & lvColLoop, 0, HorizontalAlignment.Center)
                    End If


                Next

                .Add("Form Page 1", 0, HorizontalAlignment.Left)
                .Add("Form Page 2", 0, HorizontalAlignment.Left)
                .Add("Scan Time", 200, HorizontalAlignment.Left)
            End With
            .Visible = True
        End With
    End Sub


    Private Sub DeleteRecord()
        Dim lvItemCtr As Integer
        Dim lvItemLoop As Integer
        Dim fLoop As Short
        Dim lvitem As ListViewItem

        With ScanListView.Items
            If .Count > 0 Then
                If ScanListView.SelectedItems.Count > 0 Then
                    If MessageBox.Show("Are You Sure You Want To Delete The Selected Record(s) ?", _
                                "Delete Record", _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                        ' Image files are deleted in a first pass over the indices, before any row
                        ' is removed and the indices shift.
                        lvItemCtr = .Count - 1
                        For lvItemLoop = 0 To lvItemCtr
                            If .Item(lvItemLoop).Selected = True Then
                                For fLoop = 1 To 2
                                    ' Columns 0 to 3 are fixed, the question columns follow, and
                                    ' the Form Page 1 and 2 columns come next, at
                                    ' MaxQuestionsPerForm + 4 and + 5.
                                    If .Item(lvItemLoop).SubItems(fLoop + MainModule.Settings.MaxQuestionsPerForm + 3).Text.Trim.Length > 0 Then
                                        If File.Exists(MainModule.Settings.TempFolder & .Item(lvItemLoop).SubItems(fLoop + MainModule.Settings.MaxQuestionsPerForm + 3).Text.Trim & ".jpg") = True Then
                                            File.Delete(MainModule.Settings.TempFolder & .Item(lvItemLoop).SubItems(fLoop + MainModule.Settings.MaxQuestionsPerForm + 3).Text.Trim & ".jpg")
                                        End If
                                    End If
                                Next fLoop
                            End If
                        Next lvItemLoop

                        ' Rows are removed only after their images are gone from TempFolder.
                        For Each lvitem In ScanListView.SelectedItems
                            lvitem.Remove()
                        Next

                        If .Count > 0 Then
                            ' Reselects the focused row if one is left, so the next delete has a
                            ' selection.
                            If ScanListView.FocusedItem IsNot Nothing Then .Item(ScanListView.FocusedItem.Index).Selected = True
                        End If
                    End If
                Else
                    MsgBox("No Record(s) Selected !!!", MsgBoxStyle.Exclamation)
                End If
            End If
            ' The accepted count is reset to the rows left on every path, even when nothing was
            ' selected.
            AcceptedCountLabel.Text = .Count

        End With

    End Sub

    ''' <summary>
    ''' Turned off while a scan runs so no save, delete or close can happen in the middle of a
    ''' session.
    ''' </summary>
    Private Sub SetButtonState(ByVal pOnOff As Boolean)
        '****** Turn ON / OFF Related Button And Panel ********

        ScanButton.Enabled = pOnOff
        SaveButton.Enabled = pOnOff
        DeleteButton.Enabled = pOnOff
        CloseButton.Enabled = pOnOff
    End Sub

    Private Sub ScanNow()
        Dim FileSufix() As String = {".dat", ".ndx", ".tif"}
        Dim fSufix As String
        Dim fname As String


        '*** Initial COM & ActiveX Scanning Device To Use
        Try
            ' A new session for each scan; SessionComplete clears it again.
            MainModule.CurrentSession = New SessionInfoClass 'Create New Session Details


            mySCMgr.SetClientWindowHandle(Me.Handle)

            Call SetButtonState(False)
            mySCMgr.SetKernelErrorMode(0)

            With MainModule.Settings
                ' AppNumber is the base name of the scanner's data files deleted below.
                .AppNumber = ReadIni("STPLink83", "STPAppNum")


                '*** Initial Workspace Location

                cDATA.ScanInitialise(mySCMgr, MainModule.CurrentSession)

                ' Removes the .dat, .ndx and .tif files of the previous run, if present.
                For Each fSufix In FileSufix
                    If File.Exists(.DataFilesPath & .AppNumber & fSufix) Then
                        File.Delete(.DataFilesPath & .AppNumber & fSufix)
                    End If
                Next

                ' Every file in ImagePath is deleted, so images that SessionComplete did not move
                ' are lost at the next scan.
                If Directory.Exists(.ImagePath) Then
                    Dim TempFileExist() As String
                    TempFileExist = Directory.GetFiles(.ImagePath)

                    For Each fname In TempFileExist
                        If File.Exists(fname) Then
                            File.Delete(fname)
                        End If
                    Next
                End If

                ' Buttons come back here only when Scan returns 1; otherwise they stay off until
                ' SessionComplete or the error path enables them.
                If cDATA.Scan(mySCMgr) = 1 Then
                    Call SetButtonState(True)
                End If


            End With
        Catch ex As Exception
            ' Err.Description holds the message of the exception just caught.
            MessageBox.Show("Scan Error" & ControlChars.NewLine & Err.Description, _
            "Scan Error", _
            MessageBoxButtons.OK, _
            MessageBoxIcon.Error, _
            MessageBoxDefaultButton.Button1)
            ' Turns the buttons back on so the form is not left locked after a failed start.
            Call SetButtonState(True)
        End Try
    End Sub

    Private Sub mySCMgr_OnSheetAtPrintHead(ByVal oSHEET As ScanToolsPlusLink.SheetOutput) Handles mySCMgr.OnSheetAtPrintHead
        With clsDOC
            ' The buffer is cleared before the partial record is loaded, so fields from the
            ' previous sheet do not carry over.
            .InitOMRBuffer()
            MainModule.ExamDetails.PrintText = ""
            .AssignOMRBufferSTA(oSHEET.PartialDataRecordinNCSFormat)

            ' Subtitle is read later by OnDocComplete to accept or reject the same sheet, so it
            ' must be set here first.
            MainModule.ExamDetails.Subtitle = .ValidateDocSTA(Me)

            ' Only a valid sheet gets print text, and only when TransportPrinter is "1"; rejected
            ' sheets print nothing.
            If MainModule.ExamDetails.Subtitle = "" Then
                If ReadIni("SCANNER", "TransportPrinter") = "1" Then
                    MainModule.ExamDetails.PrintText = MainModule.ExamDetails.ClassName
                Else
                    MainModule.ExamDetails.PrintText = ""
                End If
            Else
                MainModule.ExamDetails.PrintText = ""
            End If
        End With
    End Sub

    Private Sub mySCMgr_OnDocComplete(ByVal oDOC As ScanToolsPlusLink.DocOutput) Handles mySCMgr.OnDocComplete
        Dim lvitem1 As ListViewItem
        Dim lvColLoop As Short


        ' An empty Subtitle means the sheet passed validation in OnSheetAtPrintHead.
        If MainModule.ExamDetails.Subtitle = "" Then

            '*** Assign OMR Data To Registered Array Record
            clsDOC.AssigOMRFormPageSTA(oDOC.DataRecordInNCSFormat)


            '***** Insert Scanned Image Path To Data Grid *****
            With ScanListView.Items


                ' Sub-items are added in the LoadLVHeader column order; adding or dropping one
                ' shifts every index used elsewhere.
                .Add(MainModule.ExamDetails.Note & "")
                lvitem1 = .Item(.Count - 1)
                lvitem1.SubItems.Add(MainModule.ExamDetails.Remark & "")
                lvitem1.SubItems.Add(MainModule.ExamDetails.ExamCode & "")
                ' The form number is padded to eight digits, so "123" gives "00000123"; text that
                ' Val reads as 0 gives "00000000".
                lvitem1.SubItems.Add(Format(Val(MainModule.ExamDetails.ClassName), "00000000") & "")

                '*** Slot Data Array ***

                For lvColLoop = 1 To MainModule.Settings.MaxQuestionsPerForm

                    lvitem1.SubItems.Add(MainModule.ExamDetails.Subjects(lvColLoop) & "")
                Next

                '*** Add Image File Into List Box ***
                lvitem1.SubItems.Add(MainModule.ExamDetails.Teachers(1))
                lvitem1.SubItems.Add(MainModule.ExamDetails.Teachers(2))
                lvitem1.SubItems.Add(Format(Now, "dd/MMM/yyyy HH:mm:ss")) '********** Scan Time
                ' Only the new row stays selected and focused, and it is scrolled into view.
                ScanListView.SelectedItems.Clear()
                lvitem1.Selected = True
                lvitem1.Focused = True
                lvitem1.EnsureVisible()

                AcceptedCountLabel.Text = Val(AcceptedCountLabel.Text) + 1


            End With
        Else
            ' Rejected sheets only raise this count; no row is added, and no image is recorded for
            ' them.
            RejectedCountLabel.Text = Val(RejectedCountLabel.Text) + 1

            ' The dialog is modal, so scan events on this form are handled only after the operator
            ' closes it.
            Dim frmErr As New ScanErrorForm2
            With frmErr
                .MessageBox.Text = "Form No.     : " & MainModule.ExamDetails.ClassName & ControlChars.NewLine _
                      & "Employee No. : " & MainModule.ExamDetails.Note & ControlChars.NewLine _
                      & "Foreign No.  : " & MainModule.ExamDetails.Remark & ControlChars.NewLine _
                      & ControlChars.NewLine _
                      & "Scanned Form Has The Following Errors :- " & ControlChars.NewLine _
                      & ControlChars.NewLine _
                      & MainModule.ExamDetails.Subtitle & ControlChars.NewLine _
                      & "Form Rejected !!!"
                .ShowDialog()
            End With
            frmErr.Dispose()
            frmErr = Nothing
        End If


    End Sub

    Private Sub mySCMgr_SessionComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMgr.SessionComplete
        Dim frmMsg As New StatusForm
        Dim fName As String = ""
        Dim fNum As Short

        With ScanListView.Items
            '***** Processing Bar *****
            If .Count > 0 Then
                With frmMsg
                    .MessageLabel.Text = "Processing Form Images, Please Wait ....."
                    .Show()
                    .Refresh()
                End With
                '***** Move Image File From Temp Image To Actual File Path *****
                For r = 0 To .Count - 1
                    ' Handles both page image columns of each row.
                    For fNum = 1 To 2
                        fName = ""

                        ' The same image columns as in DeleteRecord.
                        If .Item(r).SubItems(fNum + MainModule.Settings.MaxQuestionsPerForm + 3).Text.Trim <> "" Then

                            ' Only entries of at most ten characters are renamed and moved; longer
                            ' ones are left unchanged.
                            If .Item(r).SubItems(fNum + MainModule.Settings.MaxQuestionsPerForm + 3).Text.Trim.Length <= 10 Then
                                ' The new name is built from the stored image name and the row's
                                ' Form No. column at index 3.
                                fName = clsDOC.RenameImageFNameSTA(.Item(r).SubItems(fNum + MainModule.Settings.MaxQuestionsPerForm + 3).Text, .Item(r).SubItems(3).Text).Trim()
                                If File.Exists(MainModule.Settings.ImagePath & fName & ".jpg") = True Then
                                    ' Copy with overwrite, then delete, moves the file into
                                    ' TempFolder and replaces any file of the same name there.
                                    File.Copy(MainModule.Settings.ImagePath & fName & ".jpg", MainModule.Settings.TempFolder & fName & ".jpg", True)
                                    File.Delete(MainModule.Settings.ImagePath & fName & ".jpg")
                                    ' The cell takes the new name only when the file was found, so
                                    ' DeleteRecord and the save work with the file in TempFolder.
                                    .Item(r).SubItems(fNum + MainModule.Settings.MaxQuestionsPerForm + 3).Text = fName
                                End If
                            End If
                        End If

                    Next fNum
                Next r
            End If
        End With

        ' Buttons are enabled again and the status form is closed even when no rows were processed
        ' and it was never shown.
        Call SetButtonState(True)
        frmMsg.Close()
        frmMsg = Nothing


        MainModule.CurrentSession = Nothing
    End Sub

    ''' <summary>
    ''' Puts the text chosen in OnSheetAtPrintHead on the sheet; that text is empty for rejected
    ''' sheets or when transport printing is off.
    ''' </summary>
    Private Sub mySCMGR_XPrint(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMgr.XPrint
        ScanEventArgs.Sheet.PrintString = MainModule.ExamDetails.PrintText
    End Sub

#End Region

End Class
