' Runs one scan or import session for the selected class or session and lists each accepted form
' in ScanListView until it is saved. Load sets fonts, the student number type in KeyComboBox and
' the list columns. The Scan button first checks STUDLIST for repeated register or NRIC numbers,
' then ScanNow imports CSV output from a document tool or drives the ScanningManager. Every path
' fills the shared MainModule.ExamDetails and ends in mySCMgr_OnDocComplete, which adds a row when
' Subtitle is empty and counts a reject otherwise. Save and Close pass the rows to
' formProcessor.SaveRecord.
Imports ADODB
Imports clsUtilities
Imports System.IO
Imports ScanToolsPlusLink

Public Class ScanForm
    Const SHOWTIMINGS As Boolean = True
    Const NO_TIMINGS As Boolean = False
    Public HardwareSettings As HardwareConfig
    ''' <summary>
    ''' Used only by the hardware branch of ScanNow: ScanInitialise prepares the manager for a new
    ''' session, and Scan starts it.
    ''' </summary>
    Dim configMapper As New ScannerConfigMapper
    ''' <summary>
    ''' Shared processor for the hardware events (XPrint, OnDocComplete, SessionComplete) and for
    ''' saving. The import and document scan loops in ScanNow use their own local OmrFormProcessor
    ''' instead.
    ''' </summary>
    Dim formProcessor As New OmrFormProcessor
    ''' <summary>
    ''' Declared WithEvents so that the manager's XPrint, OnDocComplete and SessionComplete events
    ''' reach the handlers below. It is created in Load and quit in FormClosed.
    ''' </summary>
    Private WithEvents mySCMgr As ScanningManager
    ''' <summary>
    ''' A new instance is created at the start of each import or document scan, so its header line
    ''' and skip flags do not carry over between runs.
    ''' </summary>
    Private WithEvents formImporter As OmrProcessor

    ''' <summary>
    ''' Running total of form files seen by every import or document scan since Load. The Rejected
    ''' label is computed as this total minus the Accepted count, so it covers all runs, not just
    ''' the latest.
    ''' </summary>
    Dim totalFormCount As Integer
    ''' <summary>
    ''' Read from Settings.Retries in Load and used only to choose a font band for the labels.
    ''' </summary>
    Dim fontScale As Integer
    ''' <summary>
    ''' True only when the INI value SCANNER/TransportPrinter is exactly "1". XPrint then builds a
    ''' print string for each sheet and assigns it to the sheet.
    ''' </summary>
    Dim usePrinter As Boolean

    ''' <summary>
    ''' Prepares the form before it is shown. Any exception is logged, and the steps after the
    ''' failing line are skipped, so the form can open half set up.
    ''' </summary>
    Private Sub frmScan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim studNoType As String = ""
        ' Subjects is sized so that indices 1 to MaxQuestionsPerForm exist for the answer loop in
        ' OnDocComplete. Teachers(2) gives slots 1 and 2 for the two page image names; slot 0 is
        ' not used here.
        ReDim MainModule.ExamDetails.Subjects(MainModule.Settings.MaxQuestionsPerForm)
        ReDim MainModule.ExamDetails.Teachers(2)
        Try
            MainModule.WriteDebugLog("+ frmScan:  Load: ~")
            MainModule.IsFirstRun = False
            ' The manager must exist before FormClosed runs. If Load fails before this line, Quit
            ' throws on Nothing there and the error is only logged.
            mySCMgr = New ScanningManagerClass()
            mySCMgr.License = MainModule.Settings.ProductKey
            ' Bands: 101 to 139 uses 12/11/10 point, 140 to 154 uses 10/9/8, and 155 or more uses
            ' 9/8/7. Anything else, including 100 or less, uses 12 point everywhere and leaves
            ' BypassGroupBox at its designer font. For example, 150 gives TitleLabel 10 point and
            ' SkipLabel 8 point.
            fontScale = MainModule.Settings.Retries

            If fontScale >= 101 And fontScale < 140 Then
                TitleLabel.Font = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
                StudNoTypeLabel.Font = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
                BypassGroupBox.Font = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
                BlankCheckBox.Font = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
                MultipleCheckBox.Font = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
                AcceptedCaptionLabel.Font = New System.Drawing.Font("Calibri", 11, FontStyle.Bold)
                RejectedCaptionLabel.Font = New System.Drawing.Font("Calibri", 11, FontStyle.Bold)
                SkipLabel.Font = New System.Drawing.Font("Calibri", 10, FontStyle.Bold)
            ElseIf fontScale >= 140 And fontScale < 155 Then
                TitleLabel.Font = New System.Drawing.Font("Calibri", 10, FontStyle.Bold)
                StudNoTypeLabel.Font = New System.Drawing.Font("Calibri", 10, FontStyle.Bold)
                BypassGroupBox.Font = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
                BlankCheckBox.Font = New System.Drawing.Font("Calibri", 10, FontStyle.Bold)
                MultipleCheckBox.Font = New System.Drawing.Font("Calibri", 10, FontStyle.Bold)
                AcceptedCaptionLabel.Font = New System.Drawing.Font("Calibri", 9, FontStyle.Bold)
                RejectedCaptionLabel.Font = New System.Drawing.Font("Calibri", 9, FontStyle.Bold)
                SkipLabel.Font = New System.Drawing.Font("Calibri", 8, FontStyle.Bold)
            ElseIf fontScale >= 155 Then
                TitleLabel.Font = New System.Drawing.Font("Calibri", 9, FontStyle.Bold)
                StudNoTypeLabel.Font = New System.Drawing.Font("Calibri", 9, FontStyle.Bold)
                BypassGroupBox.Font = New System.Drawing.Font("Calibri", 11, FontStyle.Bold)
                BlankCheckBox.Font = New System.Drawing.Font("Calibri", 9, FontStyle.Bold)
                MultipleCheckBox.Font = New System.Drawing.Font("Calibri", 9, FontStyle.Bold)
                AcceptedCaptionLabel.Font = New System.Drawing.Font("Calibri", 8, FontStyle.Bold)
                RejectedCaptionLabel.Font = New System.Drawing.Font("Calibri", 8, FontStyle.Bold)
                SkipLabel.Font = New System.Drawing.Font("Calibri", 7, FontStyle.Bold)
            Else
                TitleLabel.Font = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
                StudNoTypeLabel.Font = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
                BlankCheckBox.Font = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
                MultipleCheckBox.Font = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
                AcceptedCaptionLabel.Font = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
                RejectedCaptionLabel.Font = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)

                SkipLabel.Font = New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
            End If
            With MainModule.ClassInfo
                ' A suffix that already starts with the three-digit SSID is shown as is. Otherwise
                ' it is prefixed. Example: SSID 7 with suffix "A" shows "007-A", and suffix
                ' "007-A" shows "007-A".
                If Strings.Left(.ClassSuffix, 3) = Format(Val(.SSID), "000") Then
                    SsNoLabel.Text = .ClassSuffix
                Else
                    SsNoLabel.Text = Format(Val(.SSID), "000") + "-" + .ClassSuffix
                End If
            End With
            ' A Batch of "-" locks the key combo and leaves BatchText as it was. Otherwise index 0
            ' is the default, and the student number type below may replace it.
            If MainModule.ClassInfo.Batch = "-" Then
                KeyComboBox.Enabled = False
            Else
                KeyComboBox.SelectedIndex = 0
                ' In Class mode with Seq above zero, the type is read from the first row of the
                ' main form's list. If that list is empty, Items(0) throws and the rest of Load is
                ' skipped.
                If MainModule.ClassInfo.Seq > 0 Then
                    If MainModule.Settings.ModuleType.Trim = "Class" Then
                        Dim colIndex As Integer = MainModule.ScanControl.setColIdxOffSet(130)
                        studNoType = My.Forms.MainForm.lvwMAIN.Items(0).SubItems(colIndex).Text.Trim
                        TitleLabel.Text = "Test Title :"
                    Else
                        studNoType = MainModule.Settings.DefaultStudNoType
                        TitleLabel.Text = "Session:"
                    End If
                Else
                    studNoType = MainModule.Settings.DefaultStudNoType
                End If
                ' "R", "I" and "N" select entries 0, 1 and 2. Any other value keeps entry 0.
                ' BatchText then takes the first character of the selected text.
                If studNoType = "R" Then
                    KeyComboBox.SelectedIndex = 0
                ElseIf studNoType = "I" Then
                    KeyComboBox.SelectedIndex = 1
                ElseIf studNoType = "N" Then
                    KeyComboBox.SelectedIndex = 2
                End If
                MainModule.ExamDetails.BatchText = Strings.Left(KeyComboBox.Text, 1)
            End If

            ' Skip starts disabled. Class type "V" enables it when Batch is empty and forces it
            ' checked and locked when Batch is "-". Any other "V" batch leaves it disabled and
            ' unchecked. A non-"V" class in Session mode enables it and clears it.
            SkipLabel.ForeColor = System.Drawing.Color.DarkGray
            SkipCheckBox.Enabled = False
            If MainModule.ClassInfo.ClassType = "V" Then
                If MainModule.ClassInfo.Batch = "" Then
                    SkipLabel.ForeColor = System.Drawing.Color.DimGray
                    SkipCheckBox.Enabled = True
                ElseIf MainModule.ClassInfo.Batch = "-" Then
                    SkipLabel.ForeColor = System.Drawing.Color.DarkGray
                    SkipCheckBox.Enabled = False
                    SkipCheckBox.Checked = True
                End If
            Else
                If MainModule.Settings.ModuleType.Trim = "Session" Then
                    SkipLabel.ForeColor = System.Drawing.Color.DarkGray
                    SkipCheckBox.Enabled = True
                    SkipCheckBox.Checked = False
                End If
            End If

            ' Columns must exist before any row is added, because OnDocComplete appends sub-items
            ' in the same order that LoadLVHeader creates the columns.
            LoadLVHeader()
            totalFormCount = 0
            ' The View Scan button is shown only for the two document models, because
            ' btnViewScan_Click opens a folder only for those two.
            If MainModule.Settings.ScannerModel.Trim = "Document - Scan" Or MainModule.Settings.ScannerModel.Trim = "Document - Import" Then
                ViewScanButton.Visible = True
                ViewScanButton.Enabled = True
            Else
                ViewScanButton.Visible = False
                ViewScanButton.Enabled = False
            End If
            BlankCheckBox.Checked = MainModule.Settings.DefaultBypassBlank
            'Set the Last ScanNo
            MainModule.ExamDetails.Grade = ""
            ' Only class type "V" with Priority above zero gets the last used serial number as
            ' Grade. Every other case leaves Grade as the empty string set just above.
            If MainModule.ClassInfo.ClassType = "V" And MainModule.ClassInfo.Priority > 0 Then
                MainModule.ExamDetails.Grade = MainModule.ScanControl.LastUsedSNo().ToString
            End If

            ' Only the exact value "1" turns on the printer. Any other value, including blank,
            ' turns it off.
            If MainModule.ReadIni("SCANNER", "TransportPrinter") = "1" Then
                usePrinter = True
            Else
                usePrinter = False
            End If
            MainModule.WriteDebugLog("+ frmScan:  Load: X")
            MainModule.LogMessage("FS~ ClassType: " & MainModule.ClassInfo.ClassType & "_Year: " & MainModule.ClassInfo.SubjectCode & "_Level: " & MainModule.ClassInfo.LevelCode & "_Class: " & MainModule.ClassInfo.StdSuffix & "_" & MainModule.ClassInfo.ClassSuffix & "_  studnoType---  " & studNoType)


        Catch ex As Exception
            MainModule.LogMessage("-@- frmScan: Load: ExERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Quits the scanning manager and releases the helpers. If mySCMgr is Nothing, Quit throws, the
    ''' remaining steps are skipped and the error is logged.
    ''' </summary>
    Private Sub frmScan_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            mySCMgr.Quit()
            mySCMgr = Nothing
            configMapper = Nothing
            formProcessor = Nothing
            MyBase.Dispose()
        Catch ex As Exception
            MainModule.LogMessage("-@- frmScan: FormClosed: ExERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps BatchText equal to the first character of the selected key text. ScanNow passes
    ''' BatchText to RenameImageFName, and OnDocComplete passes it to StudentName.
    ''' </summary>
    Private Sub cboKEY_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyComboBox.SelectedValueChanged
        MainModule.ExamDetails.BatchText = Strings.Left(KeyComboBox.Text, 1)
    End Sub
    ''' <summary>
    ''' Clicking the label toggles the checkbox only while it is enabled, so the label follows the
    ''' same enable rules that Load and the Scan button apply.
    ''' </summary>
    Private Sub lblSKIPSTUDNOTYPE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SkipLabel.Click
        Try
            With SkipCheckBox
                If .Enabled = True Then
                    If .CheckState = CheckState.Checked Then
                        .Checked = False
                    Else
                        .Checked = True
                    End If
                End If
            End With
        Catch ex As Exception
            MainModule.LogMessage("-@- frmScan: lblSKIPSTUDNOTYPE_Click: ExERROR: ")
            MainModule.LogMessage("", ex, True)

        End Try
    End Sub
    ''' <summary>
    ''' Checks the student list for repeated numbers before scanning. When duplicates exist, the
    ''' user chooses to continue or stop. If RunQuery fails, no check is made and the scan goes
    ''' ahead.
    ''' </summary>
    Private Sub btnSCAN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScanButton.Click
        Dim rs As New ADODB.Recordset
        Dim sql As String = ""
        Dim studentNos As New Collection
        Dim dupRegNos As New Collection
        Dim dupNrics As New Collection
        Dim idx As Short
        Dim proceed As Boolean = True
        Dim message As String = ""
        Dim dupCount As Int32 = 0
        Dim yearField As String = ""
        Dim yearValue As String = ""
        Dim numericYear As Boolean = True
        Try
            MainModule.WriteDebugLog("+ frmScan: btnSCAN_Click: ~~")
            ' The "txtAcademicYr" setting compares AcademicYr as quoted text taken from Room. Any
            ' other setting compares Yr as a number taken from SubjectCode.
            If MainModule.Settings.YearKeyField.Trim = "txtAcademicYr" Then
                yearField = "AcademicYr"
                yearValue = MainModule.ClassInfo.Room.Trim
                numericYear = False
            Else
                yearField = "Yr"
                yearValue = MainModule.ClassInfo.SubjectCode.Trim
            End If
            SkipLabel.ForeColor = System.Drawing.Color.DarkGray
            ' Once Skip is checked, the key list is emptied. Nothing in this form adds the items
            ' back, so later reads of KeyComboBox.Text find no selected entry.
            If SkipCheckBox.Checked Then
                KeyComboBox.Items.Clear()
                KeyComboBox.Enabled = False
            End If
            ' The Skip choice is fixed from the first Scan click for the rest of the form's life.
            SkipCheckBox.Enabled = False
            dupRegNos.Clear()
            dupNrics.Clear()

            With MainModule.ClassInfo
                ' There are three query shapes. Session mode filters by SSID and class type,
                ' optionally by year, and is ordered by SeqNo. A non-"V" class filters by year,
                ' level, class and type. A "V" class filters by year, SSID and type.
                If MainModule.Settings.ModuleType.Trim = "Session" Then
                    ' Text values have single quotes doubled. SSID and Val(...) are concatenated
                    ' without quoting.
                    sql = "SELECT * FROM STUDLIST WHERE SSID = " & .SSID & " AND ClassType = '" & Replace(.ClassType, "'", "''") & "' "
                    If MainModule.Settings.OperatedByYear Then
                        ' Example: with OperatedByYear set, a numeric year "12" adds "AND Yr = 12
                        ' ", and an academic year "A1" adds "AND AcademicYr = 'A1' ".
                        sql &= "AND " & yearField & " = " & IIf(numericYear, Val(yearValue), "'" & Replace(yearValue, "'", "''") & "'") & " "
                    End If
                    sql &= "ORDER BY SeqNo "
                ElseIf .ClassType <> "V" Then
                    sql = "SELECT * FROM STUDLIST WHERE Yr = " & Val(.SubjectCode) & " AND StudLevel = '" & Replace(.LevelCode, "'", "''") & "' AND StudClass = '" & Replace(.StdSuffix, "'", "''") & "' AND ClassType = '" & Replace(.ClassType, "'", "''") & "' ORDER BY StudRegNo"
                Else
                    sql = "SELECT * FROM STUDLIST WHERE Yr = " & Val(.SubjectCode) & " AND SSID = " & .SSID & " AND ClassType = '" & Replace(.ClassType, "'", "''") & "' ORDER BY StudRegNo"
                End If
            End With
            ' Register numbers and NRICs go into one collection, studentNos, so an NRIC equal to
            ' any register number is also reported as a duplicate. Each repeated value is recorded
            ' once; for example, three rows with the same register number put that number in
            ' dupRegNos once.
            If MainModule.RunQuery(rs, sql) Then
                Do While Not rs.EOF
                    If Not MainModule.ScanControl.FoundDuplicate(studentNos, rs.Fields("StudRegNo").Value) Then
                        studentNos.Add(rs.Fields("StudRegNo").Value)
                    Else
                        If Not MainModule.ScanControl.FoundDuplicate(dupRegNos, rs.Fields("StudRegNo").Value) Then
                            dupRegNos.Add(rs.Fields("StudRegNo").Value)
                        End If
                    End If
                    ' A blank NRIC is still added to studentNos the first time. Later blank NRICs
                    ' are never recorded as duplicates.
                    If Not MainModule.ScanControl.FoundDuplicate(studentNos, rs.Fields("StudNRIC").Value) Then
                        studentNos.Add(rs.Fields("StudNRIC").Value)
                    Else
                        If Not MainModule.ScanControl.FoundDuplicate(dupNrics, rs.Fields("StudNRIC").Value) And rs.Fields("StudNRIC").Value.ToString.Trim <> "" Then
                            dupNrics.Add(rs.Fields("StudNRIC").Value)
                        End If
                    End If
                    rs.MoveNext()
                Loop
                rs.Close()
                ' dupCount runs across both lists, register numbers first, so the message holds at
                ' most 25 entries. For example, 20 repeated register numbers and 10 repeated NRICs
                ' list all 20 register numbers and the first 5 NRICs.
                If dupRegNos.Count > 0 Then
                    For idx = 1 To dupRegNos.Count
                        dupCount = dupCount + 1
                        If dupCount <= 25 Then
                            message += "- Register No. : " & dupRegNos(idx) & vbCrLf
                        End If
                    Next
                End If
                ' Blank NRICs were already kept out of dupNrics, so every counted entry here is
                ' also printed while dupCount is 25 or less.
                If dupNrics.Count > 0 Then
                    For idx = 1 To dupNrics.Count
                        dupCount = dupCount + 1

                        If dupCount <= 25 And dupNrics(idx).ToString.Trim <> "" Then
                            message += "- NRIC No. : " & dupNrics(idx) & vbCrLf
                        End If
                    Next
                End If
            End If
            ' Answering No stops the scan and tells the user on the main status bar where to fix
            ' the list. Answering Yes, or having no duplicates, goes on to ScanNow.
            If message.Trim <> "" Then
                MainModule.LogMessage(Format(Now(), "dd_MM_yyyy hh:mm:ss") + "  MB:- frmScan: The current " & MainModule.Settings.ModuleType.Trim & " that you have selected to scan has inconsistent or duplicated student particulars.  " & message & "  Suggest you proceed to amend the error in the Student List section first.However you may still proceed to scan from here, but the report may not be consistent. Do You Want To Proceed?", False)
                If MsgBox("The current " & MainModule.Settings.ModuleType.Trim & " that you have selected to scan has inconsistent or duplicated student particulars." & vbCrLf & vbCrLf & message & vbCrLf & "Suggest you proceed to amend the error in the Student List section first." & vbCrLf & "However you may still proceed to scan from here, but the report may not be consistent." & vbCrLf & "Do You Want To Proceed?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    MainModule.LogMessage("MB:->>No")
                    My.Forms.MainForm.StatusLabel.Text = "Select <Student List> menu to correct the student particulars now."
                    proceed = False
                End If
            Else
                MainModule.LogMessage("MB:->>Yes")
            End If
            ' ScanNow chooses the import, document scan or hardware branch from
            ' Settings.ScannerModel.
            If proceed Then
                ScanNow()
            End If
            MainModule.WriteDebugLog("+ frmScan: btnScan_click:X")
        Catch ex As Exception
            MainModule.LogMessage("-@- frmScan: btnScan_click: ExERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try
    End Sub
    Private Sub btnDELETE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        DeleteRecord()
    End Sub
    ''' <summary>
    ''' SaveRecord receives this form and works from its rows. Close treats an emptied list after
    ''' the call as a successful save.
    ''' </summary>
    Private Sub btnSAVE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        MainModule.LogMessage("btnSAVE~~")
        formProcessor.SaveRecord(Me) 'Save Result
    End Sub
    Private Sub btnCLOSE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Closing with rows present saves them automatically, and a failed save keeps the form
        ' open with the unsaved rows. Closing an empty list saves nothing.
        If ScanListView.Items.Count > 0 Then
            formProcessor.SaveRecord(Me) 'Save Result
            ' Rows still present after the save count as a failed save, so the form stays open.
            ' IsFirstRun is set only after a successful save.
            If ScanListView.Items.Count > 0 Then Exit Sub
            MainModule.IsFirstRun = True
            MainModule.LogMessage("btnCLOSE~. Changes Yes")
        Else
            MainModule.LogMessage("btnCLOSE~, Any Changes No")
        End If
        Me.Close()
    End Sub


    ''' <summary>
    ''' Creates the columns in the order that OnDocComplete fills them: group text, number, name,
    ''' form number, one column per question up to MaxQuestionsPerForm, two page image columns, and
    ''' the scan date. A zero width hides a column but keeps its position.
    ''' </summary>
    Private Sub LoadLVHeader()
        Dim pageHeaders() As String = {"Form Page 1", "Form Page 2"}
        Dim colWidth As Int16 = 35 'Answer Col Width
        MainModule.WriteDebugLog("+ frmScan: LoadLVHeader:~")
        Try
            ' Class type "V" with Priority above zero shows a serial number column and hides the
            ' name. Other classes show the student number and a 200-pixel-wide name column.
            With ScanListView.Columns
                .Clear()
                .Add("Group", 0, HorizontalAlignment.Left)
                If MainModule.ClassInfo.ClassType = "V" And MainModule.ClassInfo.Priority > 0 Then
                    .Add("S/No.", 90, HorizontalAlignment.Left)
                    .Add("Student Name", 0, HorizontalAlignment.Left)
                Else
                    .Add("Student No.", 90, HorizontalAlignment.Left)
                    .Add("Student Name", 200, HorizontalAlignment.Left)
                End If
                .Add("Form No.", 0, HorizontalAlignment.Left)

                Dim q As Int16
                ' Questions 1 to 99 are 35 pixels wide and question 100 onward is 40. Questions
                ' beyond Questions.Pages get zero width unless the class is "V" with Priority. For
                ' example, with 40 pages and a maximum of 120, columns Q41 to Q120 exist but are
                ' hidden.
                For q = 0 To MainModule.Settings.MaxQuestionsPerForm - 1
                    If q + 1 > 99 Then
                        colWidth = 40
                    End If
                    If q + 1 <= MainModule.Questions.Pages Or (MainModule.ClassInfo.ClassType = "V" And MainModule.ClassInfo.Priority > 0) Then
                        .Add("Q" & CStr(q + 1), colWidth, HorizontalAlignment.Center)
                    Else
                        .Add("Q" & CStr(q + 1), 0, HorizontalAlignment.Center)
                    End If
                Next q
                .Add(pageHeaders(0), 124, HorizontalAlignment.Center)
                .Add(pageHeaders(1), 124, HorizontalAlignment.Center)
                .Add("Date Scanned", 162, HorizontalAlignment.Center)
            End With
            MainModule.WriteDebugLog("+ frmScan: LoadLVHeader: X")
        Catch ex As Exception
            MainModule.LogMessage("-@- frmScan: LoadLVHeader: ExERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' After confirmation, deletes the image files named in the selected rows from TempFolder and
    ''' then removes those rows. Nothing is saved or counted as rejected here.
    ''' </summary>
    Private Sub DeleteRecord()
        Dim firstCol As Integer
        Dim lastCol As Integer
        Dim itemIdx As Int32
        Dim colIdx As Int16
        Try
            MainModule.WriteDebugLog("+ frmScan:  DeleteRecord: ~")

            With ScanListView
                If .Items.Count > 0 Then
                    If .SelectedItems.Count > 0 Then
                        MainModule.LogMessage(Format(Now(), "dd_MM_yyyy hh:mm:ss") + "  MB:frmScan: DeleteRecord: Are You Sure You Want To Delete The Selected Record(s) ? ", False)
                        If MessageBox.Show("Are You Sure You Want To Delete The Selected Record(s) ?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                            MainModule.LogMessage("MB:->>Yes")
                            firstCol = MainModule.ScanControl.setColIdxOffSet(124)
                            lastCol = MainModule.ScanControl.setColIdxOffSet(125)

                            ' The cells between the two column offsets are treated as file names
                            ' joined directly to TempFolder, so TempFolder must end with a
                            ' separator.
                            For itemIdx = 0 To .Items.Count - 1
                                If .Items(itemIdx).Selected Then
                                    For colIdx = firstCol To lastCol
                                        If .Items(itemIdx).SubItems(colIdx).Text.Trim.Length > 0 Then
                                            ' A dot after the first character marks a full file
                                            ' name; otherwise ".jpg" is appended. For example,
                                            ' "ab12.tif" deletes "ab12.tif", while "ab12" deletes
                                            ' "ab12.jpg". Missing files are skipped.
                                            If .Items(itemIdx).SubItems(colIdx).Text.Trim.IndexOf(".") > 0 Then
                                                If File.Exists(MainModule.Settings.TempFolder & .Items(itemIdx).SubItems(colIdx).Text.Trim) = True Then
                                                    File.Delete(MainModule.Settings.TempFolder & .Items(itemIdx).SubItems(colIdx).Text.Trim)
                                                End If
                                            Else
                                                If File.Exists(MainModule.Settings.TempFolder & .Items(itemIdx).SubItems(colIdx).Text.Trim & ".jpg") = True Then File.Delete(MainModule.Settings.TempFolder & .Items(itemIdx).SubItems(colIdx).Text.Trim & ".jpg")
                                            End If
                                        End If
                                    Next colIdx
                                End If
                            Next itemIdx
                            ' Rows are removed only after all of their files have been handled,
                            ' because the file loop reads cells by row index.
                            For Each selItem As ListViewItem In .SelectedItems
                                selItem.Remove()
                            Next selItem
                            ' When rows remain, the focused row is selected again. When the list
                            ' is empty, the key combo is unlocked so the student number type can
                            ' change before the next scan. The Accepted count becomes the number
                            ' of remaining rows.
                            If .Items.Count > 0 Then
                                If .FocusedItem IsNot Nothing Then .Items(.FocusedItem.Index).Selected = True
                            Else
                                KeyComboBox.Enabled = True
                            End If
                            AcceptCountLabel.Text = .Items.Count
                        Else
                            MainModule.LogMessage("MB:->>NO")
                        End If
                    Else
                        MsgBox("No Record(s) Selected !!!", MsgBoxStyle.Exclamation)
                        MainModule.LogMessage("MB:-frmScan: DeleteRecord: No Record(s) Selected !!!")
                    End If
                End If
            End With
            MainModule.WriteDebugLog("+ frmScan:  DeleteRecord: X")
        Catch ex As Exception
            MainModule.LogMessage("-@- frmScan: DeleteRecord: ExERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Enables or disables the four main buttons together. The key combo ignores the argument: it
    ''' is locked whenever the list has rows and unlocked when the list is empty.
    ''' </summary>
    Private Sub SetButton(ByVal pSTATE As Boolean)
        ScanButton.Enabled = pSTATE
        SaveButton.Enabled = pSTATE
        DeleteButton.Enabled = pSTATE
        CloseButton.Enabled = pSTATE
        If ScanListView.Items.Count > 0 Then
            KeyComboBox.Enabled = False
        Else
            KeyComboBox.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the scan in one of three ways chosen by Settings.ScannerModel. The two document
    ''' branches read a CSV output file and feed each line to OnDocComplete themselves. The hardware
    ''' branch starts the ScanningManager, whose events then add the rows.
    ''' </summary>
    Private Sub ScanNow()
        ' These data file extensions, joined to DataFilesPath and AppNumber, are deleted before a
        ' hardware scan starts.
        Dim extensions() As String = {".dat", ".ndx", ".tif"}
        ' A separate local processor used for buffers, validation and renaming in the document
        ' branches. The rows themselves are built from MainModule.ExamDetails, not from this
        ' object.
        Dim processor As New OmrFormProcessor
        Dim lines() As String = Nothing
        Dim line As String = ""
        Dim index As Integer = 0
        Dim answersPos As Integer = 0
        Dim barcodePos As Integer = 0
        Dim totalFiles As Integer = 0
        Try
            MainModule.WriteDebugLog("+ frmScan: ScanNow:~ ")
            ' Import branch: runs the import tool on ImportPath, validates its CSV output in
            ' OutputPath, and handles one form per CSV line.
            If MainModule.Settings.ScannerModel.Trim = "Document - Import" Then
                If MainModule.Settings.ImportPath.Trim <> "" Then
                    formImporter = New OmrProcessor
                    formImporter._isImportSkipped = False
                    CloseButton.Enabled = False
                    ScanButton.Enabled = False
                    Cursor.Current = Cursors.WaitCursor

                    ' Unless BatchDebug is set, every file already in OutputPath is deleted first,
                    ' so no output from an earlier run is left when the new output is read.
                    If Not MainModule.Settings.BatchDebug And System.IO.Directory.Exists(MainModule.EnsureTrailingSlash(MainModule.Settings.OutputPath)) Then
                        Dim oldFiles() As String = System.IO.Directory.GetFiles((MainModule.EnsureTrailingSlash(MainModule.Settings.OutputPath)))
                        Dim oldFile As String
                        For Each oldFile In oldFiles
                            If System.IO.File.Exists(oldFile) = True Then System.IO.File.Delete(oldFile)
                        Next
                    End If
                    ' The number of files in ImportPath is added to the running total before the
                    ' output is validated. That number is also kept as this run's count for the
                    ' reject message.
                    If formImporter.ImportFormData(MainModule.Settings.ImportPath) Then
                        totalFormCount = totalFormCount + processor.getTotalFiles(MainModule.Settings.ImportPath, "") 'accum total form files in path
                        totalFiles = processor.getTotalFiles(MainModule.Settings.ImportPath, "")
                        ' A validation result of "" means the output is usable, "001" means no
                        ' output file, and anything else means no form was captured.
                        Dim validation As String = ""
                        validation = formImporter.fileValidation(MainModule.Settings.OutputPath & "\" & MainModule.Settings.ReportLanguage)
                        If validation.Trim = "" Then
                            ' Each line is one form with fields split by ';'. The first field is
                            ' the path of the form image.
                            lines = formImporter.readCSVFileForms(MainModule.Settings.OutputPath & "\" & MainModule.Settings.ReportLanguage)
                            If lines.Length > 0 Then
                                MessageBox.Show("Form import processed successfully.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                MainModule.LogMessage("MB:-frmScan: Form import processed successfully.")
                                Dim imgDir As String = ""
                                Dim imgInfo As System.IO.FileInfo = Nothing
                                Dim imgName As String = ""
                                Dim imgExt As String = ""
                                ' Positions of the answers and barcode fields come from the CSV
                                ' header, so a change to the column order in the output does not
                                ' break the parsing.
                                answersPos = formImporter.getStartPositionByHeader(formImporter.csvHeaderLine, "answers", ";")
                                barcodePos = formImporter.getStartPositionByHeader(formImporter.csvHeaderLine, "Barcode", ";")

                                ' Each line is loaded into the OMR buffer and checked. A line
                                ' problem other than "" or "001" is added to Subtitle, for example
                                ' "Form a.tif is <result in lower case>". ValidateDoc runs only
                                ' while Subtitle is still empty.
                                While index < lines.Length
                                    line = lines(index)

                                    processor.InitOMRBuffer()
                                    processor.AssignOMRBuffer(line.Trim, answersPos, barcodePos, ";")
                                    validation = formImporter.fileDataValidation(line, answersPos, barcodePos, ";"c)
                                    If validation <> "" And validation <> "001" Then
                                        MainModule.ExamDetails.Subtitle &= "Form " & Path.GetFileName(line.Trim.Split(";"c)(0).Trim) & " is " & validation.ToLower & " " & vbCrLf
                                    End If
                                    If MainModule.ExamDetails.Subtitle = "" Then MainModule.ExamDetails.Subtitle = processor.ValidateDoc(Me)
                                    If line.Trim.Split(";"c).Length > 0 Then
                                        Try
                                            ' Errors while moving the image are caught here, shown
                                            ' and logged, and the loop goes on to the next line.
                                            ' The row is still added with whatever image name was
                                            ' reached.
                                            imgInfo = New System.IO.FileInfo(line.Trim.Split(";"c)(0).ToString.Trim)
                                            imgDir = imgInfo.DirectoryName
                                            System.IO.Directory.CreateDirectory(MainModule.EnsureTrailingSlash(MainModule.Settings.ImageFolder))
                                            MainModule.Settings.ImagePath = MainModule.EnsureTrailingSlash(imgDir)
                                            imgName = imgInfo.Name
                                            imgExt = imgInfo.Extension
                                            ' The name passed to RenameImageFName has the
                                            ' extension removed. The renamed file in the source
                                            ' folder is copied to TempFolder only when no file of
                                            ' that name is already there, and it is then deleted
                                            ' from the source. ImagePath is left pointing at the
                                            ' source folder when the form is invalid.
                                            imgName = processor.RenameImageFName(imgName.Replace(imgInfo.Extension, ""), imgInfo.Extension, MainModule.ExamDetails.BatchText, MainModule.ExamDetails.YearText).Trim
                                            If MainModule.ExamDetails.Subtitle.Trim = "" Then
                                                If System.IO.File.Exists(MainModule.EnsureTrailingSlash(MainModule.Settings.TempFolder) & imgName & imgExt) = False Then
                                                    imgInfo = New System.IO.FileInfo(MainModule.EnsureTrailingSlash(imgDir) & imgName & imgExt)
                                                    imgInfo.CopyTo(MainModule.EnsureTrailingSlash(MainModule.Settings.TempFolder) & imgName & imgExt, True)
                                                    System.IO.File.Delete(MainModule.EnsureTrailingSlash(imgDir) & imgName & imgExt)
                                                End If
                                                MainModule.Settings.ImagePath = MainModule.EnsureTrailingSlash(MainModule.Settings.ImageFolder)
                                            End If
                                        Catch ex As Exception
                                            MainModule.WriteSupportLog("-@- Importing.." & ex.Message)
                                            MainModule.LogMessage("-@- frmScan: Importing..", ex, True)
                                            MessageBox.Show("frmScan: ScanNow : " & ex.Message)
                                        Finally
                                            imgInfo = Nothing
                                        End Try
                                    End If
                                    ' The 1-based line number becomes the Form No. column, and the
                                    ' image file name becomes the first page column. For example,
                                    ' the third line gives form number "3".
                                    MainModule.ExamDetails.ClassName = (index + 1).ToString
                                    MainModule.ExamDetails.Teachers(1) = imgName & imgExt
                                    mySCMgr_OnDocComplete(Nothing)

                                    imgName = ""
                                    index = index + 1
                                End While
                                ' A difference between the number of files and the number of lines
                                ' is reported as rejected forms. For example, 12 files and 10
                                ' lines reports 2.
                                If totalFiles <> lines.Length Then
                                    MessageBox.Show("Form import completed with some forms rejected." & vbCrLf & "Current import " & ((totalFiles) - (lines.Length)).ToString & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                    MainModule.LogMessage("MB:-Form import completed with some forms rejected." & vbCrLf & "Current import " & ((totalFiles) - (lines.Length)).ToString & " forms rejected.")
                                End If
                                ' This overwrites the per-form reject increments made by
                                ' OnDocComplete with the running total minus Accepted. For
                                ' example, a total of 12 with 9 accepted shows 3.
                                RejectCountLabel.Text = (totalFormCount - Val(AcceptCountLabel.Text.Trim)).ToString
                            Else
                                MessageBox.Show("Form import completed with no form captured.." & vbCrLf & "Current import " & (processor.getTotalFiles(MainModule.Settings.ImportPath, "")).ToString & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                MainModule.LogMessage("MB:-Form import completed with no form captured.." & vbCrLf & "Current import " & (processor.getTotalFiles(MainModule.Settings.ImportPath, "")).ToString & " forms rejected.")
                                RejectCountLabel.Text = (totalFormCount - Val(AcceptCountLabel.Text.Trim)).ToString
                            End If
                        Else
                            ' "001" gets its own message. Any other failure reports every file in
                            ' the folder as rejected.
                            If validation.Trim = "001" Then
                                MessageBox.Show("Form import completed with no file output.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                MainModule.LogMessage("MB:-Form import completed with no file output.")
                            Else
                                MessageBox.Show("Form import completed with no form captured." & vbCrLf & "Current import " & (processor.getTotalFiles(MainModule.Settings.ImportPath, "")).ToString & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                MainModule.LogMessage("MB:-Form import completed with no form captured." & vbCrLf & "Current import " & (processor.getTotalFiles(MainModule.Settings.ImportPath, "")).ToString & " forms rejected.")
                            End If
                            RejectCountLabel.Text = (totalFormCount - Val(AcceptCountLabel.Text.Trim)).ToString
                            MainModule.WriteSupportLog("File validation.." & validation)
                            MainModule.LogMessage("File validation.." & validation)
                        End If
                    Else
                        MessageBox.Show("Form import processed with error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        MainModule.LogMessage("MB:-Form import processed with error.")
                    End If
                    ' Reached for every import outcome except an exception, which re-enables the
                    ' buttons in the outer Catch instead.
                    SetButton(True)
                    Cursor.Current = Cursors.Default
                Else
                    MessageBox.Show("The form import path is blank. Please set it at Scanner Configuration.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    MainModule.LogMessage("MB:-The form import path is blank. Please set it at Scanner Configuration.")
                End If
            ElseIf MainModule.Settings.ScannerModel.Trim = "Document - Scan" Then
                If MainModule.Settings.ScanOutputPath.Trim <> "" Then
                    formImporter = New OmrProcessor
                    formImporter.isScanSkipped = False
                    CloseButton.Enabled = False
                    ScanButton.Enabled = False
                    Cursor.Current = Cursors.WaitCursor

                    ' As with import, old output is deleted unless BatchDebug is set.
                    If Not MainModule.Settings.BatchDebug And System.IO.Directory.Exists(MainModule.EnsureTrailingSlash(MainModule.Settings.ScanOutputPath)) Then
                        Dim oldFiles() As String = System.IO.Directory.GetFiles(MainModule.EnsureTrailingSlash(MainModule.Settings.ScanOutputPath))
                        Dim oldFile As String
                        For Each oldFile In oldFiles
                            If System.IO.File.Exists(oldFile) = True Then System.IO.File.Delete(oldFile)
                        Next
                    End If
                    If formImporter.ScanFormData(MainModule.Settings.ScanOutputPath) Then
                        Dim scanValidation As String = ""
                        scanValidation = formImporter.fileValidation(MainModule.Settings.ScanOutputPath & "\" & MainModule.Settings.BackupPath)
                        ' The file count is taken before validation. Unlike the import branch, it
                        ' is added to the running total only when the CSV has lines.
                        Dim scanFile As New IO.FileInfo(MainModule.Settings.ScanFilePath)
                        Dim scanDir As String = scanFile.DirectoryName
                        Dim filesPath As String = MainModule.EnsureTrailingSlash(scanDir) & MainModule.Settings.FormName.Trim & "_files\"
                        totalFiles = processor.getTotalFiles(filesPath, "")
                        If scanValidation.Trim = "" Then
                            lines = formImporter.readCSVFileForms(MainModule.Settings.ScanOutputPath & "\" & MainModule.Settings.BackupPath)
                            If lines.Length > 0 Then
                                MessageBox.Show("Form scan processed successfully.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                MainModule.LogMessage("MB:-Form scan processed successfully.")
                                ' Here the first CSV field is a name inside the "_files" folder,
                                ' not a full path.
                                totalFormCount = totalFormCount + processor.getTotalFiles((filesPath), "")
                                Dim imgPath As String = ""
                                Dim imgFile As System.IO.FileInfo = Nothing
                                Dim imgName As String = ""
                                Dim imgExt As String = ""
                                answersPos = formImporter.getStartPositionByHeader(formImporter.csvHeaderLine, "answers", ";")
                                barcodePos = formImporter.getStartPositionByHeader(formImporter.csvHeaderLine, "Barcode", ";")
                                While index < lines.Length
                                    line = lines(index)
                                    processor.InitOMRBuffer()
                                    processor.AssignOMRBuffer(line.Trim, answersPos, barcodePos, ";")
                                    scanValidation = formImporter.fileDataValidation(line, answersPos, barcodePos, ";"c)
                                    If scanValidation <> "" And scanValidation <> "001" Then
                                        MainModule.ExamDetails.Subtitle &= "Form " & Path.GetFileName(line.Trim.Split(";"c)(0).Trim) & " is " & scanValidation.ToLower & " " & vbCrLf
                                    End If
                                    If MainModule.ExamDetails.Subtitle.Trim = "" Then MainModule.ExamDetails.Subtitle = processor.ValidateDoc(Me)
                                    ' This branch has no inner Try, so a file error here ends the
                                    ' whole scan through the outer Catch.
                                    If line.Trim.Split(";"c).Length > 0 Then
                                        imgPath = filesPath & line.Trim.Split(";"c)(0).ToString.Trim
                                        imgFile = New System.IO.FileInfo(imgPath)
                                        System.IO.Directory.CreateDirectory(MainModule.EnsureTrailingSlash(MainModule.Settings.ImageFolder))
                                        MainModule.Settings.ImagePath = MainModule.EnsureTrailingSlash(filesPath)
                                        imgName = imgFile.Name
                                        imgExt = imgFile.Extension
                                        imgName = processor.RenameImageFName(imgName.Replace(imgFile.Extension, ""), imgFile.Extension, MainModule.ExamDetails.BatchText, MainModule.ExamDetails.YearText).Trim
                                        ' For a valid form, the image is always copied over any
                                        ' file of the same name in TempFolder, and ImagePath then
                                        ' points to TempFolder. The import branch points ImagePath
                                        ' to ImageFolder instead.
                                        If MainModule.ExamDetails.Subtitle.Trim = "" Then
                                            imgFile = New System.IO.FileInfo(filesPath & imgName & imgExt)
                                            imgFile.CopyTo(MainModule.EnsureTrailingSlash(MainModule.Settings.TempFolder) & imgName & imgExt, True)
                                            System.IO.File.Delete(MainModule.EnsureTrailingSlash(filesPath) & imgName & imgExt)
                                            MainModule.Settings.ImagePath = MainModule.EnsureTrailingSlash(MainModule.Settings.TempFolder)
                                        End If
                                        imgFile = Nothing
                                    End If
                                    ' LogPath2 is set to ImageFolder for every line, whether the
                                    ' form was valid or not.
                                    MainModule.Settings.LogPath2 = MainModule.EnsureTrailingSlash(MainModule.Settings.ImageFolder)

                                    MainModule.ExamDetails.ClassName = (index + 1).ToString
                                    MainModule.ExamDetails.Teachers(1) = imgName & imgExt
                                    mySCMgr_OnDocComplete(Nothing)

                                    imgName = ""
                                    index = index + 1
                                End While
                                If totalFiles <> lines.Length Then
                                    MessageBox.Show("Form scan completed with some forms rejected." & vbCrLf & "Current scan " & ((totalFiles) - (lines.Length)).ToString & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                    MainModule.LogMessage("MB:-Form scan completed with some forms rejected." & vbCrLf & "Current scan " & ((totalFiles) - (lines.Length)).ToString & " forms rejected.")
                                End If
                                RejectCountLabel.Text = (totalFormCount - Val(AcceptCountLabel.Text.Trim)).ToString
                            Else
                                MessageBox.Show("Form scan completed with no form captured.." & vbCrLf & "Current scan " & (processor.getTotalFiles(filesPath, "")).ToString & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                MainModule.LogMessage("MB:-Form scan completed with no form captured.." & vbCrLf & "Current scan " & (processor.getTotalFiles(filesPath, "")).ToString & " forms rejected.")
                                RejectCountLabel.Text = (totalFormCount - Val(AcceptCountLabel.Text.Trim)).ToString
                            End If
                        Else
                            If scanValidation.Trim = "001" Then
                                MessageBox.Show("Form scan completed with no file output.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                MainModule.LogMessage("MB:-Form scan completed with no file output.")
                            Else
                                MessageBox.Show("Form scan completed with no form captured." & vbCrLf & "Current scan " & (processor.getTotalFiles(filesPath, "")).ToString & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                MainModule.LogMessage("MB:-Form scan completed with no form captured." & vbCrLf & "Current scan " & (processor.getTotalFiles(filesPath, "")).ToString & " forms rejected.")
                            End If
                            RejectCountLabel.Text = (totalFormCount - Val(AcceptCountLabel.Text.Trim)).ToString
                            MainModule.WriteSupportLog("File validation.." & scanValidation)
                            MainModule.LogMessage("File validation.." & scanValidation)
                        End If
                    Else
                        MessageBox.Show("Form scan processed with error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        MainModule.LogMessage("MB:-Form scan processed with error.")
                    End If
                    SetButton(True)
                    Cursor.Current = Cursors.Default
                Else
                    MessageBox.Show("The form output path is blank. Please set it at Scanner Configuration.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    MainModule.LogMessage("MB:-The form output path is blank. Please set it at Scanner Configuration.")
                End If
            Else
                ' Hardware branch: clears ImagePath, removes leftover data files, then starts the
                ' manager. The rows arrive through XPrint and OnDocComplete, and SessionComplete
                ' finishes the session.
                MainModule.WriteDebugLog("+ frmScan: ScanNow: W8 Part:~")
                ' When ImagePath does not exist, the scan stops before the buttons are disabled.
                ' The Finally block still resets the cursor.
                If System.IO.Directory.Exists(MainModule.Settings.ImagePath) Then
                    Dim imageFiles() As String = System.IO.Directory.GetFiles(MainModule.Settings.ImagePath)
                    For Each imageFile As String In imageFiles
                        If System.IO.File.Exists(imageFile) = True Then System.IO.File.Delete(imageFile)
                    Next
                Else
                    MessageBox.Show("Missing the Path " & MainModule.Settings.ImagePath)
                    MainModule.WriteSupportLog("frmScan_ScanNow(), Missing the Path " & MainModule.Settings.ImagePath & " , Form Scan Failed.")
                    MainModule.LogMessage("MB:-frmScan_ScanNow(),Missing the Path " & MainModule.Settings.ImagePath & " , Form Scan Failed.")

                    Exit Try
                End If
                ' A new session object is created for ScanInitialise. The form's window handle is
                ' passed to the manager, and the buttons stay disabled until the session ends.
                MainModule.CurrentSession = New SessionInfoClass
                mySCMgr.SetClientWindowHandle(CInt(Me.Handle))
                SetButton(False)
                mySCMgr.SetKernelErrorMode(KernelErrorMode.skemPopup)
                With MainModule.Settings
                    ' AppNumber comes from the INI entry STPLink83/STPAppNum and names the data
                    ' files. For example, an AppNumber of "7" removes "7.dat", "7.ndx" and "7.tif"
                    ' from DataFilesPath.
                    .AppNumber = MainModule.ReadIni("STPLink83", "STPAppNum")

                    configMapper.ScanInitialise(mySCMgr, MainModule.CurrentSession)
                    'Remove  odd ndx and tif files
                    For i As Int16 = 0 To 2
                        ' File names are joined to DataFilesPath without a separator, so the
                        ' setting must end with one.
                        If File.Exists(.DataFilesPath & .AppNumber & extensions(i)) = True Then File.Delete(.DataFilesPath & .AppNumber & extensions(i))
                    Next
                    ' If ImagePath has disappeared by now, the method exits with the buttons still
                    ' disabled by the earlier SetButton(False).
                    If Not System.IO.Directory.Exists(.ImagePath) Then Exit Try
                    Dim leftFiles() As String = System.IO.Directory.GetFiles((.ImagePath))
                    For Each leftFile As String In leftFiles
                        If System.IO.File.Exists(leftFile) = True Then System.IO.File.Delete(leftFile)
                    Next
                    ' A return value of 1 re-enables the buttons at once. Any other value leaves
                    ' them disabled for SessionComplete to re-enable.
                    If configMapper.Scan(mySCMgr) = 1 Then SetButton(True)
                End With

            End If 'Scan Part/Import
            MainModule.WriteDebugLog("+ frmScan: ScanNow:X ")

        Catch ex As Exception
            ' Any exception in the three branches is shown using Err.Description, logged, and the
            ' buttons are re-enabled.
            MessageBox.Show("Scan Error" + vbCrLf + Err.Description, "Scan Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            MainModule.WriteSupportLog("-@- Scan Error" & vbCrLf & Err.Description & vbCrLf & ex.Message)
            MainModule.LogMessage("MB:-@- frmScan: Scannow" + vbCrLf + Err.Description)
            MainModule.LogMessage("", ex, True)
            SetButton(True)

        Finally
            ' The cursor is reset even when a branch leaves through Exit Try.
            Cursor.Current = Cursors.Default
        End Try
        MainModule.WriteDebugLog("+ frmScan: ScanNow:XX ")
    End Sub

    ''' <summary>
    ''' Receives the manager's print-head event but takes no action.
    ''' </summary>
    Private Sub mySCMgr_OnSheetAtPrintHead(ByVal oSHEET As SheetOutput) Handles mySCMgr.OnSheetAtPrintHead
    End Sub

    ''' <summary>
    ''' Runs for each hardware sheet. It decodes the record into ExamDetails, validates it, and
    ''' builds the text for the transport printer. A valid form with the printer off gets an empty
    ''' PrintText.
    ''' </summary>
    Private Sub mySCMgr_XPrint(ByVal ScanEventArgs As ScanEventArgs) Handles mySCMgr.XPrint
        Dim record As String
        Dim score As Single = 0.0#
        Dim printText As String = ""
        Dim scoreText As String = ""
        Dim formNo As String = ""
        ' Lets the UI process pending messages before each sheet is decoded.
        System.Windows.Forms.Application.DoEvents()
        Try
            MainModule.WriteDebugLog("+ frmScan:  mySCMgr_XPrint: ~")
            ' The record text from the document is the input for both decoding paths below.
            record = ScanEventArgs.Document.DataRecordInNCSFormat
            With formProcessor
                .InitOMRBuffer()
                MainModule.ExamDetails.PrintText = "" 'Reset before assign printstring
                ' Class mode and session mode use different decoders and arguments. In both, the
                ' form number is 6 characters from position 4; for example, "ABC123456..." gives
                ' "123456".
                If MainModule.Settings.ModuleType.Trim = "Class" Then
                    .AssignOMRBuffer(record, 70)
                    formNo = Mid(record, 4, 6).Trim
                Else
                    .AssignOMRBufferSession(record, 51, False)
                    formNo = Mid(record, 4, 6).Trim
                End If

                'Validation
                MainModule.ExamDetails.Subtitle = .ValidateDoc(Me)
                ' An empty Subtitle means the form passed validation. OnDocComplete uses the same
                ' value to accept or reject the form.
                If MainModule.ExamDetails.Subtitle = "" Then
                    If usePrinter Then
                        ' Class type "V" with Priority above zero prints the serial number padded
                        ' to 6 digits. For example, YearText "42" prints "S/No.000042".
                        If MainModule.ClassInfo.ClassType = "V" And MainModule.ClassInfo.Priority > 0 Then
                            printText = "S/No." & Format(Val(MainModule.ExamDetails.YearText), "000000")
                        Else
                            score = 0.0#
                            ' Only questions from 1 to Pages that have a label are scored. Each
                            ' score is read with Val, so text that is not a number adds 0.
                            For q As Int16 = 0 To MainModule.Questions.Pages - 1
                                If MainModule.Questions.LabelList(q + 1) <> "" Then
                                    score = score + Val(MainModule.ScanControl.GetScore(q + 1, MainModule.ExamDetails.Subjects(q + 1)))
                                End If
                            Next
                            ' Example: score 34 of Average 40 gives "34/40(85.0)".
                            scoreText = score.ToString.Trim & "/" & MainModule.Questions.Average.ToString.Trim & "(" & Format((score / MainModule.Questions.Average) * 100, "0.0") & ")"
                            ' With Skip checked, the student number and score are printed without
                            ' a name and without a length limit.
                            If SkipCheckBox.Checked Then
                                printText = MainModule.ExamDetails.YearText & " " & scoreText ' rare case prints only finalscore
                            Else
                                ' The name is shortened so that the name, a space and the score
                                ' fit in 22 characters. For example, "34/40(85.0)" is 11
                                ' characters long, so at most 10 characters of the name are kept.
                                printText = Strings.Left(MainModule.ScanControl.StudentName(MainModule.ExamDetails.YearText, Strings.Left(KeyComboBox.Text, 1), MainModule.ExamDetails.Name).Trim, 22 - scoreText.Length - 1) & " " & scoreText
                            End If
                        End If
                        MainModule.ExamDetails.PrintText = printText
                    End If
                Else
                    ' A rejected form gets an empty print string, so the sheet receives no text
                    ' when the printer is on.
                    MainModule.ExamDetails.PrintText = ""
                End If

            End With
            MainModule.WriteDebugLog("+ frmScan:  mySCMgr_XPrint: X " & formNo)
            MainModule.LogMessage(printText, True)


            ' The sheet's print string is set only when the transport printer is on.
            If usePrinter Then ScanEventArgs.Sheet.PrintString = MainModule.ExamDetails.PrintText
            MainModule.WriteDebugLog("+ frmScan:   mySCMgr_XPrint: ~~")
        Catch ex As Exception
            MainModule.WriteSupportLog("-@- frmScan Xprint, " & ex.Message)
            MainModule.LogMessage("-@- Xprint", ex, True)
        End Try
        MainModule.WriteDebugLog("+ frmScan:   mySCMgr_XPrint:XX")
    End Sub

    ''' <summary>
    ''' Adds one accepted row, or counts a reject and shows the error form. The manager raises it
    ''' with a document, and the document branches of ScanNow call it directly with Nothing.
    ''' </summary>
    Private Sub mySCMgr_OnDocComplete(ByVal oDOC As ScanToolsPlusLink.DocOutput) Handles mySCMgr.OnDocComplete
        Try
            MainModule.WriteDebugLog("+ frmScan:  mySCMgr_OnDocComplete: ~")

            ' Only a hardware document has its page data assigned here. The import loops have
            ' already filled ExamDetails before the call.
            If Not oDOC Is Nothing Then formProcessor.AssigOMRFormPage(oDOC.DataRecordInNCSFormat)
            If MainModule.ExamDetails.Subtitle = "" Then
                With ScanListView.Items
                    ' The sub-items must be added in exactly the column order created by
                    ' LoadLVHeader. Adding or removing one here shifts every later column,
                    ' including the image columns read by DeleteRecord and SessionComplete.
                    .Add(MainModule.ExamDetails.Coordinator)
                    Dim lvitem As ListViewItem
                    lvitem = .Item(.Count - 1)

                    ' Uses the same 6-digit padding as the printed serial number for class type
                    ' "V" with Priority.
                    If MainModule.ClassInfo.ClassType = "V" And MainModule.ClassInfo.Priority > 0 Then
                        lvitem.SubItems.Add(Format(Val(MainModule.ExamDetails.YearText), "000000"))
                    Else
                        lvitem.SubItems.Add(MainModule.ExamDetails.YearText)
                    End If

                    lvitem.SubItems.Add(MainModule.ScanControl.StudentName(MainModule.ExamDetails.YearText, MainModule.ExamDetails.BatchText, MainModule.ClassInfo.StdSuffix) & "")

                    lvitem.SubItems.Add(MainModule.ExamDetails.ClassName & "")
                    Dim col As Int16
                    For col = 1 To MainModule.Settings.MaxQuestionsPerForm
                        lvitem.SubItems.Add(MainModule.ExamDetails.Subjects(col) & "")
                    Next

                    ' Each page column gets the image name from Teachers(1) or Teachers(2). A
                    ' non-empty name is prefixed with Address when Address is set.
                    For page As Int16 = 1 To 2  'Form 1/2
                        If MainModule.ExamDetails.Teachers(page).Trim <> "" Then
                            If MainModule.ExamDetails.Address <> "" Then
                                lvitem.SubItems.Add((MainModule.ExamDetails.Address & MainModule.ExamDetails.Teachers(page)) & "")
                            Else
                                lvitem.SubItems.Add(MainModule.ExamDetails.Teachers(page) & "")
                            End If
                        Else
                            lvitem.SubItems.Add(MainModule.ExamDetails.Teachers(page) & "")
                        End If
                    Next
                    ' The scan time is shown with the time first and then the date.
                    lvitem.SubItems.Add(Format(MainModule.ExamDetails.StartDate, "HH:mm:ss dd/MM/yyyy").ToString)
                    ScanListView.SelectedItems.Clear()
                    lvitem.Selected = True
                    lvitem.Focused = True
                    lvitem.EnsureVisible()
                    lvitem = Nothing
                    ' The count is read back from the label with Val, so a blank label counts as
                    ' zero.
                    AcceptCountLabel.Text = CStr(Val(AcceptCountLabel.Text) + 1)

                    If ScanListView.Items.Count > 0 Then KeyComboBox.Enabled = False
                End With
            Else
                ' A rejected form raises Rejected by one and opens the error form modally before
                ' focus returns here. The document branches later replace this count with their
                ' own total.
                RejectCountLabel.Text = CStr(Val(RejectCountLabel.Text) + 1)

                MainModule.ShowFormModal(My.Forms.ScanErrorForm)
                Me.Focus()

            End If
        Catch ex As Exception
            ' Logs the file line number of the top stack frame of the exception.
            Dim SimpleStack As New System.Diagnostics.StackTrace(True)
            SimpleStack = New System.Diagnostics.StackTrace(ex, True)
            MainModule.WriteSupportLog("-@- frmScan_mySCMgr_OnDocComplete, " & ex.Message & " Line: " & SimpleStack.GetFrame(0).GetFileLineNumber.ToString)
            MainModule.LogMessage("-@- mySCMgr_OnDocComplete, ", ex, True)
        End Try
        MainModule.WriteDebugLog("+ frmScan:  mySCMgr_OnDocComplete: X")
    End Sub


    ''' <summary>
    ''' After a hardware session, moves each listed image from ImagePath to TempFolder under its
    ''' renamed name, then re-enables the buttons and clears CurrentSession. The same cleanup runs
    ''' on error.
    ''' </summary>
    Private Sub mySCMgr_SessionComplete(ByVal ScanEventArgs As ScanEventArgs) Handles mySCMgr.SessionComplete
        Dim imageName As String
        Dim statusWindow As StatusForm = New StatusForm()
        MainModule.WriteDebugLog("+ frmScan:  mySCMgr_SessionComplete: ~")
        Try

            With ScanListView.Items
                ' For an empty list, this step only waits, re-enables the buttons and clears the
                ' session.
                If .Count > 0 Then
                    Dim firstCol As Integer
                    Dim lastCol As Integer
                    Dim i As Integer
                    statusWindow.MessageLabel.Text = "Processing Form Images, Please Wait ....."
                    statusWindow.Show()
                    firstCol = MainModule.ScanControl.setColIdxOffSet(124)
                    lastCol = MainModule.ScanControl.setColIdxOffSet(125)

                    For i = 0 To .Count - 1
                        statusWindow.MessageLabel.Text = "Processing Form Images, Please Wait ....." & .Item(i).Text()
                        statusWindow.Refresh()
                        'Rename image file name 
                        For col As Int16 = firstCol To lastCol
                            imageName = .Item(i).SubItems(col).Text.Trim
                            ' Only non-empty names shorter than 15 characters are renamed. A cell
                            ' is updated only when the renamed .jpg exists in ImagePath; other
                            ' cells keep their old text.
                            If imageName <> "" AndAlso imageName.Length < 15 Then
                                imageName = formProcessor.RenameImageFName(imageName).Trim
                                If File.Exists(MainModule.Settings.ImagePath & imageName & ".jpg") Then
                                    File.Copy(MainModule.Settings.ImagePath & imageName & ".jpg", MainModule.Settings.TempFolder & imageName & ".jpg", True)
                                    File.Delete(MainModule.Settings.ImagePath & imageName & ".jpg")
                                    .Item(i).SubItems(col).Text = imageName
                                End If
                            End If
                        Next
                    Next

                End If
            End With
            ' Waits 200 milliseconds before the buttons come back.
            MainModule.Sleep(200)
            SetButton(True)
            statusWindow.Close()
            statusWindow = Nothing
            MainModule.CurrentSession = Nothing
        Catch ex As Exception
            SetButton(True)
            If Not statusWindow Is Nothing Then
                statusWindow.Close()
                statusWindow = Nothing
            End If
            MainModule.CurrentSession = Nothing
            Dim SimpleStack As New System.Diagnostics.StackTrace(True)
            SimpleStack = New System.Diagnostics.StackTrace(ex, True)
            MainModule.WriteSupportLog("-@- frmScan_mySCMgr_SessionComplete, " & ex.Message & " Line: " & SimpleStack.GetFrame(0).GetFileLineNumber.ToString)
            MainModule.LogMessage("-@- mySCMgr_SessionComplete, ", ex, True)
        End Try
        MainModule.WriteDebugLog("+ frmScan:  mySCMgr_SessionComplete: X")
    End Sub


    ''' <summary>
    ''' Opens the focused row's first page image in the viewer. Year, ExtraKeys and ImageFolder are
    ''' changed only for the viewer and restored in Finally.
    ''' </summary>
    Private Sub lvwSCAN_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ScanListView.MouseDoubleClick
        Dim savedYear As String
        Dim col As Integer
        Dim savedImageFolder As String
        savedYear = MainModule.ClassInfo.Year
        savedImageFolder = MainModule.Settings.ImageFolder

        Try

            ' The viewer reads the row number from Year and the image name from ExtraKeys(0), with
            ' ImageFolder pointed at TempFolder. If no row is focused, the exception is shown and
            ' Finally still restores the values.
            If ScanListView.SelectedItems IsNot Nothing Then
                'To Load the result on marking panel.
                MainModule.Settings.ImageFolder = MainModule.EnsureTrailingSlash(MainModule.Settings.TempFolder)
                col = MainModule.ScanControl.setColIdxOffSet(124)
                MainModule.ClassInfo.Year = Me.ScanListView.FocusedItem.SubItems.Item(1).Text.Trim
                MainModule.ClassInfo.ExtraKeys(0) = ScanListView.FocusedItem.SubItems.Item(col).Text.Trim
                MainModule.ClassInfo.ExtraKeys(1) = ""
                My.Forms.PageViewerForm.ShowDialog(Me)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            MainModule.WriteSupportLog("-@- frmScan lvwSCAN_MouseDoubleClick, " & ex.Message & ".." & ex.StackTrace.ToString)
            MainModule.LogMessage("-@- lvwSCAN_MouseDoubleClick, ", ex, True)

        Finally
            ' The viewer is disposed and set to Nothing, so the next double-click creates a new
            ' instance.
            My.Forms.PageViewerForm.Dispose()
            My.Forms.PageViewerForm = Nothing
            MainModule.ClassInfo.Year = savedYear
            MainModule.ClassInfo.ExtraKeys(0) = ""
            MainModule.ClassInfo.ExtraKeys(1) = ""
            MainModule.Settings.ImageFolder = savedImageFolder
        End Try
    End Sub

    ''' <summary>
    ''' Opens Explorer at the folder the document tool reads from. The trailing backslash is removed
    ''' and the path is quoted so that paths with spaces work.
    ''' </summary>
    Private Sub btnViewScan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViewScanButton.Click
        Try
            If MainModule.Settings.ScannerModel.Trim = "Document - Scan" Then
                Dim scanFile As New System.IO.FileInfo(MainModule.Settings.ScanFilePath)
                Dim filesPath As String
                Dim scanDir As String
                scanDir = scanFile.DirectoryName
                filesPath = MainModule.EnsureTrailingSlash(scanDir) & MainModule.Settings.FormName.Trim & "_files\"
                ' Uses the same "<FormName>_files" folder beside ScanFilePath that the document
                ' scan branch reads images from.
                System.Diagnostics.Process.Start("explorer.exe", """" & filesPath.TrimEnd("\"c) & """")
            ElseIf MainModule.Settings.ScannerModel.Trim = "Document - Import" Then
                System.Diagnostics.Process.Start("explorer.exe", """" & MainModule.Settings.ImportPath.TrimEnd("\"c) & """")
            End If
        Catch ex As Exception
            MainModule.WriteSupportLog("-@- frmScan btnViewScan_Click, " & ex.Message & ".." & ex.StackTrace.ToString)
            MainModule.LogMessage("-@- btnViewScan~, ", ex, True)
        End Try
    End Sub
End Class
