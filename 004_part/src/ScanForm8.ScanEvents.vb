' Handles scanner events for a form that gathers scanned answer pages into ScanGrid and then
' checks and saves them. OnDocComplete adds one row per page: status, class, band, student number,
' name, the answers, two image names and a timestamp. It turns problem cells pink and appends
' messages to ExamDetails.Subtitle. SessionComplete then moves the image files named in the two
' image columns from ImagePath to TempFolder and writes the renamed names back into the grid.
' btnCLOSE_CHECKING walks the rows, shows each page image from TempFolder through LoadFormPage,
' stops at rows the user must still deal with, and calls SaveRecord when none stop it.
Imports System.Data.OleDb

Imports ScanToolsPlusLink


Partial Public Class ScanForm8
    Inherits Form


    ''' <summary>
    ''' Runs once for each completed page. It adds one grid row, marks problem cells pink, sets the
    ''' status to "ERROR" where needed and appends messages to ExamDetails.Subtitle.
    ''' </summary>
    Private Sub mySCMgr_OnDocComplete(ByVal oDOC As ScanToolsPlusLink.DocOutput) Handles Scanner.OnDocComplete
        ' StudNo is the key passed to GetStudClass and GetClassName to look up this page's class
        ' and class name.
        Dim StudNo As String
        Dim tmpBand As String
        Dim CurrStudentClass As String = ""

        Try
            WriteDebugLog("+ frmSScanPro:  mySCMgr_OnDocComplete: ~")

            If Not oDOC Is Nothing Then
                ' The raw record goes to ResultStore only when a document was passed. The
                ' ExamDetails fields below are read either way.
                ResultStore.AssigOMRFormPage(oDOC.DataRecordInNCSFormat)
            End If

            ' Both tests together cover every Subtitle value, so each completed page reaches the
            ' row-building code.
            If (ExamDetails.Subtitle = "") Or (ExamDetails.Subtitle <> "") Then

                StudNo = ExamDetails.Name
                ' The band text is swapped for its name from GetBandName only when it is
                ' non-empty, so a blank band stays blank in column 2.
                tmpBand = ExamDetails.FirstName

                If (tmpBand <> "") Then
                    ExamDetails.FirstName = GetBandName(tmpBand)
                End If
                With ScanGrid
                    Dim i As Integer
                    .Rows.Add()
                    ' The row just added is the last one, so i is its index for every cell write
                    ' below.
                    i = .Rows.Count - 1
                    ' The grid layout is: column 0 status, 1 class, 2 band, 3 student number, 4
                    ' student name, 5 onward the answers, then two image-name columns and a
                    ' timestamp column placed from RetryCount.
                    .Item(0, i).Value = ExamDetails.Status
                    .Item(1, i).Value = GetStudClass(StudNo) & ""
                    .Item(2, i).Value = ExamDetails.FirstName & ""
                    'Allow class number with * # or space or alphabet
                    .Item(3, i).Value = ExamDetails.YearText & ""
                    ' Mid takes the class name from its sixth character on, and Trim removes the
                    ' spaces around it. For example, "ABCDE 3A" gives " 3A", which becomes "3A".
                    .Item(4, i).Value = ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, Mid(GetClassName(StudNo), 6).Trim) & ""

                    Dim bFlag As Boolean
                    Dim iFlag As Integer

                    ' There is one column for each of the questionCount answers, so answer 1 lands
                    ' in column 5.
                    For j As Int16 = 1 To questionCount
                        '4 predefined column (Add/bar/band/class) prior to mark code
                        .Item(j + 4, i).Value = ExamDetails.Subjects(j) & ""

                        ' Only the first Pages answers are checked. A space or "*"
                        ' there turns the answer cell and the status cell pink and sets the status
                        ' to "ERROR".
                        If (j <= Questions.Pages) Then
                            If (ExamDetails.Subjects(j) = " ") Or (ExamDetails.Subjects(j) = "*") Then
                                .Item(j + 4, i).Style.BackColor = Color.Pink
                                .Item(0, i).Style.BackColor = Color.Pink
                                .Item(0, i).Value = "ERROR"
                            End If
                        End If
                    Next

                    ' This is the same class value written to column 1, kept so the duplicate and
                    ' list checks below compare against it.
                    CurrStudentClass = GetStudClass(StudNo)

                    ' A number reported by StudentNoExist, or a blank number, only turns the
                    ' number cell pink. Neither of these two checks changes the status to "ERROR".
                    If StudentNoExist(CurrStudentClass, ExamDetails.YearText) Then
                        .Item(3, i).Style.BackColor = Color.Pink
                    End If
                    If ExamDetails.YearText = "" Then
                        .Item(3, i).Style.BackColor = Color.Pink
                    End If
                    bFlag = False
                    iFlag = 0
                    If PrintCheck.Checked = False Then
                        For b As Integer = 0 To i
                            ' Every row from 0 to i is compared, including the new row, so a
                            ' number seen once only matches itself and sets iFlag. Each later
                            ' match adds a message to Subtitle and turns both that row and the
                            ' first match pink. Class and number are joined with no separator
                            ' before comparing. The check is skipped when PrintCheck is ticked.
                            If ((.Item(1, b).Value + .Item(3, b).Value) = CurrStudentClass & ExamDetails.YearText) And bFlag = False Then
                                iFlag = b
                                bFlag = True
                            ElseIf ((.Item(1, b).Value + .Item(3, b).Value) = CurrStudentClass & ExamDetails.YearText) And bFlag = True Then
                                ' For example, if rows 0 and 2 both hold class "3A" and number
                                ' "12", then adding row 2 sets iFlag to 0 at b = 0. At b = 2 it
                                ' adds this message and turns column 3 pink in rows 2 and 0.
                                ExamDetails.Subtitle &= "- Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, CurrStudentClass) & vbCrLf & "- " & _
                                                        "Student No. (" & ExamDetails.YearText & ") Exist In Current Scan Session" & _
                                                        vbCrLf
                                .Item(3, b).Style.BackColor = Color.Pink
                                .Item(3, iFlag).Style.BackColor = Color.Pink
                            End If
                        Next
                    End If

                    ' Class type "C" checks the number against one student list by year and batch.
                    ' Type "S" also passes the class. Any other type skips the list check.
                    If ClassInfo.ClassType = "C" Then
                        If Not ScanControl.StudentNoExistInStudList(ExamDetails.YearText, ExamDetails.BatchText) Then
                            ExamDetails.Subtitle &= "- Student No. (" & ExamDetails.YearText & ") Does Not Exist In Student List!" & vbCrLf
                            .Item(3, i).Style.BackColor = Color.Pink
                            .Item(0, i).Value = "ERROR"
                        End If
                    ElseIf ClassInfo.ClassType = "S" Then
                        LogMessage("+ frmSScanPro: OnDocComplete:" & vbCrLf)
                        If Not ScanControl.StudentNoExistInEStudList(ExamDetails.YearText, ExamDetails.BatchText, CurrStudentClass) Then
                            ExamDetails.Subtitle &= "- Student No. (" & ExamDetails.YearText & ") Does Not Exist In Student List." & vbCrLf
                            .Item(3, i).Style.BackColor = Color.Pink
                            .Item(0, i).Value = "ERROR"
                        End If
                    End If

                    ' RetryCount fixes the tail columns. Page j's image name goes to RetryCount-3+j
                    ' (page 1 to RetryCount-2, page 2 to RetryCount-1), with Address in front when
                    ' the name is non-empty and one is set. RetryCount gets the timestamp.
                    For j As Int16 = 1 To 2
                        ' Only a non-blank name gets Address in front. A blank or all-space name
                        ' is copied exactly as it is.
                        If ExamDetails.Teachers(j).Trim <> "" Then
                            If ExamDetails.Address <> "" Then
                                .Item(RetryCount - 3 + j, i).Value = ExamDetails.Address & ExamDetails.Teachers(j) & ""
                            Else
                                .Item(RetryCount - 3 + j, i).Value = ExamDetails.Teachers(j) & ""
                            End If
                        Else
                            .Item(RetryCount - 3 + j, i).Value = ExamDetails.Teachers(j) & ""
                        End If
                    Next


                    ' The timestamp is written as hour:minute:second followed by day/month/year.
                    .Item(RetryCount, i).Value = Format(ExamDetails.StartDate, "HH:mm:ss dd/MM/yyyy").ToString

                    .ClearSelection()

                End With

                With CountLabel
                    ' Val turns blank or non-numeric text into 0, so the counter of recognised
                    ' pages starts at 1.
                    .Text = Val(.Text) + 1
                    ' Once any row exists, the type can no longer be changed for this session.
                    If ScanGrid.Rows.Count > 0 Then TypeCombo.Enabled = False
                End With

                ' The page box and preview are reset so the next page starts from a blank view.
                PageTextBox.Text = ""
                PageTextBox.BackColor = Color.White
                PreviewBox.Image = Nothing
                PreviewBox.Refresh()

            Else 'page not recognized
                With HeaderLabel
                    ' HeaderLabel counts pages that were not recognised. Each one also opens the
                    ' error form modally before focus returns here.
                    .Text = Val(.Text) + 1
                    ShowFormModal(My.Forms.ScanErrorForm)

                    Me.Focus()
                End With
            End If

        Catch ex As Exception
            Dim st As New StackTrace(True)
            st = New StackTrace(ex, True)
            ' Errors are logged and not rethrown, so a row added before the failure stays in the
            ' grid with whatever cells were already filled.
            WriteSupportLog("-@- frmSScanPro_mySCMgr_OnDocComplete, " & ex.Message)

            LogMessage("-@- frmSScanPro_mySCMgr_OnDocComplete, ", ex, True)
        End Try

        WriteDebugLog("+ mySCMgr_OnDocComplete: X")
    End Sub

    ''' <summary>
    ''' Moves each row's page images from ImagePath to TempFolder under their renamed
    ''' names, and writes the new name back into the cell.
    ''' </summary>
    Private Sub mySCMgr_SessionComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles Scanner.SessionComplete
        Dim i As Integer
        ' The status form stays on screen while the files are moved, and both the success path and
        ' the catch path close it.
        Dim frmIM As New StatusForm

        '****** Renaming image

        WriteDebugLog("+ frmSScanPro:mySCMgr_SessionComplete: ~")

        Try
            With ScanGrid
                ' i is the last row index; the loop below covers every row from 0 to i.
                i = ScanGrid.Rows.Count - 1

                If .Rows.Count > 0 Then

                    frmIM.MessageLabel.Text = "Processing Form Images, Please Wait ....."
                    frmIM.Show()

                    Dim imageStartCol As Integer
                    Dim imageEndCol As Integer


                    ' The column range comes from ScanControl.setColIdxOffSet, applied to
                    ' RetryCount - 2 and RetryCount - 1. These are the two image-name columns that
                    ' OnDocComplete fills.
                    imageStartCol = ScanControl.setColIdxOffSet(RetryCount - 2)
                    imageEndCol = ScanControl.setColIdxOffSet(RetryCount - 1)

                    For Row As Integer = 0 To i
                        Dim ImageSeqNo As String


                        ' The label shows the row's class from column 1, so the user can follow
                        ' progress row by row.
                        frmIM.MessageLabel.Text = "Processing Form Images, Please Wait ....." & .Item(1, Row).Value
                        frmIM.Refresh()


                        For Col As Int16 = imageStartCol To imageEndCol

                            ImageSeqNo = .Item(Col, Row).Value.Trim

                            If (ImageSeqNo <> "") Then
                                ' Only names shorter than 15 characters are renamed and moved.
                                ' Longer values and blank cells are left as they are.
                                If (ImageSeqNo.Length < 15) Then

                                    ImageSeqNo = ResultStore.RenameImageFName(ImageSeqNo).Trim

                                    ' The cell is rewritten only when the renamed file is found in
                                    ' ImagePath. Otherwise it keeps the name it had before
                                    ' renaming.
                                    If IO.File.Exists(Settings.ImagePath & ImageSeqNo & ".jpg") Then
                                        ' Copy with overwrite, then delete, moves the file even
                                        ' when a file of that name is already in TempFolder. If
                                        ' the copy throws, the delete does not run.
                                        IO.File.Copy(Settings.ImagePath & ImageSeqNo & ".jpg", Settings.TempFolder & ImageSeqNo & ".jpg", True)
                                        IO.File.Delete(Settings.ImagePath & ImageSeqNo & ".jpg")
                                        .Item(Col, Row).Value = ImageSeqNo
                                    End If

                                End If
                            End If


                        Next


                    Next


                End If
            End With
            ' After a short pause the buttons are re-enabled and CurrentSession is cleared. The
            ' catch block does the same, so a failed move also leaves the form usable.
            Sleep(200)

            SetButton(True)
            frmIM.Close()
            frmIM = Nothing
            CurrentSession = Nothing


        Catch ex As Exception

            SetButton(True)
            If frmIM IsNot Nothing Then
                frmIM.Close()
                frmIM = Nothing
            End If
            CurrentSession = Nothing

            Dim st As New StackTrace(True)
            st = New StackTrace(ex, True)
            WriteSupportLog("-@- frmSScanPro_mySCMgr_SessionComplete, " & ex.Message & " Line: " & st.GetFrame(0).GetFileLineNumber().ToString)
            LogMessage("-@- frmSScanPro:mySCMgr_SessionComplete, ")
            LogMessage("", ex, True)

        End Try

        WriteDebugLog("+ frmSScanPro:mySCMgr_SessionComplete:X")
    End Sub

    ''' <summary>
    ''' Shows each row's page and validates it. Returns False at the first row the user must still
    ''' fix, on an error, or when the save leaves rows unsaved. Otherwise it saves the batch and
    ''' returns True. With no rows it returns True without saving.
    ''' </summary>
    Private Function btnCLOSE_CHECKING() As Boolean
        ' btnRepeatFlg holds the row's status text ("ERROR", "AMENDED", "BYPASSED" or blank), and
        ' error_cell holds the message returned by ValidateStudentNo.
        Dim btnRepeatFlg As String
        Dim error_cell As String


        Dim CurrStudentNo As String = ""
        Dim ReturnPage As Boolean
        ' ReturnPage starts True, so an empty grid returns True without saving.
        ReturnPage = True


        WriteDebugLog("+ frmSScanPro:btnClose_Checking: ~")
        Try
            If ScanGrid.Rows.Count > 0 Then
                With ScanGrid
                    If .Rows.Count > 0 Then
                        For iRow As Integer = 0 To .Rows.Count - 1


                            ' currentRow is set before validating so that methods working on the
                            ' current row act on this one.
                            currentRow = ScanGrid.Rows(iRow)

                            LogMessage("+ 1.frmSScanPro: btnCLOSE_CHECKING:~ listview item 1: " & .Item(1, iRow).Value & " item 2. : " & .Item(3, iRow).Value)

                            'NOTE:: only existing user name is shown.
                            CurrStudentNo = ValidateListItemClicked(.Item(1, iRow).Value, .Item(3, iRow).Value, True, True)

                            ' The number returned by ValidateListItemClicked is shown in the page
                            ' box while the row is checked.
                            PageTextBox.Text = CurrStudentNo
                            PageTextBox.Refresh()

                            Dim keepGS As String
                            ' ImageFolder is pointed at TempFolder so LoadFormPage reads
                            ' the images moved there by SessionComplete. It is set back to its old
                            ' value straight after the load.
                            keepGS = Settings.ImageFolder

                            If (ScanGrid.SelectedRows Is Nothing = False) Then

                                Settings.ImageFolder = EnsureTrailingSlash(Settings.TempFolder)
                                Dim SelectedUiColIdx As Integer = ScanControl.setColIdxOffSet(RetryCount - 2)

                                ' ClassInfo is loaded with this row's number, class and page 1
                                ' image name. ExtraKeys(1) is emptied, which gives the array the
                                ' second entry that LoadFormPage(1) needs.
                                ClassInfo.Year = .Item(3, iRow).Value.Trim
                                ClassInfo.StdSuffix = .Item(1, iRow).Value.Trim

                                ClassInfo.ExtraKeys(0) = .Item(SelectedUiColIdx, iRow).Value.Trim
                                ClassInfo.ExtraKeys(1) = ""


                                LoadFormPage(1)
                                Settings.ImageFolder = keepGS
                            End If

                            LogMessage("+ 3.frmSSCanPro: btnClose_Checking: bef ValidateStudentNo:" & .Item(3, iRow).Value & _
                                              " Correct Class of this student num is " & .Item(1, iRow).Value)

                            'losing the class name  before call, hence passing class name value properly works"
                            btnRepeatFlg = .Item(0, iRow).Value
                            ' ValidateStudentNo returns a non-empty string when the number fails
                            ' its check for class type "S".
                            error_cell = ValidateStudentNo(.Item(3, iRow).Value, .Item(1, iRow).Value, "S")

                            ' This stop needs the number cell to be pink. A row marked "ERROR"
                            ' only because of a blank answer, with its number cell not pink, does
                            ' not stop here and goes on to the checks below.
                            If ((btnRepeatFlg = "ERROR") Or (error_cell <> "")) And .Item(3, iRow).Style.BackColor = Color.Pink Then

                                MessageBox.Show("Errors Found " & vbCrLf & _
                                                "Please clear the error row(s) in Pink by:--- " & vbCrLf & vbCrLf & _
                                                "-Bypass Blank & Multiple OR " & vbCrLf & _
                                                "-Delete the record(s) " & vbCrLf & vbCrLf & _
                                                "Batch will not save until all errors are cleared. " & vbCrLf & vbCrLf & _
                                                "Student No: " & _
                                                .Item(3, iRow).Value, "Error Alert", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Error)

                                LogMessage("4.MB:-frmSScanPro: btnCLOSE_CHECKING: Error Alert: Errors Found. Please clear the error row(s) in Pink by:-" & _
                                                  "Bypass Blank & Multiple OR -Delete the record(s). Batch will not save until all errors are cleared. Student No: " & _
                                                  .Item(3, iRow).Value & vbCrLf & "   STRFLAG :" & btnRepeatFlg & vbCrLf & "   S_ERR :  " & error_cell)

                                ReturnPage = False
                                ' The offending row is made current and selected before returning,
                                ' so the user lands on it.
                                ScanGrid.CurrentCell = ScanGrid.Item(1, iRow)
                                DGV_Select_Row()
                                Return ReturnPage

                            ElseIf (btnRepeatFlg = "AMENDED" Or btnRepeatFlg = "BYPASSED") And (.Item(4, iRow).Value.Trim = "" Or .Item(3, iRow).Value.Trim = "") And (ClassInfo.ClassType = "S") Then
                                MessageBox.Show("Student Number Error. " & vbCrLf & _
                                            "Student number Must be proper and Must be in the Student list to be accepted:: " & vbCrLf & _
                                            "Student No: " & .Item(3, iRow).Value, "Error Alert", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Error)

                                LogMessage("5.MB:-btnCLOSE_CHECKING: Student Number Error. " & vbCrLf & "Student number Must be proper and Must be in the Student list to be accepted " & vbCrLf & "Student No: " & .Item(3, iRow).Value)
                                ReturnPage = False
                                Return ReturnPage

                            ElseIf (((btnRepeatFlg = "AMENDED") Or (btnRepeatFlg = "BYPASSED") Or (btnRepeatFlg = "")) And (.Item(3, iRow).Style.BackColor) = Color.Pink) Then
                                LogMessage("+ 5.1.MB:-btnCLOSE_CHECKING:  ")

                                ' UseScanEdit only changes the wording of the Cancel choice, edit
                                ' or delete. Both choices lead to the same result.
                                If CBool(Settings.UseScanEdit) Then
                                    LogMessage("6.MB:-btnCLOSE_CHECKING: Record still with error(s), OK - to Bypass and Overwite this record, Cancel - to Edit the record" & vbCrLf & "Student No: " & _
                                            .Item(3, iRow).Value & "Error Alert")

                                    If MessageBox.Show("Record still with error(s), " & vbCrLf & _
                                                        "OK - to Bypass and Overwite this record " & vbCrLf & _
                                                        "Cancel - to Edit the record" & vbCrLf & _
                                                        "Student No: " & _
                                                            .Item(3, iRow).Value, "Error Alert", _
                                                            MessageBoxButtons.OKCancel, MessageBoxIcon.Question, _
                                                            MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel Then

                                        LogMessage("MB:->>Cancel")
                                        ReturnPage = False
                                        Return ReturnPage
                                    Else
                                        LogMessage("MB:->>OK")
                                    End If

                                Else
                                    LogMessage("7.MB:-btnCLOSE_CHECKING: Record still with error(s), OK - to Bypass and Overwite this record. Cancel - to review and Delete the record. Student No: " & .Item(3, iRow).Value)
                                    If MessageBox.Show("Record still with error(s), " & vbCrLf & _
                                                        "OK - to Bypass and Overwite this record " & vbCrLf & _
                                                        "Cancel - to review and Delete the record" & vbCrLf & _
                                                        "Student No: " & _
                                                        .Item(3, iRow).Value, "Error Alert", _
                                                        MessageBoxButtons.OKCancel, MessageBoxIcon.Question, _
                                                        MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel Then

                                        LogMessage("MB:->>Cancel")
                                        ReturnPage = False
                                        Return ReturnPage
                                    Else
                                        LogMessage("MB:->>OK")

                                    End If
                                End If

                            End If

                        Next
                    End If
                End With

                ' This part is reached only after every row passed or was accepted with OK.
                PreviewBox.Image = Nothing
                PreviewBox.Refresh()

                PageTextBox.Text = ""

                If (PageTextBox.BackColor = Color.Pink) Then PageTextBox.BackColor = Color.White
                PageTextBox.Refresh()
                ''**** Save data here ''''''
                SaveRecord()
                ' Rows left in the grid were not saved, so the form stays open with them.
                If ScanGrid.Rows.Count > 0 Then ReturnPage = False

                ' IsFirstRun is reset only after a save attempt. An empty grid leaves it
                ' unchanged.
                IsFirstRun = True
            End If

            Return ReturnPage

        Catch ex As Exception

            LogMessage("-@- frmSScanPro:btnClose_Checking: ExERROR: ")
            LogMessage("", ex, True)
            ' Any exception makes the check return False, so nothing is saved.
            ReturnPage = False

        End Try

        WriteDebugLog("+ frmSScanPro:btnClose_Checking: X")
        Return ReturnPage

    End Function


    Private Sub LoadFormPage(ByVal Index As Integer)
        ' The preview is cleared first, so a missing or unreadable file leaves it empty.
        PreviewBox.Image = Nothing
        Dim fileStream As IO.FileStream
        Dim tComma As String = ""

        ' For scanner models other than the two document modes, the default extension is ".jpg" or
        ' DefaultImage. The lines below set it again for any non-blank key.
        If (Settings.ScannerModel.Trim <> "Document - Scan") And (Settings.ScannerModel.Trim <> "Document - Import") Then
            If (Settings.DefaultImage.Trim = "") Then
                tComma = ".jpg"
            Else
                tComma = "." & Settings.DefaultImage.Trim
            End If
        End If
        Try
            ' Index is 1-based and reads ExtraKeys(Index - 1). The array must have more than Index
            ' entries, so Index 1 needs at least two.
            If (Index > 0) And (ClassInfo.ExtraKeys.Length > Index) Then
                With ClassInfo
                    If (.ExtraKeys(Index - 1).ToString.Trim <> "") Then
                        ' A key with a dot after its first character is used as it is. For any
                        ' other key, "." and DefaultImage are added. For example, "A12.jpg"
                        ' stays the same, and "A12" becomes "A12.png" when DefaultImage is
                        ' "png" (".jpg" when it is blank).
                        If (.ExtraKeys(Index - 1).IndexOf(".") > 0) Then tComma = ""
                        If (.ExtraKeys(Index - 1).IndexOf(".") < 1) Then tComma = If(Settings.DefaultImage.Trim = "", ".jpg", "." & Settings.DefaultImage.Trim)
                        If System.IO.File.Exists(Settings.ImageFolder & .ExtraKeys(Index - 1) & tComma) Then

                            fileStream = New IO.FileStream(Settings.ImageFolder & .ExtraKeys(Index - 1) & tComma, _
                                                         IO.FileMode.Open, IO.FileAccess.Read)

                            If fileStream.Length > 0 Then
                                ' Image.FromStream needs its stream to stay open for the life of
                                ' the image. Copying it into a new Bitmap lets the stream be
                                ' closed below.
                                PreviewBox.Image = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(fileStream))
                                Dim fi As New System.IO.FileInfo(Settings.ImageFolder & .ExtraKeys(Index - 1) & tComma)

                                ' The window title shows the student number from ClassInfo.Year
                                ' and the file's last write time as day/month/year and
                                ' hour:minute:second.
                                Me.Text = "Page Viewer - S/No. : " & ClassInfo.Year & "   " & _
                                "( Image Timestamp : " & Format(fi.LastWriteTime, "dd/MM/yyyy HH:mm:ss") & " )"


                                fi = Nothing
                            Else
                                ' A zero-length file shows a message instead of an image. The
                                ' stream is still closed below.
                                MessageBox.Show("Image file corrupted with file size is zero.")
                                LogMessage("MB:-LoadFormPage: Image file corrupted with file size is zero.")
                            End If

                            fileStream.Close()
                            fileStream.Dispose()
                            fileStream = Nothing

                        End If
                    End If
                End With

            End If
        Catch ex As Exception
            WriteSupportLog("-@- Load form image.." & ex.StackTrace.ToString)
            LogMessage("-@- LoadFormPage : Load form image..", ex, True)


            ' The error text includes the file path when the key exists. Otherwise it gives only
            ' the index and the folder.
            If ClassInfo.ExtraKeys(Index - 1) Is Nothing Then
                MessageBox.Show(Index.ToString & ".." & Settings.ImageFolder & ".." & ex.Message)
                LogMessage("MB:-@- LoadFormPage " & Index.ToString & ".." & Settings.ImageFolder & ".." & ex.Message)
            Else
                MessageBox.Show(Index.ToString & ".." & Settings.ImageFolder & ClassInfo.ExtraKeys(Index - 1) & tComma & ".." & ex.Message)
                LogMessage("MB:-@- LoadFormPage " & Index.ToString & ".." & Settings.ImageFolder & ClassInfo.ExtraKeys(Index - 1) & tComma & ".." & ex.Message)
            End If

        End Try

    End Sub


    ''' <summary>
    ''' In "Document - Scan" mode, Explorer opens the folder of ScanFilePath plus FormName and
    ''' "_files\". For example, C:\Scan\b.pdf with batch B7 opens C:\Scan\B7_files\. Other modes
    ''' only open ImportPath or do nothing.
    ''' </summary>
    Private Sub btnViewScan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewScanButton.Click
        LogMessage("frmSScanPro: btnViewScan clicked")
        Try
            If (Settings.ScannerModel.Trim = "Document - Scan") Then
                Dim ifiSelectedImage As New IO.FileInfo(Settings.ScanFilePath)
                Dim strViewPath As String

                strViewPath = EnsureTrailingSlash(ifiSelectedImage.DirectoryName) & Settings.FormName.Trim & "_files\"
                ' The trailing backslash is removed before the path is quoted, because a backslash
                ' just before a closing quote would escape that quote when the command line is
                ' parsed.
                System.Diagnostics.Process.Start("explorer.exe", """" & strViewPath.TrimEnd("\"c) & """")
            ElseIf (Settings.ScannerModel.Trim = "Document - Import") Then
                ' Import mode opens ImportPath itself, with the same trimming and quoting.
                System.Diagnostics.Process.Start("explorer.exe", """" & Settings.ImportPath.TrimEnd("\"c) & """")
            End If

        Catch ex As Exception
            WriteSupportLog("-@- frmSScanPro btnViewScan_Click, " & ex.Message & ".." & ex.StackTrace.ToString)
            LogMessage("btnViewScan:-@- frmSScanPro btnViewScan_Click, ", ex, True)
        End Try
    End Sub


End Class
