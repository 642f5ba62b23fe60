' Captures a batch of answer forms into ScanGrid, lets the operator correct, bypass or delete
' rows, and then hands the grid to callScan1.SaveRecord1. Settings.ScannerModel chooses how forms
' arrive. For the two "Document" models ScanNow reads the CSV lines that OmrProcessor produces and
' calls mySCMgr_OnDocComplete itself for each line. Any other model starts the ScanningManager,
' whose OnSheetAtPrintHead, XPrint, OnDocComplete and SessionComplete events do the same work
' sheet by sheet. Each row is built from the shared ExamDetails and ClassInfo objects as they
' stand when OnDocComplete runs. Selecting a row (DGV_select_row) and saving (btnCLOSE_CHECKING)
' both rerun ValidateListItemClicked, which colours cells pink and may set Status to ERROR, and
' both briefly point Settings.ImageFolder at the temp folder to show the form image.
Imports System.Reflection

Public Class ScanForm3
    '---------------------------Local Constants----
    Private Const bSHOWFORMPAGE As Boolean = True
    Private Const bHIDEFORMPAGE As Boolean = False

    Public HardwareSettings As ScanToolsPlusLink.HardwareConfig
    ''' <summary>
    ''' Scanner setup helper. ScanNow passes mySCMgr and CurrentSession to its ScanInitialise and
    ''' then calls its Scan; a result of 1 re-enables the buttons at once.
    ''' </summary>
    Private callScanner As New ScannerConfigMapper
    ''' <summary>
    ''' Processor shared by the hardware path and saving. OnSheetAtPrintHead fills and validates its
    ''' buffer for each sheet, OnDocComplete passes it the full document record, SessionComplete
    ''' uses its RenameImageFName, and btnCLOSE_CHECKING hands the form to its SaveRecord1. ScanNow
    ''' uses a local OmrFormProcessor instead.
    ''' </summary>
    Private callScan1 As New OmrFormProcessor
    ''' <summary>
    ''' Declared WithEvents so that the handlers below run for its OnSheetAtPrintHead, XPrint,
    ''' OnDocComplete and SessionComplete events. It is created once in Load and quit in FormClosed,
    ''' so one manager serves every scan made from this form.
    ''' </summary>
    Private WithEvents mySCMgr As ScanToolsPlusLink.ScanningManager
    ''' <summary>
    ''' A new OmrProcessor is made for each document-mode ScanNow run; it produces the output folder
    ''' content and returns the form lines that ScanNow walks through.
    ''' </summary>
    Private WithEvents ImportForm As OmrProcessor
    ''' <summary>
    ''' Running count of form files offered by every document-mode ScanNow run on this form.
    ''' RejectedLabel shows this count minus AcceptedLabel, so 40 files with 37 accepted rows show
    ''' 3.
    ''' </summary>
    Private ScanTotalFileQty As Integer
    Private IsRowColourPink As Boolean = False
    ''' <summary>
    ''' Copied from Settings.Retries in Load and Resize. Its band (101-139, 140-154, 155 and above)
    ''' picks smaller fonts and a larger minimum form width; values up to 100 keep the designer
    ''' fonts.
    ''' </summary>
    Private var_ScreenResolution As Integer
    ''' <summary>
    ''' Set to True by Escape and to False by Enter in the grid. While it is True,
    ''' DGVScan_CellEndEdit skips all validation and the duplicate refresh.
    ''' </summary>
    Private EDIT_SAVE As Boolean
    ''' <summary>
    ''' Index of the last grid column, question count plus 6. Columns are Status 0, number 1, name
    ''' 2, Error 3, Q1 at 4 up to Qn at n+3, Form1 at this value minus 2, Form2 at minus 1 and
    ''' DateScan at this value.
    ''' </summary>
    Private STUDSheetColSize As Integer
    ''' <summary>
    ''' Set to 4 when Settings.FormFilename is "PS" and to 5 otherwise. DGVScan_CellEndEdit then
    ''' accepts 1-4 or A-E in answer cells, plus a space or "*" in both cases.
    ''' </summary>
    Private ListEditOffset As Integer
    ''' <summary>
    ''' Value of the current cell when DGV_select_row or dgv_select_row1 last ran;
    ''' DGVScan_CellEndEdit writes it back to undo an invalid entry.
    ''' </summary>
    Private Error_string As String
    Private StudClr As Color
    ''' <summary>
    ''' Position of the last enlarged cell, stored by DGV_select_row: int_prev_Col holds its row
    ''' index and int_prev_Row its column index.
    ''' </summary>
    Private int_prev_Col As Integer
    Private int_prev_Row As Integer
    ''' <summary>
    ''' Column 1 value of the row last shown by DGV_select_row. DGVScan_CellEndEdit passes it to
    ''' StudentNoRefresh, which rechecks rows that still carry the number from before an edit.
    ''' </summary>
    Private DGV_row As String
    ''' <summary>
    ''' Number of question columns. It is Questions.Pages, or ClassInfo.Priority for a survey with
    ''' Priority above 0.
    ''' </summary>
    Private int_No_Of_Question As Integer
    Private DGV_column As Integer
    ''' <summary>
    ''' The row that ValidateListItemClicked and ClearAllSubitems_withWhite() write colours and
    ''' Status into; every caller sets it before validating.
    ''' </summary>
    Private Scanselected_row As System.Windows.Forms.DataGridViewRow
    ''' <summary>
    ''' Grid font size. It stays 8 unless Load picks 7, 6 or 5 from the resolution band. It is held
    ''' as Object and converted with CSng wherever a font is built.
    ''' </summary>
    Private var_FontSize As Object = 8
    ''' <summary>
    ''' Set in Load when the SCANNER/TransportPrinter ini value is "1". When it is False,
    ''' OnSheetAtPrintHead builds no print text and XPrint leaves the sheet's PrintString alone.
    ''' </summary>
    Private bTransportPrint As Boolean

    ''' <summary>
    ''' Returns the next sequence number for this SSID and ClassType in SCANSHEET. The first row of
    ''' the descending query holds the highest SeqNo, so 12 gives 13 and anything below 1 gives 1;
    ''' the result stays 0 when RunQuery returns False.
    ''' </summary>
    Private Function LastUsedSC() As Integer
        '********************************************************
        '-Purpose-
        'This Function Determine the Sequential in use.
        '
        '-Parameter-
        ' None
        '********************************************************
        Dim ds_rs As New ADODB.Recordset
        Dim sSQL As String
        Dim intLastUsed As Integer

        LastUsedSC = 0

        '------------------------------------------------
        ' Check record validation
        '------------------------------------------------

        sSQL = "SELECT *" & _
               " FROM SCANSHEET " & _
               " WHERE SSID = " & ClassInfo.SSID & "  And ClassType  = '" & Replace(ClassInfo.ClassType, "'", "''") & "' " & _
               " ORDER BY SeqNo DESC;"

        ' The query above doubles single quotes in ClassType so the value stays one SQL string
        ' literal; SSID goes in as a bare value.
        If RunQuery(ds_rs, sSQL) = True Then

            ' Only the first record is read, which the descending order makes the highest SeqNo.
            ' Val turns text that does not start with a digit into 0, which then falls into the
            ' below-1 case.
            intLastUsed = CInt(Val(ds_rs.Fields("SeqNo").Value))

            Select Case intLastUsed
                Case Is < 1
                    LastUsedSC = 1
                Case Else
                    LastUsedSC = intLastUsed + 1
            End Select

            ds_rs.Close()
        End If

        ds_rs = Nothing
        sSQL = Nothing

    End Function
    ''' <summary>
    ''' Prepares the form before it shows. It sizes the arrays the capture code indexes, lays out
    ''' controls for the size and resolution band, sets the key and skip controls from ClassInfo and
    ''' Settings, builds the grid columns and starts the scanning manager. An exception is logged
    ''' and the setup steps after it are skipped.
    ''' </summary>
    Private Sub frmScanPro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim sTestID As String = ""

        ' Subjects is read at 1 to int_No_Of_Question whenever a row is built, so
        ' Settings.MaxQuestionsPerForm must be at least that count. Teachers gets slots 0-2
        ' because the image names sit in slots 1 and 2.
        ReDim ExamDetails.Subjects(Settings.MaxQuestionsPerForm)
        ReDim ExamDetails.Teachers(2)
        Try

            int_No_Of_Question = Questions.Pages
            ' A survey class ("V") with Priority above 0 uses Priority as its question count
            ' instead of Questions.Pages.
            If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then
                int_No_Of_Question = ClassInfo.Priority
            End If

            ' With 40 questions this is 46, so Form1 is column 44, Form2 is 45 and the date is 46.
            ' The ReadOnly settings further down index by this value, so they must come after
            ' LoadLVHeader has built the columns.
            STUDSheetColSize = int_No_Of_Question + 6

            ' The minimum size is 1240 x 430. The grid and image box each get the form height less
            ' 222, and the three lower boxes get what remains after 95 more pixels. That comes to
            ' 127 when the image box takes the height it is given, and 119 or 109 in the two
            ' larger bands.
            If Me.Width <= 1240 Then Me.Width = 1240
            If Me.Height <= 430 Then Me.Height = 430
            ScanGrid.Height = Me.Height - 190 - 32
            ZoomPicture.Height = Me.Height - 190 - 32
            Dim GBScan_DiffAddHeight As Integer = Me.Height - ZoomPicture.Height - 30 - 50 - 15
            ' The value read from Settings.Retries selects one of the three bands below. At 100 or
            ' less no band applies and var_FontSize stays 8. frmScanPro_Resize repeats these bands
            ' but does not change var_FontSize.
            var_ScreenResolution = Settings.Retries
            If var_ScreenResolution >= 101 And var_ScreenResolution < 140 Then
                HelpLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
                BypassButton.Font = New System.Drawing.Font("Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
                ViewScanButton.Font = New System.Drawing.Font("Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
                RecordedHeaderLabel.Font = New System.Drawing.Font("Sans Serif", 7.0!)
                EnableEditCheckBox.Font = New System.Drawing.Font("Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
                If Me.Width <= 1370 Then Me.Width = 1370
                var_FontSize = 7
                RecordedHeaderLabel.Font = New System.Drawing.Font("Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
            ElseIf var_ScreenResolution >= 140 And var_ScreenResolution < 155 Then
                HelpLabel.Font = New System.Drawing.Font("Century Gothic", 7.0!)
                BypassButton.Font = New System.Drawing.Font("Sans Serif", 6.5!, System.Drawing.FontStyle.Bold)
                ViewScanButton.Font = New System.Drawing.Font("Sans Serif", 6.5!, System.Drawing.FontStyle.Bold)
                EnableEditCheckBox.Font = New System.Drawing.Font("Sans Serif", 6.5!, System.Drawing.FontStyle.Bold)
                If Me.Width <= 1385 Then Me.Width = 1385
                GBScan_DiffAddHeight = Me.Height - ZoomPicture.Height - 30 - 50 - 15 - 8
                var_FontSize = 6
                ViewScanButton.Font = New System.Drawing.Font("Sans Serif", 6.0!, System.Drawing.FontStyle.Bold)
                RecordedHeaderLabel.Font = New System.Drawing.Font("Sans Serif", 6.0!, System.Drawing.FontStyle.Bold)
            ElseIf var_ScreenResolution >= 155 Then
                HelpLabel.Font = New System.Drawing.Font("Century Gothic", 6.0!)
                BypassButton.Font = New System.Drawing.Font("Sans Serif", 6.0!, System.Drawing.FontStyle.Bold)
                ViewScanButton.Font = New System.Drawing.Font("Sans Serif", 6.0!, System.Drawing.FontStyle.Bold)
                RecordedHeaderLabel.Font = New System.Drawing.Font("Sans Serif", 6.0!)
                EnableEditCheckBox.Font = New System.Drawing.Font("Sans Serif", 5.0!, System.Drawing.FontStyle.Bold)
                Me.SkipLabel.Font = New System.Drawing.Font("Sans Serif", 5.0!, System.Drawing.FontStyle.Bold)
                If Me.Width <= 1520 Then Me.Width = 1520
                GBScan_DiffAddHeight = Me.Height - ZoomPicture.Height - 30 - 50 - 15 - 8 - 10
                var_FontSize = 5
                RecordedHeaderLabel.Font = New System.Drawing.Font("Sans Serif", 5.0!, System.Drawing.FontStyle.Bold)
            End If
            ScanGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.ControlBox = True
            Me.MaximizeBox = True
            BypassSettingGroupBox.Visible = False
            ' The grid takes two thirds of the width and the image box starts 85 pixels to its
            ' right. At width 1240 the grid is 827 (826.67 rounded on conversion), the image box
            ' starts at 912 and is 1240 - 827 - 105 = 308 wide.
            ScanGrid.Width = (Me.Width / 3) * 2
            ZoomPicture.Location = New Point(CInt(Me.Width / 3 * 2 + 10 + 75), ZoomPicture.Location.Y)
            ZoomPicture.Width = CInt(Me.Width - ScanGrid.Width - 30 - 75)
            BypassButton.Location = New Point(ScanGrid.Width + 10, BypassButton.Location.Y)
            EnableEditCheckBox.Location = New Point(ScanGrid.Width + 10, EnableEditCheckBox.Location.Y)

            ErrorTextBox.Location = New Point(CInt(Me.Width / 3 * 2 + 10 + 75), ZoomPicture.Height + 40)
            ErrorTextBox.Width = ZoomPicture.Width
            ErrorTextBox.Height = CInt(GBScan_DiffAddHeight)

            ' ScanGroupBox sits 560 pixels left of the grid width plus 75. At width 1240 that is
            ' 10 + 827 + 75 - 10 - 560 = 342, so the instruction box, which is X - 20 wide when X
            ' is over 340 and 340 wide otherwise, gets 322.
            ScanGroupBox.Location = New Point(CInt(10 + ScanGrid.Width + 75 - 10 - 560), ZoomPicture.Height + 40)
            ScanGroupBox.Height = CInt(GBScan_DiffAddHeight)

            InstructionGroupBox.Location = New Point(10, ZoomPicture.Height + 40)
            InstructionGroupBox.Height = CInt(GBScan_DiffAddHeight)

            If ScanGroupBox.Location.X > 340 Then
                InstructionGroupBox.Width = ScanGroupBox.Location.X - 20
            Else
                InstructionGroupBox.Width = 340
            End If

            HelpLabel.Height = InstructionGroupBox.Height + 10
            HelpLabel.Width = InstructionGroupBox.Width - 25

            ' The Enable Edit box appears only when Settings.UseScanEdit converts to True.
            ' btnCLOSE_CHECKING reads the same setting to word its prompt for rows that are still
            ' pink.
            If CBool(Settings.UseScanEdit) Then
                EnableEditCheckBox.Visible = True
            Else
                EnableEditCheckBox.Visible = False
            End If
            IsFirstRun = False
            ' The manager is created here and kept until FormClosed calls Quit. Its License is set
            ' from Settings.ProductKey before the form can start any scan.
            mySCMgr = New ScanToolsPlusLink.ScanningManager()
            mySCMgr.License = Settings.ProductKey
            '------------------------------------------------
            ' Show Class/Session at 1st column
            '------------------------------------------------
            With ClassInfo
                ' The label shows ClassSuffix alone if it already starts with the three-digit
                ' SSID. Otherwise it shows SSID, "-" and the suffix, so SSID 7 with suffix "A"
                ' gives "007-A".
                If Strings.Left(.ClassSuffix, 3) = Format(Val(.SSID), "000") Then
                    SsNoLabel.Text = .ClassSuffix
                Else
                    SsNoLabel.Text = Format(Val(.SSID), "000") + "-" + .ClassSuffix
                End If
            End With

            ' A Batch of "-" disables the key list and leaves ExamDetails.BatchText untouched.
            ' Otherwise the list starts at entry 0 and BatchText becomes the first character of
            ' the chosen entry.
            If ClassInfo.Batch = "-" Then
                '------------------------------------------------
                ' Key disable
                '------------------------------------------------
                KeyComboBox.Enabled = False
            Else
                KeyComboBox.SelectedIndex = 0
                ' When Seq is above 0 in the Class module, the type is read from the first item of
                ' the main form's list, at the subitem index that ScanControl.setColIdxOffSet
                ' gives for 130. In every other case it is Settings.DefaultStudNoType.
                If ClassInfo.Seq > 0 Then             ' Answer Key Scan ------
                    If Settings.ModuleType.Trim = "Class" Then
                        Dim iIdx As Integer = ScanControl.setColIdxOffSet(130)
                        sTestID = My.Forms.MainForm.lvwMAIN.Items(0).SubItems(iIdx).Text.Trim
                        TitleLabel.Text = "Test Title :"
                    Else
                        sTestID = Settings.DefaultStudNoType
                        TitleLabel.Text = "Session:"
                    End If
                Else
                    sTestID = Settings.DefaultStudNoType
                End If

                ' Load cboKEY according to the student number type
                If sTestID = "R" Then
                    KeyComboBox.SelectedIndex = 0
                ElseIf sTestID = "I" Then
                    KeyComboBox.SelectedIndex = 1
                ElseIf sTestID = "N" Then
                    KeyComboBox.SelectedIndex = 2
                End If
                ' Any value other than "R", "I" or "N" leaves entry 0 selected. BatchText is later
                ' passed to StudentName, StudentNoExistInStudList and RenameImageFName.
                ExamDetails.BatchText = Strings.Left(KeyComboBox.Text, 1)
            End If
            ' Skip starts off and locked. A survey with a blank Batch unlocks it, a survey with
            ' Batch "-" locks it checked, and the Session module unlocks it unchecked for other
            ' class types. While it is checked, the number shading and in-session duplicate checks
            ' are skipped and the transport print shows the number instead of the name.
            SkipLabel.ForeColor = System.Drawing.Color.DarkGray
            SkipCheckBox.Enabled = False
            If ClassInfo.ClassType = "V" Then
                If ClassInfo.Batch = "" Then
                    SkipLabel.ForeColor = System.Drawing.Color.DimGray
                    SkipCheckBox.Enabled = True
                ElseIf ClassInfo.Batch = "-" Then
                    SkipLabel.ForeColor = System.Drawing.Color.DarkGray
                    SkipCheckBox.Enabled = False
                    SkipCheckBox.Checked = True
                End If
            Else
                If Settings.ModuleType.Trim = "Session" Then
                    SkipLabel.ForeColor = System.Drawing.Color.DarkGray
                    SkipCheckBox.Enabled = True
                    SkipCheckBox.Checked = False
                End If
            End If

            ' Builds the columns from int_No_Of_Question, so it must run after that count is set
            ' and before the ReadOnly lines below that index the columns.
            LoadLVHeader()

            ScanTotalFileQty = 0
            ' View Scan is shown only for the two document models, the only ones btnViewScan_Click
            ' has a folder to open for.
            If Settings.ScannerModel.Trim = "Document - Scan" Or Settings.ScannerModel.Trim = "Document - Import" Then
                ViewScanButton.Visible = True
                ViewScanButton.Enabled = True
                If EnablePdf = "True" Then
                    ViewScanButton.Text = "View Scan"
                Else
                    ViewScanButton.Text = "View Scan"
                End If
            Else
                ViewScanButton.Visible = False
                ViewScanButton.Enabled = False
                ViewScanButton.Text = "View Scan"
            End If
            BlankCheckBox.Checked = Settings.DefaultBypassBlank
            ExamDetails.Grade = ""

            ' For surveys with a Priority, ExamDetails.Grade starts from ScanControl.LastUsedSNo;
            ' other classes leave it blank.
            If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then
                ExamDetails.Grade = ScanControl.LastUsedSNo().ToString
                LogMessage("FS: Survey Scan~ ")
            End If
            ' Status, name, Error, the two image columns and the date stay read-only. For an
            ' AMENDED row, DGV_select_row clears ReadOnly on the current cell in the other
            ' columns.
            ScanGrid.Columns(0).ReadOnly = True 'count no.
            ScanGrid.Columns(2).ReadOnly = True 'name
            ScanGrid.Columns(3).ReadOnly = True 'Form size
            ScanGrid.Columns(STUDSheetColSize).ReadOnly = True ' response date
            ScanGrid.Columns(STUDSheetColSize - 1).ReadOnly = True
            ScanGrid.Columns(STUDSheetColSize - 2).ReadOnly = True
            If Settings.FormFilename = "PS" Then
                ListEditOffset = 4 ' validate the response (1,2,3,4)
            Else
                ListEditOffset = 5 ' validate the response (A,B,C,D,E)
            End If
            If ReadIni("SCANNER", "TransportPrinter") = "1" Then
                bTransportPrint = True
            Else
                bTransportPrint = False
            End If

            ' DataGridView.DoubleBuffered is protected, so it is set through reflection with
            ' NonPublic binding to cut flicker while rows repaint.
            ScanGrid.GetType().GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(ScanGrid, True, Nothing)
            ' All three grid font settings use var_FontSize, so new rows match the band chosen
            ' above.
            ScanGrid.RowsDefaultCellStyle.Font = New System.Drawing.Font("Courier New", CSng(var_FontSize))
            ScanGrid.Font = New System.Drawing.Font("Courier New", CSng(var_FontSize))
            ScanGrid.DefaultCellStyle.Font = New System.Drawing.Font("Courier New", CSng(var_FontSize))
            LogMessage("FS~ " & _
               ClassInfo.ClassType & "_" & _
               ClassInfo.SubjectCode & "_L" & _
               ClassInfo.LevelCode & "_" & _
               ClassInfo.StdSuffix & "_" & _
               ClassInfo.ClassSuffix & _
               "  STy " & sTestID)
        Catch ex As Exception
            LogMessage("-@- frmScanPro: Load: ExERROR: ")
            LogMessage("", ex, True)
        End Try


    End Sub

    ''' <summary>
    ''' Repeats the Load layout for the new size and clamps the size again, which can raise Resize
    ''' once more. It sets fonts for each band, including SkipLabel, but leaves var_FontSize alone.
    ''' </summary>
    Private Sub frmScanPro_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            If Me.Width <= 1240 Then Me.Width = 1240
            If Me.Height <= 430 Then Me.Height = 430
            ScanGrid.Height = Me.Height - 190 - 32
            ZoomPicture.Height = Me.Height - 190 - 32
            Dim GBScan_DiffAddHeight As Integer = Me.Height - ZoomPicture.Height - 30 - 50 - 15
            var_ScreenResolution = Settings.Retries
            If var_ScreenResolution >= 101 And var_ScreenResolution < 140 Then
                HelpLabel.Font = New System.Drawing.Font("Century Gothic", 8.0!)
                BypassButton.Font = New System.Drawing.Font("Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
                ViewScanButton.Font = New System.Drawing.Font("Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
                RecordedHeaderLabel.Font = New System.Drawing.Font("Sans Serif", 7.0!)
                EnableEditCheckBox.Font = New System.Drawing.Font("Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
                If Me.Width <= 1370 Then Me.Width = 1370
                SkipLabel.Font = New System.Drawing.Font("Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
            ElseIf var_ScreenResolution >= 140 And var_ScreenResolution < 155 Then
                HelpLabel.Font = New System.Drawing.Font("Century Gothic", 7.0!)
                BypassButton.Font = New System.Drawing.Font("Sans Serif", 6.5!, System.Drawing.FontStyle.Bold)
                ViewScanButton.Font = New System.Drawing.Font("Sans Serif", 6.5!, System.Drawing.FontStyle.Bold)
                EnableEditCheckBox.Font = New System.Drawing.Font("Sans Serif", 6.5!, System.Drawing.FontStyle.Bold)
                If Me.Width <= 1385 Then Me.Width = 1385
                GBScan_DiffAddHeight = Me.Height - ZoomPicture.Height - 30 - 50 - 15 - 8
                SkipLabel.Font = New System.Drawing.Font("Sans Serif", 6.0!, System.Drawing.FontStyle.Bold)
            ElseIf var_ScreenResolution >= 155 Then
                HelpLabel.Font = New System.Drawing.Font("Century Gothic", 6.0!)
                BypassButton.Font = New System.Drawing.Font("Sans Serif", 6.0!, System.Drawing.FontStyle.Bold)
                ViewScanButton.Font = New System.Drawing.Font("Sans Serif", 6.0!, System.Drawing.FontStyle.Bold)
                RecordedHeaderLabel.Font = New System.Drawing.Font("Sans Serif", 6.0!)
                EnableEditCheckBox.Font = New System.Drawing.Font("Sans Serif", 6.0!, System.Drawing.FontStyle.Bold)
                SkipLabel.Font = New System.Drawing.Font("Sans Serif", 5.0!, System.Drawing.FontStyle.Bold)
                If Me.Width <= 1520 Then Me.Width = 1520
                GBScan_DiffAddHeight = Me.Height - ZoomPicture.Height - 30 - 50 - 15 - 8 - 10
            End If
            ScanGrid.Width = (Me.Width / 3) * 2
            ZoomPicture.Location = New Point(CInt(Me.Width / 3 * 2 + 10 + 75), ZoomPicture.Location.Y)
            ZoomPicture.Width = CInt(Me.Width - ScanGrid.Width - 30 - 75)
            BypassButton.Location = New Point(ScanGrid.Width + 10, BypassButton.Location.Y)
            EnableEditCheckBox.Location = New Point(ScanGrid.Width + 10, EnableEditCheckBox.Location.Y)
            ErrorTextBox.Location = New Point(CInt(Me.Width / 3 * 2 + 10 + 75), ZoomPicture.Height + 40)
            ErrorTextBox.Width = ZoomPicture.Width
            ErrorTextBox.Height = CInt(GBScan_DiffAddHeight)
            ScanGroupBox.Location = New Point(CInt(10 + ScanGrid.Width + 75 - 10 - 560), ZoomPicture.Height + 40)
            ScanGroupBox.Height = CInt(GBScan_DiffAddHeight)
            InstructionGroupBox.Location = New Point(10, ZoomPicture.Height + 40)
            InstructionGroupBox.Height = CInt(GBScan_DiffAddHeight)
            If ScanGroupBox.Location.X > 340 Then
                InstructionGroupBox.Width = ScanGroupBox.Location.X - 20
            Else
                InstructionGroupBox.Width = 340
            End If
            HelpLabel.Height = InstructionGroupBox.Height + 10
            HelpLabel.Width = InstructionGroupBox.Width - 25
            ' On wide layouts ScanGroupBox is placed right of the instruction box by half the gap
            ' between them. With the instruction width set to X - 20 just above, that half gap
            ' works out to 10.
            If ScanGrid.Width > 913 Then
                Dim oVal As Integer = CInt((ScanGroupBox.Location.X - InstructionGroupBox.Width) / 2)
                ScanGroupBox.Location = New Point(10 + InstructionGroupBox.Width + oVal, ZoomPicture.Height + 40)
            End If
            ZoomPicture.MouseWheelDivisor = 300
        Catch ex As Exception
            LogMessage("-@- frmScanPro: Resize: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Closing runs the same checks and save as the Save button. The close is cancelled when a row
    ''' blocks the save, when the user cancels a prompt, when an exception occurs, or when rows
    ''' remain after SaveRecord1. An empty grid closes at once.
    ''' </summary>
    Private Sub frmScanPro_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If btnCLOSE_CHECKING() = True Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Quits the scanning manager before the references are dropped, then disposes the form.
    ''' </summary>
    Private Sub frmScanPro_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        mySCMgr.Quit()
        mySCMgr = Nothing
        callScanner = Nothing
        callScan1 = Nothing
        LogMessage("FS:x")
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Keeps ExamDetails.BatchText equal to the first character of the chosen key entry.
    ''' </summary>
    Private Sub cboKEY_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeyComboBox.SelectedValueChanged
        ExamDetails.BatchText = Strings.Left(KeyComboBox.Text, 1)
    End Sub

    ''' <summary>
    ''' Makes the label act as part of the checkbox: a click flips the box, but only while the box
    ''' is enabled.
    ''' </summary>
    Private Sub lblSKIPSTUDNOTYPE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkipLabel.Click

        With SkipCheckBox
            If .Enabled Then
                If .CheckState = CheckState.Checked Then
                    .Checked = False
                Else
                    .Checked = True
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Before scanning, looks for register numbers and NRICs that appear more than once in the
    ''' student list for this class or session, and lets the user stop if any are found. ScanNow
    ''' runs, with a wait cursor, only after that check.
    ''' </summary>
    Private Sub btnSCAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanButton.Click
        Try
            ' EnablePdf is compared as text. When it is "True", a PdfConverter pass runs before
            ' the student list is read.
            If EnablePdf = "True" Then
                Dim pdf As New PdfConverter
                pdf.PDF_FILE()
            End If


            Dim adoDoesStudExist As New ADODB.Recordset
            Dim sSQL As String = ""
            Dim StudNoCol As New Collection
            Dim StudNo As New Collection
            Dim StudNRIC As New Collection
            Dim bContinueScan As Boolean = True
            Dim Rec As String = ""
            Dim iCount As Integer = 0

            LogMessage("FS: btnSCAN~")

            Dim ssIDPar As String = ""
            Dim ssIDVal As String = ""
            Dim isNumeric As Boolean = True

            ScanGrid.DefaultCellStyle.Font = New System.Drawing.Font("Courier New", CSng(var_FontSize))
            ' When YearKeyField is txtAcademicYr, the year filter uses the AcademicYr column with
            ' ClassInfo.Room as a quoted text value. Otherwise it uses the Yr column with
            ' ClassInfo.SubjectCode converted by Val.
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                ssIDPar = "AcademicYr"
                ssIDVal = ClassInfo.Room.Trim
                isNumeric = False
            Else
                ssIDPar = "Yr"
                ssIDVal = ClassInfo.SubjectCode.Trim
            End If

            ' Starting a scan locks the Skip box. When Skip is checked, the key list is also
            ' emptied and disabled.
            SkipLabel.ForeColor = System.Drawing.Color.DarkGray
            If SkipCheckBox.Checked = True Then
                KeyComboBox.Items.Clear()
                KeyComboBox.Enabled = False
            End If
            SkipCheckBox.Enabled = False
            StudNo.Clear()
            StudNRIC.Clear()
            With ClassInfo
                ' The Session module lists every student of this SSID and ClassType by SeqNo,
                ' narrowed to the year when OperatedByYear is set. Non-survey classes in other
                ' modules match year, level, class and type; surveys match year, SSID and type.
                ' Each text value has its single quotes doubled.
                If Settings.ModuleType.Trim = "Session" Then

                    sSQL = "SELECT * FROM STUDLIST WHERE SSID = " & .SSID & " And ClassType = '" & Replace(.ClassType, "'", "''") & "' "
                    LogMessage("FS: Scan~" & ssIDPar & ", " & ssIDVal & _
                                  ", CT " & .ClassType & ", " & .ClassSuffix)

                    If Settings.OperatedByYear Then
                        ' A numeric key goes in bare through Val, so a non-numeric SubjectCode
                        ' becomes 0. A text key is quoted with its single quotes doubled.
                        sSQL = sSQL & "AND " & ssIDPar & " = " & IIf(isNumeric, Val(ssIDVal), "'" & Replace(ssIDVal, "'", "''") & "'") & " "
                    End If

                    sSQL = sSQL & "ORDER BY SeqNo "
                ElseIf .ClassType <> "V" Then
                    sSQL = "SELECT * FROM STUDLIST WHERE Yr = " & CStr(Val(.SubjectCode)) & _
                     " AND StudLevel = '" & Replace(.LevelCode, "'", "''") & "'" & _
                     " AND StudClass = '" & Replace(.StdSuffix, "'", "''") & "'" & _
                     " AND ClassType = '" & Replace(.ClassType, "'", "''") & "' ORDER BY StudRegNo"
                Else
                    sSQL = "SELECT * FROM STUDLIST WHERE Yr = " & CStr(Val(.SubjectCode)) & _
                         " AND SSID = " & .SSID & _
                         " AND ClassType = '" & Replace(.ClassType, "'", "''") & "' ORDER BY StudRegNo"
                End If

            End With

            ' Loop through all students records
            ' read student number and insert it into a temp. collection 

            If RunQuery(adoDoesStudExist, sSQL) = True Then
                With adoDoesStudExist
                    ' StudNoCol pools every register number and NRIC seen so far, and a value
                    ' already in the pool counts as a duplicate. Duplicate register numbers go to
                    ' StudNo and non-blank duplicate NRICs to StudNRIC, each listed once. Because
                    ' the pool is shared, a register number that equals some NRIC also counts.
                    ' Rows numbered 1001, 1002, 1001, 1001 put 1001 in StudNo once.
                    Do Until .EOF

                        If ScanControl.FoundDuplicate(StudNoCol, CStr(.Fields("StudRegNo").Value)) = False Then
                            StudNoCol.Add(.Fields("StudRegNo").Value)
                        Else
                            If ScanControl.FoundDuplicate(StudNo, CStr(.Fields("StudRegNo").Value)) = False Then
                                StudNo.Add(.Fields("StudRegNo").Value)
                            End If
                        End If

                        'Check Nric
                        If ScanControl.FoundDuplicate(StudNoCol, CStr(.Fields("StudNRIC").Value)) = False Then
                            StudNoCol.Add(.Fields("StudNRIC").Value)
                        Else
                            If ScanControl.FoundDuplicate(StudNRIC, CStr(.Fields("StudNRIC").Value)) = False And .Fields("StudNRIC").Value.ToString.Trim <> "" Then
                                StudNRIC.Add(.Fields("StudNRIC").Value)
                            End If
                        End If
                        .MoveNext()

                    Loop
                    .Close()
                End With

                ' Register numbers are listed before NRICs. iCount runs across both lists, so the
                ' message holds at most 25 lines in total; with 30 duplicate numbers and 4 NRICs,
                ' the first 25 numbers appear and no NRIC. Collection items are numbered from 1.
                If StudNo.Count > 0 Then

                    For iLoop As Int16 = 1 To StudNo.Count

                        'filter to top 25 records
                        iCount = iCount + 1
                        If iCount <= 25 Then
                            Rec += "- Register No. : " & StudNo.Item(iLoop) & vbCrLf
                        End If

                    Next
                End If

                If StudNRIC.Count > 0 Then
                    For iLoop As Int16 = 1 To StudNRIC.Count

                        'filter to top 25 records
                        iCount = iCount + 1
                        If iCount <= 25 And StudNRIC(iLoop).ToString.Trim <> "" Then
                            Rec += "- NRIC No. : " & StudNRIC.Item(iLoop) & vbCrLf
                        End If

                    Next
                End If
            End If

            ' Any listed duplicate asks whether to go on. No leaves a hint in the main status bar
            ' and skips ScanNow; Yes scans anyway.
            If Rec.Trim <> "" Then
                LogMessage(Format(Now(), "dd_MM_yyyy hh:mm:ss") & "  MB:-The current " & Settings.ModuleType.Trim & " that you have selected to scan has inconsistent or duplicated student particulars." & _
                        Rec & vbCrLf & "Suggest you proceed to amend the error in the Student List section first" & _
                        ".However you may still proceed to scan from here, but the report may not be consistent." & _
                    "Do You Want To Proceed?", False)
                If MsgBox("The current " & Settings.ModuleType.Trim & " that you have selected to scan has inconsistent or duplicated student particulars." & _
                    vbCrLf & vbCrLf & Rec & _
                    vbCrLf & "Suggest you proceed to amend the error in the Student List section first" & _
                    "." & vbCrLf & "However you may still proceed to scan from here, but the report may not be consistent." & _
                    vbCrLf & "Do You Want To Proceed?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                    LogMessage("MB:->>NO")
                    My.Forms.MainForm.StatusLabel.Text = "Select <Student List> menu to correct the student particulars now."
                    bContinueScan = False
                Else
                    LogMessage("MB:->>Yes")
                End If
            End If
            If bContinueScan = True Then
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ScanNow()
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End If

        Catch ex As Exception
            LogMessage("-@- frmScanPro: btnScan_Click: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' The Delete button and the Delete key both go through DeleteRecord.
    ''' </summary>
    Private Sub btnDELETE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        LogMessage("FS: btnDELETE~")
        DeleteRecord()
    End Sub

    ''' <summary>
    ''' Runs the same checks and save as closing, but ignores the result, so the form stays open
    ''' either way.
    ''' </summary>
    Private Sub btnSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Try
            LogMessage("FS: btnSAVE~")
            btnCLOSE_CHECKING()


        Catch ex As Exception
            LogMessage("-@- frmScanPro: btnSave: ")
            LogMessage("", ex, True)
            MsgBox("frmScanPro: Save record Ex Error.")
        End Try

    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds every grid column from scratch. Their order fixes the indexes the rest of the form
    ''' uses, since cells are mostly reached by number rather than by the column names set here.
    ''' </summary>
    Private Sub LoadLVHeader()
        Try
            Dim colText() As String = {"Form Page 1", "Form Page 2"}
            Dim lvwWidth As Short = 45

            With ScanGrid.Columns
                .Clear()

                ' status
                ScanGrid.Columns.Add("Status", "Status")
                ScanGrid.Columns("Status").Width = 100
                ' SNo or StudentNo
                If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then
                    ' Survey rows show a six-digit serial number in column 1 in place of a student
                    ' number.
                    .Add("SNo", "SNo")
                    ScanGrid.Columns("SNo").Width = 90
                    ScanGrid.Columns("SNo").ReadOnly = True
                    .Add("StudName", "Student Name")
                    ' Survey rows show no name, but the column stays at the least width (5; Mono
                    ' throws below it) so later column indexes do not move.
                    ScanGrid.Columns("StudName").Width = 5
                    ScanGrid.Columns("StudName").ReadOnly = True
                Else
                    .Add("StudNo", "StudentNo")
                    ScanGrid.Columns("StudNo").Width = 140
                    ScanGrid.Columns("StudNo").ReadOnly = True
                    .Add("StudName", "Student Name")
                    ScanGrid.Columns("StudName").Width = 200
                    ScanGrid.Columns("StudName").ReadOnly = True
                End If
                ' Error message
                .Add("Error", "Error")
                ' The Error column is kept 5 pixels wide; OnDocComplete writes
                ' ExamDetails.ClassName into it.
                ScanGrid.Columns("Error").Width = 5
                ScanGrid.Columns("Error").ReadOnly = True
                ' Student Answer

                For idx As Int16 = 0 To int_No_Of_Question - 1
                    If idx + 1 > 99 Then
                        lvwWidth = 50
                    End If
                    ' Outside surveys int_No_Of_Question equals Questions.Pages, so every
                    ' question gets a column.
                    If idx + 1 <= Questions.Pages Or (ClassInfo.ClassType = "V" And ClassInfo.Priority > 0) Then
                        .Add("Q" & idx + 1, "Q" & idx + 1)
                        ScanGrid.Columns("Q" & idx + 1).Width = lvwWidth
                        ScanGrid.Columns("Q" & idx + 1).ReadOnly = True
                    End If
                Next
                ' Form Status
                .Add("Form1", colText(0))   'focus on page 1
                ScanGrid.Columns("Form1").Width = 142
                ScanGrid.Columns("Form1").ReadOnly = True
                ' Form2 is kept 5 pixels wide and is not set read-only here; Load marks it
                ' read-only afterwards by index.
                .Add("Form2", colText(1))
                ScanGrid.Columns("Form2").Width = 5  'hide
                ' Date
                .Add("DateScan", "Date Scanned")
                ScanGrid.Columns("DateScan").Width = 162
                ScanGrid.Columns("DateScan").ReadOnly = True
            End With
        Catch ex As Exception
            LogMessage("-@- frmScanPro: LoadLVHeader: ExERROR: ")
            LogMessage("", ex, True)
        End Try

    End Sub
    ''' <summary>
    ''' After a confirmation, deletes the image files named in the image columns of each selected
    ''' row from Settings.TempFolder, removes those rows, updates the counter and reselects a row.
    ''' An empty grid does nothing; if there are rows but none is selected, the user is told so.
    ''' </summary>
    Private Sub DeleteRecord()
        Try
            Dim lv = ScanGrid
            If lv.Rows.Count > 0 Then
                If lv.SelectedRows.Count > 0 Then
                    LogMessage(Format(Now(), "dd_MM_yyyy hh:mm:ss") & "MB:-frmScanPro: DeleteRecord:Just ScanWindow: Are You Sure You Want To Delete The Selected Record(s) ?", False)
                    If MessageBox.Show("Are You Sure You Want To Delete The Selected Record(s) ?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        LogMessage("MB:->>Yes")
                        Dim Col_No As Integer
                        Dim Col_File As Integer

                        ' The file loop runs over the columns from the index setColIdxOffSet gives
                        ' for Form1 up to the one it gives for Form2.
                        Col_No = ScanControl.setColIdxOffSet(STUDSheetColSize - 2)
                        Col_File = ScanControl.setColIdxOffSet(STUDSheetColSize - 1)

                        For iLoop As Integer = 0 To lv.Rows.Count - 1

                            If lv.Rows(iLoop).Selected = True Then
                                For col As Int16 = Col_No To Col_File
                                    If lv.Item(col, iLoop).Value.length > 0 Then
                                        ' A name with a dot after its first character is used as
                                        ' the full file name; any other name gets ".jpg". So
                                        ' "0001_A.tif" is deleted as it stands, and "0001_A" is
                                        ' deleted as "0001_A.jpg".
                                        If lv.Item(col, iLoop).Value.Trim.IndexOf(".") > 0 Then
                                            If System.IO.File.Exists(Settings.TempFolder & lv.Item(col, iLoop).Value.Trim) Then
                                                System.IO.File.Delete(Settings.TempFolder & lv.Item(col, iLoop).Value.Trim)
                                            End If
                                        Else
                                            If System.IO.File.Exists(Settings.TempFolder & lv.Item(col, iLoop).Value.Trim & ".jpg") Then
                                                System.IO.File.Delete(Settings.TempFolder & lv.Item(col, iLoop).Value.Trim & ".jpg")
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        Next
                        ' Rows are removed only after the files, because the file loop reads the
                        ' names from the row cells.
                        For Each selectedRow As DataGridViewRow In lv.SelectedRows
                            ScanGrid.Rows.Remove(selectedRow)
                        Next
                        ' AcceptedLabel becomes the number of rows left, while RejectedLabel keeps
                        ' its value. An emptied grid re-enables the key list, as SetButton does.
                        If lv.Rows.Count > 0 Then
                            lv.Rows(lv.CurrentRow.Index).Selected = True
                            AcceptedLabel.Text = lv.Rows.Count
                        Else
                            KeyComboBox.Enabled = True
                        End If
                        ErrorTextBox.Text = ""
                        ErrorTextBox.BackColor = System.Drawing.Color.White
                        ErrorTextBox.Refresh()
                        ZoomPicture.Image = Nothing
                        ZoomPicture.Refresh()
                        ' DGV_select_row then shows the image and errors of whichever row is now
                        ' selected.
                        DGV_select_row()
                    Else
                        LogMessage("MB:->>No")
                    End If
                Else
                    MsgBox("No Record(s) Selected !!!", MsgBoxStyle.Exclamation)
                    LogMessage("MB:-DeleteRecord:-No Record(s) Selected !!!")
                End If
            End If

        Catch ex As Exception
            LogMessage("-@- frmScanPro:DeleteRecord: Ex Error")
            LogMessage("", ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Enables or disables the four action buttons together. The key list is enabled only while the
    ''' grid is empty, so the number type cannot change once rows exist.
    ''' </summary>
    Private Sub SetButton(ByVal pSTATE As Boolean)
        ScanButton.Enabled = pSTATE
        SaveButton.Enabled = pSTATE
        DeleteButton.Enabled = pSTATE
        CloseButton.Enabled = pSTATE
        If ScanGrid.Rows.Count > 0 Then
            KeyComboBox.Enabled = False
        Else
            KeyComboBox.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Captures forms from the source named in Settings.ScannerModel. The two document models run
    ''' to the end here: they clear the output folder, run OmrProcessor, and for each CSV line fill
    ''' the buffer, gather validation text in ExamDetails.Subtitle, move the image into
    ''' Settings.TempFolder under its new name and call mySCMgr_OnDocComplete to add a row. Any
    ''' other model starts a hardware scan whose results arrive later through the manager's events.
    ''' </summary>
    Private Sub ScanNow()
        '------------------------------------------------
        ' Dim Var
        '------------------------------------------------
        Dim arrDatFiles() As String = {".dat", ".ndx", ".tif"}
        ' Local processor for the document models; the hardware events use callScan1 instead.
        Dim oScan As New OmrFormProcessor
        Dim lstFiles() As String = Nothing

        Dim ScanFromFilename As String = ""
        Dim iIdx As Integer = 0
        Dim arrSrcIdxPos As Integer = 0
        Dim arrBarcodeIdxPos As Integer = 0
        Dim iTotalForm As Integer = 0
        Dim errMessage As String = ""

        Try
            Dim sourcePath, filename, extension As String
            Dim fs As System.IO.FileInfo

            If Settings.ScannerModel.Trim = "Document - Import" Then

                If Settings.ImportPath.Trim <> "" Then
                    ImportForm = New OmrProcessor
                    ImportForm._isImportSkipped = False
                    CloseButton.Enabled = False
                    ScanButton.Enabled = False
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    '------------------------------------------------
                    ' Clear Dir
                    '------------------------------------------------

                    If Not Settings.BatchDebug And System.IO.Directory.Exists(EnsureTrailingSlash(Settings.OutputPath)) Then
                        For Each file As String In System.IO.Directory.GetFiles(EnsureTrailingSlash(Settings.OutputPath))
                            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
                        Next
                    End If

                    If ImportForm.ImportFormData(Settings.ImportPath) Then
                        ' The file count of ImportPath is both added to the running
                        ' ScanTotalFileQty and kept in iTotalForm, which counts this run's
                        ' rejects.
                        ScanTotalFileQty += oScan.getTotalFiles(Settings.ImportPath, "")
                        iTotalForm = oScan.getTotalFiles(Settings.ImportPath, "")
                        ' fileValidation returns "" when the output can be read and "001" when
                        ' there is none; any other text means another problem. Each case leads to
                        ' a different message below.
                        errMessage = ImportForm.fileValidation(Settings.OutputPath & "\" & Settings.ReportLanguage)
                        If errMessage.Trim = "" Then

                            lstFiles = ImportForm.readCSVFileForms(Settings.OutputPath & "\" & Settings.ReportLanguage)
                            If lstFiles.Length > 0 Then
                                MessageBox.Show("Form import processed successfully.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Form import processed successfully.")
                                sourcePath = ""
                                fs = Nothing
                                filename = ""
                                extension = ""
                                ' Positions of the "answers" and "Barcode" fields in the
                                ' semicolon-separated header line; every form line is read with
                                ' these positions.
                                arrSrcIdxPos = ImportForm.getStartPositionByHeader(ImportForm.csvHeaderLine, "answers", ";")
                                arrBarcodeIdxPos = ImportForm.getStartPositionByHeader(ImportForm.csvHeaderLine, "Barcode", ";")

                                While iIdx < lstFiles.Length
                                    ScanFromFilename = lstFiles(iIdx)
                                    'extract file list using current idx
                                    oScan.InitOMRBuffer()

                                    oScan.AssignOMRBuffer(ScanFromFilename.Trim, arrSrcIdxPos, arrBarcodeIdxPos, ";")
                                    'file validation
                                    errMessage = ImportForm.fileDataValidation(ScanFromFilename, arrSrcIdxPos, arrBarcodeIdxPos, ";"c)
                                    WriteDebugLog("+ ")

                                    ' A validation message other than "001" is added to Subtitle
                                    ' as "Form <first field> is <message>". ValidateDoc runs only
                                    ' while Subtitle is still empty.
                                    If errMessage <> "" And errMessage <> "001" Then
                                        ExamDetails.Subtitle &= "Form " & ScanFromFilename.Trim.Split(";"c)(0).Trim & " is " & errMessage.ToLower & " " & vbNewLine
                                    End If

                                    If ExamDetails.Subtitle = "" Then
                                        ExamDetails.Subtitle = oScan.ValidateDoc(Me)
                                    End If

                                    If ScanFromFilename.Trim.Split(";"c).Length > 0 Then
                                        Try
                                            ' The first field of the line is the image path. Its
                                            ' folder becomes ImagePath, and the name is changed
                                            ' through RenameImageFName with BatchText and YearText
                                            ' before the file moves.
                                            fs = New System.IO.FileInfo(ScanFromFilename.Trim.Split(";"c)(0).ToString.Trim)
                                            sourcePath = fs.DirectoryName
                                            System.IO.Directory.CreateDirectory(EnsureTrailingSlash(Settings.ImageFolder))
                                            Settings.ImagePath = EnsureTrailingSlash(sourcePath)
                                            filename = fs.Name
                                            extension = fs.Extension

                                            filename = oScan.RenameImageFName(filename.Replace(fs.Extension, ""), fs.Extension, ExamDetails.BatchText, ExamDetails.YearText).Trim
                                            If ExamDetails.Subtitle.Trim = "" Or ExamDetails.Subtitle.Trim <> "" Then
                                                ' The file under the new name is copied from the
                                                ' source folder into TempFolder and then deleted at
                                                ' the source, unless TempFolder already holds a file
                                                ' of that name. ImagePath then points at
                                                ' ImageFolder.
                                                If Not System.IO.File.Exists(EnsureTrailingSlash(Settings.TempFolder) & filename & extension) Then
                                                    fs = New System.IO.FileInfo(EnsureTrailingSlash(sourcePath) & filename & extension)
                                                    fs.CopyTo(EnsureTrailingSlash(Settings.TempFolder) & filename & extension, True)
                                                    System.IO.File.Delete(EnsureTrailingSlash(sourcePath) & filename & extension)
                                                End If
                                                Settings.ImagePath = EnsureTrailingSlash(Settings.ImageFolder)
                                            End If
                                        Catch ex As Exception
                                            ' A failure on one form's image is logged and shown,
                                            ' and the loop still goes on to add that form's row.
                                            WriteSupportLog("-@- fS822Importing.." & ex.Message)
                                            LogMessage("-@- MB:Importing.", ex, True)
                                            MessageBox.Show("frmScanPro: Scannow: " & ex.Message)
                                        Finally
                                            fs = Nothing
                                        End Try
                                    End If

                                    ' The blank ClassName fills the Error column and Teachers(1)
                                    ' carries the image name into the Form1 column. OnDocComplete
                                    ' gets Nothing, so it skips the page assignment used for
                                    ' scanner documents.
                                    ExamDetails.ClassName = " "
                                    ExamDetails.Teachers(1) = filename & extension
                                    mySCMgr_OnDocComplete(Nothing)
                                    filename = ""
                                    'update idx
                                    iIdx += 1

                                End While

                                ' Files counted in the folder but missing from the CSV are
                                ' reported as rejected, so 40 files and 37 lines give 3.
                                If iTotalForm <> lstFiles.Length Then
                                    MessageBox.Show("Form import completed with some forms rejected." & vbCrLf & "Current import " & (iTotalForm - lstFiles.Length).ToString & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    LogMessage("MB:-Form import completed with some forms rejected. Current import " & (iTotalForm - lstFiles.Length).ToString & " forms rejected.")
                                End If
                                ' Rejected is the running file total less the accepted rows, for
                                ' example 40 - 37 = 3.
                                RejectedLabel.Text = (ScanTotalFileQty - Val(AcceptedLabel.Text.Trim)).ToString
                            Else
                                MessageBox.Show("Form import completed with no form captured.." & vbCrLf & "Current import " & (oScan.getTotalFiles(Settings.ImportPath, "")).ToString & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Form import completed with no form captured. Current import " & (oScan.getTotalFiles(Settings.ImportPath, "")).ToString & " forms rejected.")
                                RejectedLabel.Text = (ScanTotalFileQty - Val(AcceptedLabel.Text.Trim)).ToString
                            End If
                        Else
                            If errMessage.Trim = "001" Then
                                MessageBox.Show("Form import completed with no file output.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB: Form import completed with no file output.")
                            Else
                                MessageBox.Show("Form import completed with no form captured." & vbCrLf & "Current import " & (oScan.getTotalFiles(Settings.ImportPath, "")).ToString & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:- Form import completed with no form captured.")
                            End If

                            RejectedLabel.Text = (ScanTotalFileQty - Val(AcceptedLabel.Text.Trim)).ToString
                            WriteSupportLog("fS876File validation.." & errMessage)
                            LogMessage("File validation.. " & errMessage)

                        End If
                    Else
                        MessageBox.Show("Form import processed with error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        LogMessage("MB:-Form import processed with error.")
                    End If
                    SetButton(True)
                    System.Windows.Forms.Cursor.Current = Cursors.Default

                Else
                    MessageBox.Show("The form import path is blank. Please set it at Scanner Configuration.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    LogMessage("MB:-The form import path is blank. Please set it at Scanner Configuration.")
                End If
                '------------------------------------------------
                ' End Import existing scan form record
                '------------------------------------------------
            ElseIf Settings.ScannerModel.Trim = "Document - Scan" Then
                ' Follows the import flow with the scanning output. Forms are read from
                ' ScanOutputPath, images come from the "<FormName>_files" folder beside
                ' Settings.ScanFilePath, and ClassName holds the 1-based form position instead of
                ' a blank.
                If Settings.ScanOutputPath.Trim <> "" Then
                    ImportForm = New OmrProcessor
                    ImportForm.isScanSkipped = False
                    CloseButton.Enabled = False
                    ScanButton.Enabled = False
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    '------------------------------------------------
                    ' Clear Dir
                    '------------------------------------------------
                    If Not Settings.BatchDebug And System.IO.Directory.Exists(EnsureTrailingSlash(Settings.ScanOutputPath)) Then
                        For Each file As String In System.IO.Directory.GetFiles(EnsureTrailingSlash(Settings.ScanOutputPath))
                            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
                        Next
                    End If

                    If ImportForm.ScanFormData(Settings.ScanOutputPath) Then
                        errMessage = ImportForm.fileValidation(Settings.ScanOutputPath & "\" & Settings.BackupPath)
                        Dim TmpImageFil As System.IO.FileInfo = New System.IO.FileInfo(Settings.ScanFilePath)
                        Dim lstInnerFiles As String = TmpImageFil.DirectoryName
                        Dim lstFilesPath As String = EnsureTrailingSlash(lstInnerFiles) & Settings.FormName.Trim & "_files\"
                        ' iTotalForm counts the image folder before validation, but
                        ' ScanTotalFileQty grows only when the CSV has lines.
                        iTotalForm = oScan.getTotalFiles(lstFilesPath, "")
                        If errMessage.Trim = "" Then

                            lstFiles = ImportForm.readCSVFileForms(Settings.ScanOutputPath & "\" & Settings.BackupPath)
                            If lstFiles.Length > 0 Then
                                MessageBox.Show("Form scan processed successfully.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("Form scan processed successfully.")
                                ScanTotalFileQty += oScan.getTotalFiles(lstFilesPath, "")
                                sourcePath = ""
                                fs = Nothing
                                filename = ""
                                extension = ""
                                arrSrcIdxPos = ImportForm.getStartPositionByHeader(ImportForm.csvHeaderLine, "answers", ";")
                                arrBarcodeIdxPos = ImportForm.getStartPositionByHeader(ImportForm.csvHeaderLine, "Barcode", ";")

                                While iIdx < lstFiles.Length
                                    ScanFromFilename = lstFiles(iIdx)
                                    'extract file list using current idx
                                    oScan.InitOMRBuffer()

                                    oScan.AssignOMRBuffer(ScanFromFilename.Trim, arrSrcIdxPos, arrBarcodeIdxPos, ";")
                                    'file validation
                                    errMessage = ImportForm.fileDataValidation(ScanFromFilename, arrSrcIdxPos, arrBarcodeIdxPos, ";"c)
                                    If errMessage <> "" And errMessage <> "001" Then
                                        ExamDetails.Subtitle &= "Form " & ScanFromFilename.Trim.Split(";"c)(0).Trim & " is " & errMessage.ToLower & " " & vbNewLine
                                    End If

                                    If ExamDetails.Subtitle.Trim = "" Then
                                        ExamDetails.Subtitle = oScan.ValidateDoc(Me)
                                    End If

                                    If ScanFromFilename.Trim.Split(";"c).Length > 0 Then
                                        ' The first field is a file name inside the _files folder.
                                        ' The renamed image is copied into TempFolder, overwriting
                                        ' any file of that name, then deleted from the _files
                                        ' folder, and ImagePath is left pointing at TempFolder.
                                        sourcePath = lstFilesPath & ScanFromFilename.Trim.Split(";"c)(0).ToString.Trim
                                        fs = New System.IO.FileInfo(sourcePath)
                                        System.IO.Directory.CreateDirectory(EnsureTrailingSlash(Settings.ImageFolder))
                                        Settings.ImagePath = EnsureTrailingSlash(lstFilesPath)
                                        filename = fs.Name
                                        extension = fs.Extension
                                        filename = oScan.RenameImageFName(filename.Replace(fs.Extension, ""), fs.Extension, ExamDetails.BatchText, ExamDetails.YearText).Trim
                                        If ExamDetails.Subtitle.Trim = "" Or ExamDetails.Subtitle.Trim <> "" Then
                                            fs = New System.IO.FileInfo(lstFilesPath & filename & extension)
                                            fs.CopyTo(EnsureTrailingSlash(Settings.TempFolder) & filename & extension, True)
                                            System.IO.File.Delete(EnsureTrailingSlash(lstFilesPath) & filename & extension)
                                            Settings.ImagePath = EnsureTrailingSlash(Settings.TempFolder)
                                        End If
                                        fs = Nothing
                                    End If

                                    ' LogPath2 gets the image folder for each form, and ClassName
                                    ' numbers the forms "1", "2" and so on in the Error column.
                                    Settings.LogPath2 = EnsureTrailingSlash(Settings.ImageFolder)
                                    ExamDetails.ClassName = (iIdx + 1).ToString
                                    ExamDetails.Teachers(1) = filename & extension
                                    mySCMgr_OnDocComplete(Nothing)
                                    filename = ""
                                    'update idx
                                    iIdx += 1

                                End While

                                If iTotalForm <> lstFiles.Length Then
                                    MessageBox.Show("Form scan completed with some forms rejected." & vbCrLf & "Current scan " & (iTotalForm - lstFiles.Length).ToString & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    LogMessage("MB:-Form scan completed with some forms rejected. Current scan " & (iTotalForm - lstFiles.Length).ToString & " forms rejected.")
                                End If
                                RejectedLabel.Text = (ScanTotalFileQty - Val(AcceptedLabel.Text.Trim)).ToString
                            Else
                                MessageBox.Show("Form scan completed with no form captured.. " & vbCrLf & "Current scan " & (oScan.getTotalFiles(lstFilesPath, "")).ToString & " forms rejected. ", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Form scan completed with no form captured. Current scan " & (oScan.getTotalFiles(lstFilesPath, "")).ToString & " forms rejected. " & RejectedLabel.Text)
                                RejectedLabel.Text = (ScanTotalFileQty - Val(AcceptedLabel.Text.Trim)).ToString
                            End If
                        Else
                            If errMessage.Trim = "001" Then
                                MessageBox.Show("Form scan completed with no file output.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Form scan completed with no file output.")
                            Else
                                MessageBox.Show("Form scan completed with no form captured." & vbCrLf & "Current scan " & (oScan.getTotalFiles(lstFilesPath, "")).ToString & " forms rejected.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LogMessage("MB:-Form scan completed with no form captured.Current scan  " & (oScan.getTotalFiles(lstFilesPath, "")).ToString & " forms rejected.")
                            End If

                            RejectedLabel.Text = (ScanTotalFileQty - Val(AcceptedLabel.Text.Trim)).ToString
                            WriteSupportLog("fS1027File validation.." & errMessage)
                            LogMessage("File validation.. " & errMessage)

                        End If
                    Else
                        MessageBox.Show("Form scan processed with error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        LogMessage("MB:-Form scan processed with error.")
                    End If
                    SetButton(True)
                    System.Windows.Forms.Cursor.Current = Cursors.Default

                Else
                    MessageBox.Show("The form output path is blank. Please set it at Scanner Configuration.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    LogMessage("MB:-The form output path is blank. Please set it at Scanner Configuration.")
                End If
                '------------------------------------------------
                ' End Scan existing scan form record
                '------------------------------------------------


            Else
                '------------------------------------------------
                ' Clear the image folder before every hardware scan
                '------------------------------------------------
                If System.IO.Directory.Exists(Settings.ImagePath) Then
                    For Each file As String In System.IO.Directory.GetFiles(Settings.ImagePath)
                        If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
                    Next

                Else
                    ' Without the image folder no hardware scan starts, and the buttons keep their
                    ' current state.
                    MessageBox.Show("Missing the Path " & Settings.ImagePath)
                    LogMessage("MB:-frmScanPro_ScanNow-- Form Scan Failed. Missing the Path >>" & Settings.ImagePath)
                    WriteSupportLog("fS1047frmScanPro_ScanNow(), Missing the Path " & Settings.ImagePath & " , Form Scan Failed.")
                    Exit Sub
                End If

                ' A new SessionInfoClass is made for each scan and passed with the manager to
                ' ScanInitialise; SessionComplete sets it back to Nothing. The buttons are
                ' disabled here until Scan returns 1, SessionComplete runs or an exception occurs.
                CurrentSession = New ScanToolsPlusLink.SessionInfoClass
                mySCMgr.SetClientWindowHandle(Me.Handle)
                SetButton(False)
                mySCMgr.SetKernelErrorMode(0)
                With Settings
                    ' AppNumber is read from the STPLink83 ini section and names the data files
                    ' deleted below.
                    .AppNumber = ReadIni("STPLink83", "STPAppNum")
                End With
                callScanner.ScanInitialise(mySCMgr, CurrentSession)

                Dim file_no As Int16
                For file_no = 0 To 2
                    If System.IO.File.Exists(Settings.DataFilesPath & Settings.AppNumber & arrDatFiles(file_no)) Then System.IO.File.Delete(Settings.DataFilesPath & Settings.AppNumber & arrDatFiles(file_no))
                Next

                ' The image folder is emptied a second time, after ScanInitialise and just before
                ' Scan starts.
                If System.IO.Directory.Exists(Settings.ImagePath) Then
                    Dim file_no1 As String
                    Dim dat() As String = System.IO.Directory.GetFiles(Settings.ImagePath)
                    For Each file_no1 In dat
                        If System.IO.File.Exists(file_no1) Then System.IO.File.Delete(file_no1)
                    Next

                    ' When Scan returns anything but 1, the buttons stay disabled until
                    ' SessionComplete re-enables them.
                    If callScanner.Scan(mySCMgr) = 1 Then ' Normal mode
                        SetButton(True)
                    End If
                End If
            End If

        Catch ex As Exception
            ' On an exception the user sees the VB Err description, the details go to both logs,
            ' and the buttons are re-enabled so the form is not left locked.
            MessageBox.Show("Scan Error" & vbCrLf & Err.Description, "Scan Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            WriteSupportLog("-@- fS1084Scan Error" & vbCrLf & Err.Description & vbCrLf & ex.Message)
            LogMessage("-@- frmScanPro: Scannow: MB:-FS: SN: " & Err.Description)
            LogMessage("", ex, True)
            SetButton(True)

        Finally
            ' The Finally resets the cursor on every exit, including the early Exit Sub when the
            ' image folder is missing.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Runs for each sheet at the print head. It fills callScan1's buffer from the partial record
    ''' and stores ValidateDoc's result in ExamDetails.Subtitle. When transport printing is on and
    ''' the sheet passed, it builds the ExamDetails.PrintText that XPrint later puts on the sheet.
    ''' </summary>
    Private Sub mySCMgr_OnSheetAtPrintHead(ByVal oSHEET As ScanToolsPlusLink.SheetOutput) Handles mySCMgr.OnSheetAtPrintHead
        Dim fTotalScore As Single = 0
        Dim sOMR_No As String = ""
        Dim sScoreVal As String = ""

        ' DoEvents lets pending window messages run before the sheet is processed.
        System.Windows.Forms.Application.DoEvents()

        Try

            With callScan1
                .InitOMRBuffer()

                If Settings.ModuleType.Trim = "Class" Then
                    .AssignOMRBuffer(oSHEET.PartialDataRecordinNCSFormat, 70)
                Else
                    .AssignOMRBufferSession(oSHEET.PartialDataRecordinNCSFormat, 51, False)
                End If
                ExamDetails.Subtitle = .ValidateDoc(Me)

                If ExamDetails.Subtitle = "" Then

                    If bTransportPrint = True Then
                        LogMessage("Already enable TransportPrint 1")
                        If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then
                            ' Survey sheets print "S/No." and the serial padded to six digits, so
                            ' YearText "42" gives "S/No.000042".
                            sOMR_No = "S/No." + Format(Val(ExamDetails.YearText), "000000")
                        Else
                            fTotalScore = 0
                            ' Only questions with an entry in Questions.LabelList count toward the
                            ' score.
                            For i1 As Int16 = 0 To Questions.Pages - 1
                                If Questions.LabelList(i1 + 1) <> "" Then
                                    fTotalScore = fTotalScore + Val(ScanControl.GetScore(i1 + 1, ExamDetails.Subjects(i1 + 1)))
                                End If
                            Next
                            ' The score text is total/maximum(percent), with Questions.Average as
                            ' the maximum: 36 out of 40 gives "36/40(90.0)".
                            sScoreVal = fTotalScore.ToString.Trim & "/" & Questions.Average.ToString.Trim & "(" & Format(fTotalScore / Questions.Average * 100, "0.0") & ")"

                            If SkipCheckBox.Checked Then
                                sOMR_No = ExamDetails.YearText & " " & sScoreVal
                            Else
                                ' The name is cut so that name, space and score fit in 22
                                ' characters. With "36/40(90.0)" (11 characters) the name keeps
                                ' 10. With Skip checked, the student number is printed in full
                                ' instead of the name.
                                sOMR_No = Strings.Left(ScanControl.StudentName(ExamDetails.YearText, Strings.Left(KeyComboBox.Text, 1), ExamDetails.Name).Trim, 22 - sScoreVal.Length - 1) & " " & sScoreVal
                            End If

                        End If
                        ExamDetails.PrintText = sOMR_No
                    End If
                Else
                    ' A sheet that failed ValidateDoc gets an empty print text.
                    ExamDetails.PrintText = ""
                End If
            End With

        Catch ex As Exception
            Dim st As New StackTrace(True)
            st = New StackTrace(ex, True)
            WriteSupportLog("-@- fS1157frmScanPro_mySCMgr_OnSheetAtPrintHead, " & ex.Message & _
                        " Line: " & st.GetFrame(0).GetFileLineNumber.ToString)
            LogMessage("-@- frmScanPro_mySCMgr_OnSheetAtPrintHead ", ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Puts the text OnSheetAtPrintHead left in ExamDetails.PrintText onto the sheet, but only
    ''' while transport printing is on.
    ''' </summary>
    Private Sub mySCMgr_XPrint(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMgr.XPrint
        Try
            WriteDebugLog("+ frmScanPro:  mySCMgr_XPrint:    ")
            If bTransportPrint = True Then
                ScanEventArgs.Sheet.PrintString = ExamDetails.PrintText
            End If
        Catch ex As Exception

            WriteSupportLog("-@- fS1170frmScanPro: Xprint: , " & ex.Message & ".." & ex.StackTrace.ToString())
            LogMessage("-@- frmScanPro: Xprint: ", ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Adds one grid row per finished form from ExamDetails: number, name, ClassName, answers,
    ''' image names and date. Problem cells turn pink, and duplicate and student-list messages are
    ''' added to ExamDetails.Subtitle. It handles the scanner's document event and is also called by
    ''' ScanNow with Nothing for each imported or scanned form. Each call adds 1 to AcceptedLabel
    ''' and locks the key list.
    ''' </summary>
    Private Sub mySCMgr_OnDocComplete(ByVal oDOC As ScanToolsPlusLink.DocOutput) Handles mySCMgr.OnDocComplete
        Try
            WriteDebugLog("+ frmScanPro: Sub mySCMgr_OnDocComplete:     ")
            'check  the page format 
            If Not oDOC Is Nothing Then
                ' Only scanner documents pass their full record to callScan1; the direct calls
                ' from ScanNow pass Nothing and skip this step.
                callScan1.AssigOMRFormPage(oDOC.DataRecordInNCSFormat)
            End If
            Dim li As Object
            If ExamDetails.Subtitle = "" Or ExamDetails.Subtitle <> "" Then
                With ScanGrid
                    ScanGrid.Rows.Add()
                    li = .Rows.Count - 1
                    WriteDebugLog("+ frmScanPro:  mySCMgr_OnDocComplete:  row :  " & li)
                    If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then
                        ' Survey numbers are zero-padded to six digits, so "42" becomes "000042".
                        .Item(1, li).Value = Format(Val(ExamDetails.YearText), "000000")
                    Else
                        .Item(1, li).Value = ExamDetails.YearText
                    End If
                    .Item(2, li).Value = ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix)
                    .Item(3, li).Value = CStr(ExamDetails.ClassName)
                    ' Answer n goes to column n + 3, matching LoadLVHeader, where Q1 is column 4.
                    For index As Int16 = 1 To int_No_Of_Question
                        .Item(index + 3, li).Value = CStr(ExamDetails.Subjects(index))
                        ' Only questions up to Questions.Pages are flagged. A space is an
                        ' unshaded answer and "*" a multiple one; either makes the row ERROR in
                        ' pink.
                        If index <= Questions.Pages And (ExamDetails.Subjects(index) = " " Or ExamDetails.Subjects(index) = "*") Then
                            .Item(index + 3, li).Style.BackColor = System.Drawing.Color.Pink
                            .Item(0, li).Value = "ERROR"
                            .Item(0, li).Style.BackColor = System.Drawing.Color.Pink

                        End If
                    Next
                    ' A number that ScanControl.StudentNoExist reports, or a blank number, turns
                    ' the number cell pink.
                    If ScanControl.StudentNoExist(ExamDetails.YearText) = True Then
                        .Item(1, li).Style.BackColor = System.Drawing.Color.Pink
                    End If

                    If ExamDetails.YearText = "" Then
                        .Item(1, li).Style.BackColor = System.Drawing.Color.Pink
                    End If

                    Dim strDuplicate As Boolean = False
                    Dim rowPos As Integer = 0
                    ' With Skip off, every row is scanned, the new one included. The first row
                    ' with this number is remembered, and each later match adds a message and
                    ' pinks both rows. If rows 0 and 3 hold 1234 and the new row 5 does too, rows
                    ' 0, 3 and 5 turn pink and the message is added twice.
                    If SkipCheckBox.Checked = False Then
                        For r_row As Integer = 0 To ScanGrid.Rows.Count - 1
                            If ScanGrid.Item(1, r_row).Value = ExamDetails.YearText And Not strDuplicate Then
                                rowPos = r_row
                                strDuplicate = True
                            ElseIf ScanGrid.Item(1, r_row).Value = ExamDetails.YearText And strDuplicate = True Then
                                ExamDetails.Subtitle &= "- Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix) & vbNewLine & "- Student No. (" & ExamDetails.YearText & ") already Exist In Current Scan Session" & vbNewLine
                                ScanGrid.Item(1, r_row).Style.BackColor = System.Drawing.Color.Pink   ' Error row 
                                ScanGrid.Item(1, rowPos).Style.BackColor = System.Drawing.Color.Pink  ' Others Row
                            End If
                        Next
                    End If

                    ' Only class type "C" checks the number against the student list here.
                    If ClassInfo.ClassType = "C" AndAlso Not ScanControl.StudentNoExistInStudList(ExamDetails.YearText, ExamDetails.BatchText) Then
                        ExamDetails.Subtitle &= "- Student No. (" & ExamDetails.YearText & ") Does Not Exist In Student List" & vbNewLine
                        .Item(1, li).Style.BackColor = System.Drawing.Color.Pink
                    End If

                    ' A non-blank Teachers entry goes to the Form1 column, prefixed by
                    ' ExamDetails.Address when that is set, and a blank entry goes to the Form2
                    ' column. Slot 2 is handled after slot 1, so a non-blank slot 2 replaces slot
                    ' 1 in the Form1 column.
                    For r_col As Int16 = 1 To 2

                        If ExamDetails.Teachers(r_col).Trim <> "" Then
                            If ExamDetails.Address <> "" Then
                                .Item(STUDSheetColSize - 2, li).Value = ExamDetails.Address & ExamDetails.Teachers(r_col)
                            Else
                                .Item(STUDSheetColSize - 2, li).Value = ExamDetails.Teachers(r_col)
                            End If
                        Else
                            .Item(STUDSheetColSize - 1, li).Value = ExamDetails.Teachers(r_col)
                        End If

                    Next
                    ' The date column shows ExamDetails.StartDate as HH:mm:ss dd/MM/yyyy.
                    .Item(STUDSheetColSize, li).Value = Format(ExamDetails.StartDate, "HH:mm:ss dd/MM/yyyy").ToString
                    ScanGrid.ClearSelection()
                End With
                AcceptedLabel.Text = Val(AcceptedLabel.Text) + 1
                If ScanGrid.Rows.Count > 0 Then
                    KeyComboBox.Enabled = False
                End If
                ErrorTextBox.Text = ""
                ErrorTextBox.BackColor = System.Drawing.Color.White
                ZoomPicture.Image = Nothing
                ZoomPicture.Refresh()
            Else
                RejectedLabel.Text = Val(RejectedLabel.Text) + 1
                ShowFormModal(My.Forms.ScanErrorForm)
                Me.Focus()
            End If

        Catch ex As Exception
            Dim st As New StackTrace(True)
            st = New StackTrace(ex, True)
            WriteSupportLog("-@- fS1333frmScanPro_mySCMgr_OnDocComplete , " & ex.Message & _
                        " Line: " & st.GetFrame(0).GetFileLineNumber.ToString)
            LogMessage("-@- frmScanPro_mySCMgr_OnDocComplete ", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the scanner session ends. For each row, every short image name in the image
    ''' columns is passed through RenameImageFName, and its .jpg is moved from Settings.ImagePath to
    ''' Settings.TempFolder under the new name, which is written back into the cell. It then
    ''' re-enables the buttons and drops CurrentSession. A status form shows progress meanwhile.
    ''' </summary>
    Private Sub mySCMgr_SessionComplete(ByVal ScanEventArgs As ScanToolsPlusLink.ScanEventArgs) Handles mySCMgr.SessionComplete
        Dim readform As New StatusForm
        Dim baseFilename As String
        ' Last row index, taken before the Try. On an empty grid it is -1, and the Count check
        ' skips the loop.
        Dim rowcountsc As Integer = ScanGrid.Rows.Count - 1
        WriteDebugLog("+ frmScanPro:  mySCMgr_SessionComplete:  !row+++++++++++++++:  " & rowcountsc)
        Try
            With ScanGrid
                If .Rows.Count > 0 Then
                    readform.MessageLabel.Text = "Processing Form Images, Please Wait ....."
                    readform.Show()
                    Dim OMR_Key As Integer = ScanControl.setColIdxOffSet(STUDSheetColSize - 2)
                    Dim Form_Files As Integer = ScanControl.setColIdxOffSet(STUDSheetColSize - 1)

                    For iRows As Integer = 0 To rowcountsc
                        readform.MessageLabel.Text = "Processing Form Images, Please Wait ....." & .Item(1, iRows).Value
                        readform.Refresh()
                        For iCols As Int16 = OMR_Key To Form_Files
                            baseFilename = .Item(iCols, iRows).Value.Trim
                            ' Blank names and names of 15 characters or more are left alone; if
                            ' the .jpg is not found, the cell keeps its old name.
                            If baseFilename <> "" AndAlso baseFilename.Length < 15 Then
                                baseFilename = callScan1.RenameImageFName(baseFilename).Trim
                                If System.IO.File.Exists(Settings.ImagePath & baseFilename & ".jpg") Then
                                    ' Copy then delete moves the file and replaces any file of the
                                    ' same name in TempFolder.
                                    System.IO.File.Copy(Settings.ImagePath & baseFilename & ".jpg", Settings.TempFolder & baseFilename & ".jpg", True)
                                    System.IO.File.Delete(Settings.ImagePath & baseFilename & ".jpg")

                                    .Item(iCols, iRows).Value = baseFilename
                                End If

                            End If
                        Next
                    Next
                End If
            End With
            Sleep(200)
            SetButton(True)
            readform.Close()
            readform = Nothing
            CurrentSession = Nothing

        Catch ex As Exception
            ' A failure still re-enables the buttons, closes the status form and clears
            ' CurrentSession.
            SetButton(True)
            If Not readform Is Nothing Then
                readform.Close()
                readform = Nothing
            End If
            CurrentSession = Nothing
            Dim st As New StackTrace(True)
            st = New StackTrace(ex, True)
            WriteSupportLog("-@- fS1395frmScanPro_mySCMgr_SessionComplete, " & ex.Message & _
                        " Line: " & st.GetFrame(0).GetFileLineNumber.ToString)
            LogMessage("-@- frmScanPro_mySCMgr_SessionComplete ", ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' A click anywhere in the grid refreshes the image and error text of the selected row.
    ''' </summary>
    Private Sub DGVScan_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ScanGrid.MouseClick
        DGV_select_row()

    End Sub
    ''' <summary>
    ''' Checks every row before saving. It returns False at the first blocking row, on an error
    ''' and when the save leaves rows unsaved, and True otherwise. The batch is saved only when the
    ''' grid has rows and all of them pass; an empty grid returns True without saving.
    ''' </summary>
    Private Function btnCLOSE_CHECKING() As Boolean
        Dim lv = ScanGrid
        Dim strStudNo As String
        Dim b_valid As Boolean = True
        Dim strEMSGFST As String = ""
        Try
            If ScanGrid.Rows.Count > 0 Then
                If lv.Rows.Count > 0 Then
                    For i As Integer = 0 To lv.Rows.Count - 1

                        ' ValidateListItemClicked writes colours and Status into Scanselected_row,
                        ' so that field is pointed at row i first.
                        Scanselected_row = ScanGrid.Rows(i)

                        ' Both checks run. They can set Status to ERROR for a blank or
                        ' multi-shaded answer on a row not already BYPASSED or AMENDED, and the
                        ' test below then blocks on that row.
                        strEMSGFST = ValidateListItemClicked(lv.Item(1, i).Value, True, True)
                        ErrorTextBox.Text = strEMSGFST
                        ErrorTextBox.Refresh()

                        ' Row i's image is shown while it is checked. ImageFolder points at
                        ' TempFolder for LoadFormPage and is then put back, while ClassInfo.Year
                        ' and ExtraKeys keep the last checked row's values after the loop.
                        Dim Path As String = Settings.ImageFolder
                        If ScanGrid.SelectedRows Is Nothing = False Then
                            Settings.ImageFolder = EnsureTrailingSlash(Settings.TempFolder)
                            Dim OMR_Answer As Int32 = ScanControl.setColIdxOffSet(STUDSheetColSize - 2)
                            ClassInfo.Year = ScanGrid.Item(1, i).Value.Trim
                            ClassInfo.ExtraKeys(0) = ScanGrid.Item(OMR_Answer, i).Value.Trim
                            ClassInfo.ExtraKeys(1) = ""
                            LoadFormPage(1)
                            Settings.ImageFolder = Path
                        End If

                        strStudNo = lv.Item(0, i).Value
                        ' A Status of ERROR or any ValidateStudentNo message stops the save at
                        ' this row and selects it. If ValidateStudentNo fails it returns Nothing,
                        ' which compares equal to "" here.
                        If strStudNo = "ERROR" Or ValidateStudentNo(lv.Item(1, i).Value) <> "" Then

                            MessageBox.Show("Errors Found " & vbCrLf & "Please clear the error row(s) in Pink by:- " & vbCrLf & vbCrLf & "-Bypass Blank & Multiple OR " & vbCrLf & "-Delete the record(s) " & vbCrLf & vbCrLf & "Batch will not save until all errors are cleared. " & vbCrLf & vbCrLf & "Student No: " & lv.Item(1, i).Value, "Error Alert", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            LogMessage("MB:-frmScanPro:btnCLOSE: Errors Found. Please clear the error row(s) in Pink by:-Bypass Blank & Multiple OR -Delete the record(s).Batch will not save until all errors are cleared. Student No: " & lv.Item(1, i).Value)
                            b_valid = False
                            ScanGrid.CurrentCell = ScanGrid.Item(1, i)
                            DGV_select_row()
                            Return b_valid

                        ElseIf (strStudNo = "AMENDED" Or strStudNo = "BYPASSED") And (lv.Item(2, i).Value.Trim = "" Or lv.Item(1, i).Value.Trim = "") And ClassInfo.ClassType = "C" Then

                            ' For class type "C", a bypassed or amended row with a blank name or
                            ' number cannot be saved.
                            MessageBox.Show("Student Number Error. " & vbCrLf & "Student number Must be proper and Must be in the Student list to be accepted " & vbCrLf & "Student No: " & lv.Item(1, i).Value, "Error Alert", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            LogMessage("MB:-Student Number Error. student number Must be proper and Must be in the Student list to be accepted Student No: " & lv.Item(1, i).Value & "Error Alert")
                            b_valid = False
                            Return b_valid


                        ElseIf (strStudNo = "AMENDED" Or strStudNo = "BYPASSED" Or strStudNo = "") And lv.Item(1, i).Style.BackColor = System.Drawing.Color.Pink Then

                            ' Pink number cells that pass ValidateStudentNo reach this prompt, for
                            ' example a number that ScanControl.StudentNoExist reports. OK keeps
                            ' the row and moves on; Cancel stops the save.
                            If CBool(Settings.UseScanEdit) Then

                                LogMessage("MB:-Record still with error(s) , ok - to Bypass and Overwite this record, Cancel - to Edit the record. Student No: " & lv.Item(1, i).Value & "Error Alert")
                                If MessageBox.Show("Record still with error(s), " & vbCrLf & "OK - to Bypass and Overwite this record " & vbCrLf & "Cancel - to Edit the record" & vbCrLf & "Student No: " & lv.Item(1, i).Value, "Error Alert", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False) = DialogResult.Cancel Then
                                    LogMessage("MB:->>Cancel")
                                    b_valid = False
                                    Return b_valid
                                Else
                                    LogMessage("MB:->>OK")

                                End If
                            Else

                                LogMessage("MB:-Record still with error(s), OK - to Bypass and Overwite this record,Cancel - to review and Delete the record. Student No: " & lv.Item(1, i).Value & "Error Alert")
                                If MessageBox.Show("Record still with error(s), " & vbCrLf & "OK - to Bypass and Overwite this record " & vbCrLf & "Cancel - to review and Delete the record" & vbCrLf & "Student No: " & lv.Item(1, i).Value, "Error Alert", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions), False) = DialogResult.Cancel Then
                                    LogMessage("MB:->>Cancel")
                                    b_valid = False
                                    Return b_valid
                                Else
                                    LogMessage("MB:->>OK")

                                End If

                            End If

                        End If
                    Next
                End If

                ZoomPicture.Image = Nothing
                ZoomPicture.Refresh()
                ErrorTextBox.Text = ""
                If ErrorTextBox.BackColor = System.Drawing.Color.Pink Then
                    ErrorTextBox.BackColor = System.Drawing.Color.White
                End If
                ErrorTextBox.Refresh()

                ' Reached only when every row passed or was confirmed. SaveRecord1 receives the
                ' whole form and may leave rows in the grid.
                callScan1.SaveRecord1(Me)
                ' Rows left in the grid were not saved, so the form stays open with them.
                If ScanGrid.Rows.Count > 0 Then Return False
                ' IsFirstRun goes back to True only after a save that leaves no rows; Load set it
                ' to False.
                IsFirstRun = True

            End If

            ' b_valid is still True here, also on an empty grid.
            Return b_valid

        Catch ex As Exception
            LogMessage("-@- frmScanPro:btnClose_Checking: ExERROR: ")
            LogMessage("", ex, True)
            ' An exception makes the function return False, so the close is blocked.
            b_valid = False
        End Try

        Return b_valid
    End Function
    ''' <summary>
    ''' Shows page Index of the current form in ZoomPicture. The file name comes from
    ''' ClassInfo.ExtraKeys(Index - 1) and the folder from Settings.ImageFolder, which callers set
    ''' just before the call. A missing file shows a message in MessageLabel instead.
    ''' </summary>
    Private Sub LoadFormPage(ByVal Index As Integer)
        Dim fs As System.IO.FileStream = Nothing
        Try
            ZoomPicture.Image = Nothing


            Dim strPath As String = ""
            '------------------------------------------------
            ' Displaying DATA FORM 1/2 
            '------------------------------------------------
            If Settings.ScannerModel.Trim <> "Document - Scan" And Settings.ScannerModel.Trim <> "Document - Import" Then
                If Settings.DefaultImage.Trim = "" Then
                    strPath = ".jpg"
                Else
                    strPath = "." & Settings.DefaultImage.Trim
                End If
            End If

            ' ExtraKeys must hold at least Index keys. A key with a dot past its first character is
            ' used as the full file name; otherwise "." and Settings.DefaultImage (or "jpg") are added.
            If Index > 0 And ClassInfo.ExtraKeys.Length >= Index Then
                With ClassInfo
                    If .ExtraKeys(Index - 1).ToString.Trim <> "" Then

                        If .ExtraKeys(Index - 1).IndexOf(".") > 0 Then
                            strPath = ""
                        Else
                            strPath = If(Settings.DefaultImage.Trim = "", ".jpg", "." & Settings.DefaultImage.Trim)
                        End If
                        If System.IO.File.Exists(Settings.ImageFolder & .ExtraKeys(Index - 1) & strPath) Then
                            MessageLabel.Visible = False
                            ' The file is opened read-only and the image is copied into a new
                            ' Bitmap, so the stream can be closed straight away. Image.FromStream
                            ' needs its stream open for as long as that image is used.
                            fs = New System.IO.FileStream(Settings.ImageFolder & .ExtraKeys(Index - 1) & strPath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                            If fs.Length > 0 Then

                                ZoomPicture.Image = New System.Drawing.Bitmap(System.Drawing.Image.FromStream(fs))
                                Dim Imagefileinfo As System.IO.FileInfo = New System.IO.FileInfo(Settings.ImageFolder & .ExtraKeys(Index - 1) & strPath)
                                ' The form title is changed to show ClassInfo.Year and the file's
                                ' last write time.
                                Me.Text = "Page Viewer - S/No. : " & ClassInfo.Year & "   ( " & "Image Timestamp : " & Format(Imagefileinfo.LastWriteTime, "dd/MM/yyyy HH:mm:ss") & " )"
                                Imagefileinfo = Nothing
                            Else
                                MessageBox.Show("Image file corrupted with file size is zero.")
                                LogMessage("MB:-LoadFormPage: Image file corrupted with file size is zero.")
                            End If

                            fs.Close()
                            fs.Dispose()
                            fs = Nothing
                        Else
                            MessageLabel.Text = "Image File ( " & Settings.ImageFolder & "\\" & .ExtraKeys(Index - 1) & strPath & " ) Not Found !!!"
                            MessageLabel.Visible = True
                        End If
                    End If

                End With
            End If
        Catch ex As Exception
            ' The stream is closed on failure too, before the error is logged and shown.
            If fs IsNot Nothing Then fs.Close()
            WriteSupportLog("-@- fS1725Load form image.." & ex.StackTrace.ToString())
            LogMessage("-@- LoadFormPage:", ex, True)
            If ClassInfo.ExtraKeys(Index - 1) Is Nothing Then
                MessageBox.Show("LoadFormPage: 1--" & Index.ToString & ".." & Settings.ImageFolder & ".." & ex.Message)
                LogMessage("MB:-@- frmScanPro: LoadFormPage: 1--" & ClassInfo.ExtraKeys(Index - 1) & " Nothing: " & Index.ToString & ".." & Settings.ImageFolder)
            Else
                MessageBox.Show("LoadFormPage: 2--" & Index.ToString & ".." & Settings.ImageFolder & ClassInfo.ExtraKeys(Index - 1) & ".." & ex.Message)
                LogMessage("MB:-@- frmScanPro: LoadFormPage: 2--" & ClassInfo.ExtraKeys(Index - 1) & " something: " & Index.ToString & ".." & Settings.ImageFolder)
            End If

        End Try


    End Sub

    Private Sub btnViewScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewScanButton.Click
        '------------------------------------------------
        '   + Document - Import opens the import folder
        '   + Document - Scan opens the scanned forms folder
        '
        Try
            If Settings.ScannerModel.Trim = "Document - Scan" Then
                Dim TmpImageFil As System.IO.FileInfo = New System.IO.FileInfo(Settings.ScanFilePath)
                Dim lstFiles As String
                Dim lstInnerFiles As String = TmpImageFil.DirectoryName
                lstFiles = EnsureTrailingSlash(lstInnerFiles) & Settings.FormName.Trim & "_files\"

                ' Explorer gets the folder path in quotes, without its trailing backslash. For
                ' Document - Scan this is the "<FormName>_files" folder beside
                ' Settings.ScanFilePath, the same folder ScanNow reads images from.
                System.Diagnostics.Process.Start("explorer.exe", """" & lstFiles.TrimEnd("\"c) & """")
            ElseIf Settings.ScannerModel.Trim = "Document - Import" Then
                System.Diagnostics.Process.Start("explorer.exe", """" & Settings.ImportPath.TrimEnd("\"c) & """")

            End If
        Catch ex As Exception
            WriteSupportLog("-@- fS1756frmScanPro btnViewScan_Click, " & ex.Message & ".." & ex.StackTrace.ToString())
            LogMessage("-@- frmScanPro: btnViewScan:  ")
            LogMessage("", ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Enter and Escape are swallowed. Escape makes the next DGVScan_CellEndEdit skip validation,
    ''' and Enter turns validation back on.
    ''' </summary>
    Private Sub DGVScan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ScanGrid.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
                e.Handled = True
                EDIT_SAVE = False
            Case ChrW(Keys.Escape)
                e.Handled = True
                EDIT_SAVE = True
        End Select

    End Sub
    ''' <summary>
    ''' Returns the reasons a number cannot be saved, or "". With Skip off it reports at most one
    ''' shading problem and more than one grid row holding the number; for class type "C" it reports
    ''' absence from the student list. Unlike ValidateListItemClicked it changes no colours and does
    ''' not call ScanControl.StudentNoExist.
    ''' </summary>
    Private Function ValidateStudentNo(ByVal strStudentNo As String) As String
        Dim sMsg As String
        Dim strErr As String = ""

        Cursor.Current = Cursors.WaitCursor
        Try
            With ExamDetails
                If SkipCheckBox.Checked = False Then
                    ' The first shading problem found wins, checked in this order: blank, a space
                    ' in between, then "*".
                    If IsBlank(strStudentNo) Then
                        strErr = strErr & "* Student No. Not Shaded" & vbNewLine
                    ElseIf ContainsSpacePlain(strStudentNo) Then
                        strErr = strErr & "* Student No. (" & strStudentNo & ") Has Blank In Between Shading" & vbNewLine
                    ElseIf ContainsStarChar(strStudentNo) Then
                        strErr = strErr & "* Student No. (" & strStudentNo & ") Has Multiple Shading" & vbNewLine
                    End If
                End If

                Dim iNoExist As Integer = 0

                ' The count includes the row being checked, so 1 means the number is unique; two
                ' rows with 1234 give 2 and the message. That message has no trailing newline.
                If SkipCheckBox.Checked = False Then
                    For r_row As Integer = 0 To ScanGrid.Rows.Count - 1

                        If ScanGrid.Item(1, r_row).Value = strStudentNo Then
                            iNoExist += 1
                        End If
                    Next
                End If

                If iNoExist > 1 Then
                    strErr = strErr & "- Student No. (" & strStudentNo & ") Exist In Current Scan Session"
                End If

                If ClassInfo.ClassType = "C" Then
                    If Not ScanControl.StudentNoExistInStudList(strStudentNo, .BatchText) Then
                        strErr = strErr & "- Student No. (" & strStudentNo & ") Does Not Exist In Student List" & vbNewLine
                    End If

                End If
                sMsg = strErr

            End With
            Return sMsg
        Catch ex As Exception
            LogMessage("-@- frmScanPro: ValidateStudentNo: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function
    ''' <summary>
    ''' Builds a row's error text and colours the row as it goes. Part 1 checks the number: its
    ''' shading, other grid rows with it, the database and, for class type "C", the student list.
    ''' Part 2 checks every labelled answer for "*" or blank. Scanselected_row must already be the
    ''' row whose number is passed, because colours and Status are written to it.
    ''' </summary>
    Public Function ValidateListItemClicked(ByVal strStudentNo As String, ByVal bPart1Check As Boolean, ByVal bPart2Check As Boolean) As String
        Dim strErr As String = ""
        Dim passing As Boolean = False
        Dim intStudNoExist As Boolean = False
        Cursor.Current = Cursors.WaitCursor
        Try
            With ExamDetails
                '-----------------------------------------------------------
                If bPart1Check = True Then
                    If SkipCheckBox.Checked = False Then
                        If IsBlank(strStudentNo) Then
                            strErr = strErr & "- Student No. Not Shaded" & vbNewLine
                        ElseIf ContainsSpacePlain(strStudentNo) Then
                            strErr = strErr & "- Student No. (" & strStudentNo & ") Has Blank In Between Shading" & vbNewLine
                        ElseIf ContainsStarChar(strStudentNo) Then
                            strErr = strErr & "- Student No. (" & strStudentNo & ") Has Multiple Shading" & vbNewLine
                        End If
                    End If
                    Dim iCheckRow As Integer = 0
                    ' The number checks after shading run only when the shading is clean; a
                    ' shading problem pinks the number cell instead.
                    If strErr = "" Then
                        If SkipCheckBox.Checked = False Then
                            For r_row As Integer = 0 To ScanGrid.Rows.Count - 1
                                ' The first row with the number is whitened and remembered. Each
                                ' later match pinks itself and that first row, and the message is
                                ' added once. So once a duplicate is deleted or renumbered,
                                ' revalidating the remaining row turns it white again.
                                If ScanGrid.Item(1, r_row).Value = strStudentNo And passing = False Then
                                    ScanGrid.Item(1, r_row).Style.BackColor = System.Drawing.Color.White
                                    iCheckRow = r_row
                                    passing = True
                                ElseIf ScanGrid.Item(1, r_row).Value = strStudentNo And passing = True Then
                                    If intStudNoExist = False Then
                                        strErr &= "- Student Name : " & ScanControl.StudentName(strStudentNo, ExamDetails.BatchText, ClassInfo.StdSuffix) & vbNewLine & _
                                                  "- Student No. (" & strStudentNo & ") _Exist In Current Scan Session." & vbNewLine
                                        intStudNoExist = True
                                    End If
                                    ScanGrid.Item(1, r_row).Style.BackColor = System.Drawing.Color.Pink   ' Error row 
                                    ScanGrid.Item(1, iCheckRow).Style.BackColor = System.Drawing.Color.Pink  ' Others Row
                                End If
                            Next
                            ' A number that ScanControl.StudentNoExist reports adds an "Exist In
                            ' Database" message and pinks this row's number cell.
                            If ScanControl.StudentNoExist(strStudentNo) = True Then
                                strErr &= "- Student Name : " & ScanControl.StudentName(strStudentNo, ExamDetails.BatchText, ClassInfo.StdSuffix) & vbNewLine & _
                                            "- Student No. (" & strStudentNo & ") Exist In Database" & vbNewLine
                                Scanselected_row.Cells(1).Style.BackColor = System.Drawing.Color.Pink
                            End If
                        End If
                        If ClassInfo.ClassType = "C" Then
                            If Not ScanControl.StudentNoExistInStudList(strStudentNo, .BatchText) Then
                                strErr &= "- Student No. (" & strStudentNo & ") Does Not Exist In Student List" & vbNewLine
                                Scanselected_row.Cells(1).Style.BackColor = System.Drawing.Color.Pink
                            End If
                        End If
                    Else
                        Scanselected_row.Cells(1).Style.BackColor = System.Drawing.Color.Pink
                    End If
                End If

                If bPart2Check = True Then   ' Multiple shading check

                    ' blank_msg makes the "Student No. (n)" heading appear at most once, and only
                    ' when no number message came before it. A row with "*" at Q2 and Q5 blank
                    ' gives the heading, then "- Question 2 Has Multiple Shading. (*)" and "-
                    ' Question 5 Is Not Shaded.".
                    Dim blank_msg As Integer = 1
                    For i As Int16 = 1 To Questions.Pages
                        ' Only questions with an entry in Questions.LabelList are checked. Answer
                        ' cells sit at i + 3 because Q1 is column 4.
                        If Questions.LabelList(i) <> "" Then
                            If Scanselected_row.Cells(i + 3).Value <> "" Then
                                If ContainsStarChar(Scanselected_row.Cells(i + 3).Value) Then
                                    If blank_msg = 1 And strErr.Trim = "" Then
                                        strErr &= "Student No. (" & strStudentNo & ") " & vbNewLine
                                        blank_msg += 1
                                    End If
                                    strErr += "- Question " & CInt(i) & " Has Multiple Shading. (" & Scanselected_row.Cells(i + 3).Value & ")" & vbNewLine

                                    ' BYPASSED and AMENDED rows keep their Status, so their answer
                                    ' problems are listed but no longer block the save.
                                    If Scanselected_row.Cells(0).Value <> "BYPASSED" And Scanselected_row.Cells(0).Value <> "AMENDED" Then
                                        Scanselected_row.Cells(0).Value = "ERROR"
                                    End If
                                End If
                            End If
                        End If

                        If Questions.LabelList(i) <> "" Then
                            If IsBlank(Scanselected_row.Cells(i + 3).Value) Then
                                If blank_msg = 1 And strErr.Trim = "" Then
                                    strErr &= "Student No. (" & strStudentNo & ") " & vbNewLine
                                    blank_msg += 1
                                End If
                                strErr &= "- Question " & CInt(i) & " Is Not Shaded." & vbNewLine
                                If Scanselected_row.Cells(0).Value <> "BYPASSED" And Scanselected_row.Cells(0).Value <> "AMENDED" Then
                                    Scanselected_row.Cells(0).Value = "ERROR"
                                    ' Only the blank-answer case pinks the Status cell; the "*"
                                    ' case sets ERROR without changing the colour.
                                    Scanselected_row.Cells(0).Style.BackColor = System.Drawing.Color.Pink
                                End If
                            End If
                        End If
                    Next
                End If

            End With
            Cursor.Current = Cursors.Default

            ' Returns "" for a clean row; on an exception it logs and returns Nothing.
            Return strErr
        Catch ex As Exception
            LogMessage("-@- frmScanPro: ValidateListItemClicked: ExERROR: ")
            LogMessage("", ex, True)
        End Try

    End Function

    ''' <summary>
    ''' Whites column 3 and the answer columns, up to the smaller of int_No_Of_Question and
    ''' Questions.Pages. The number cell keeps its colour.
    ''' </summary>
    Private Sub ClearAllSubitems_withWhite()
        With Scanselected_row
            For i As Int16 = 3 To int_No_Of_Question + 3
                If i <= Questions.Pages + 3 Then
                    .Cells(i).Style.BackColor = System.Drawing.Color.White
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Applies the same whitening to a given row instead of Scanselected_row; the bypass button
    ''' uses it for each selected row. With 50 questions and Questions.Pages 40 it whitens columns 3
    ''' to 43.
    ''' </summary>
    Private Sub ClearAllSubitems_withWhite(ByVal lvwITEM As DataGridViewRow)
        With lvwITEM
            For i As Int16 = 3 To int_No_Of_Question + 3
                If i <= Questions.Pages + 3 Then
                    .Cells(i).Style.BackColor = System.Drawing.Color.White
                End If
            Next
        End With
    End Sub

    Private Sub cb_EnableEdit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableEditCheckBox.CheckedChanged
    End Sub
    ''' <summary>
    ''' Marks the current row AMENDED when exactly one row is selected; several selected rows are
    ''' refused, and no selection does nothing. An AMENDED row keeps its Status through later
    ''' validation, and DGV_select_row then clears ReadOnly on its current cell outside the fixed
    ''' columns.
    ''' </summary>
    Private Sub cb_EnableEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableEditCheckBox.Click
        If ScanGrid.Rows.Count > 0 Then
            If ScanGrid.SelectedRows.Count > 1 Then
                MsgBox("Please select Only 1 record.", MsgBoxStyle.Exclamation)
                LogMessage("MB:-EnableEdit: Please select Only 1 record.")
                Exit Sub
            ElseIf ScanGrid.SelectedRows.Count = 1 Then
                ScanGrid.CurrentRow.Cells(0).Value = "AMENDED"
                EnableEditCheckBox.Checked = True
                ScanGrid.CurrentRow.Cells(0).Style.BackColor = System.Drawing.Color.White
            End If
        End If
    End Sub
    ''' <summary>
    ''' For each selected row with answer problems, turns ERROR into BYPASSED (AMENDED stays
    ''' AMENDED) and whitens its Status and answer cells. The part-2 check runs first and can itself
    ''' set ERROR, so a row with a blank Status and a blank answer ends up BYPASSED in one click.
    ''' Rows without answer problems are left as they are.
    ''' </summary>
    Private Sub btnByPassBM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BypassButton.Click
        Try
            If ScanGrid.Rows.Count > 0 Then
                If ScanGrid.SelectedRows.Count > 0 Then
                    Dim Row_Selected_byPass As DataGridViewRow
                    For Each Row_Selected_byPass In ScanGrid.SelectedRows
                        Scanselected_row = Row_Selected_byPass

                        If ValidateListItemClicked(Row_Selected_byPass.Cells(1).Value, False, True) <> "" Then
                            If Row_Selected_byPass.Cells(0).Value = "AMENDED" Then
                                IsRowColourPink = True
                                Row_Selected_byPass.Cells(0).Value = "AMENDED"
                                Row_Selected_byPass.Cells(0).Style.BackColor = System.Drawing.Color.White
                                ClearAllSubitems_withWhite(Row_Selected_byPass)
                            ElseIf Row_Selected_byPass.Cells(0).Value = "ERROR" Then
                                IsRowColourPink = True
                                Row_Selected_byPass.Cells(0).Value = "BYPASSED"
                                Row_Selected_byPass.Cells(0).Style.BackColor = System.Drawing.Color.White
                                ClearAllSubitems_withWhite(Row_Selected_byPass)
                            End If
                        End If
                    Next
                Else
                    MsgBox("## Please select a record.", MsgBoxStyle.Exclamation)
                    LogMessage("MB:-ByPassBM: Please select a record.")
                End If
            End If


        Catch ex As Exception
            LogMessage("-@- frmScanPro: ByPassBM: EXERROR")
            LogMessage("", ex, True)
        End Try

    End Sub
    ''' <summary>
    ''' Ctrl+A selects every row, and Delete runs the same confirmation and deletion as the Delete
    ''' button.
    ''' </summary>
    Private Sub DGVScan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ScanGrid.KeyDown
        Try
            If e.KeyCode = Keys.A And e.Control = True Then
                SelectAllRec()
            ElseIf e.KeyCode = Keys.Delete Then
                DeleteRecord()
            End If


        Catch ex As Exception
            LogMessage("-@- fSCANPRO DGVSCAN_KeyDown, ", ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Arrow, page and Enter keys refresh the image and errors of the selected row once the move is
    ''' done.
    ''' </summary>
    Private Sub DGVScan_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ScanGrid.KeyUp
        Try
            If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.PageUp Or e.KeyCode = Keys.PageDown Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
                DGV_select_row()
            End If
        Catch ex As Exception
            LogMessage("-@- fSCANPRO DGVSCAN_Keyup, ", ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the selected row. It loads the row's Form1 image, revalidates the row into
    ''' ErrorTextBox, sets the Enable Edit box from its Status and enlarges the current cell's font.
    ''' ClassInfo.Year, ExtraKeys and Settings.ImageFolder are changed for LoadFormPage and restored
    ''' in the Finally block, which also runs after the early Exit Sub.
    ''' </summary>
    Private Sub DGV_select_row()

        Dim sYearInfo_xStudNo As String = ClassInfo.Year
        Dim sProgramControls_OMRImagePath As String = Settings.ImageFolder
        Try
            If ScanGrid.Rows.Count <= 0 Then Exit Sub
            ' The first selected row is used even if the current cell lies elsewhere; Error_string
            ' keeps the current cell's value for CellEndEdit to restore.
            Scanselected_row = ScanGrid.SelectedRows.Item(0)
            Error_string = ScanGrid.CurrentCell.Value
            If Scanselected_row Is Nothing Then Exit Sub

            Dim Col_No As Integer
            If ScanGrid.SelectedRows Is Nothing = False Then
                Settings.ImageFolder = EnsureTrailingSlash(Settings.TempFolder)
                Col_No = ScanControl.setColIdxOffSet(STUDSheetColSize - 2)
                ClassInfo.Year = ScanGrid.SelectedRows.Item(0).Cells(1).Value
                ClassInfo.ExtraKeys(0) = ScanGrid.SelectedRows.Item(0).Cells(Col_No).Value.Trim
                ClassInfo.ExtraKeys(1) = ""
                LoadFormPage(1)
            End If
            ExamDetails.Subtitle = ValidateListItemClicked(Scanselected_row.Cells(1).Value, True, True)
            ErrorTextBox.Text = ExamDetails.Subtitle
            If ExamDetails.Subtitle = "" Then
                ErrorTextBox.BackColor = System.Drawing.Color.White
                Scanselected_row.Cells(0).Style.BackColor = System.Drawing.Color.White
            Else
                ErrorTextBox.BackColor = System.Drawing.Color.Pink
            End If
            ErrorTextBox.Refresh()

            ' For AMENDED rows the current cell is opened for editing unless it is Status, name,
            ' Error, an image column or the date.
            If Scanselected_row.Cells(0).Value = "AMENDED" Then
                EnableEditCheckBox.Checked = True

                Dim Border_kx As Point = ScanGrid.CurrentCellAddress
                Select Case Border_kx.X
                    Case 0, 2, 3, STUDSheetColSize - 2, STUDSheetColSize - 1, STUDSheetColSize
                        ScanGrid.CurrentCell.ReadOnly = True
                    Case Else
                        ScanGrid.CurrentCell.ReadOnly = False
                End Select

            ElseIf Scanselected_row.Cells(0).Value = "BYPASSED" Then
                EnableEditCheckBox.Checked = False
                Scanselected_row.Cells(0).Style.BackColor = System.Drawing.Color.White
                Call ClearAllSubitems_withWhite()
            ElseIf Scanselected_row.Cells(0).Value <> "AMENDED" Or Scanselected_row.Cells(0).Value <> "BYPASSED" Then
                EnableEditCheckBox.Checked = False
            Else
                EnableEditCheckBox.Checked = False

            End If


            ' The last enlarged cell gets the normal font back if its row still exists. The
            ' current cell is drawn bold at var_FontSize + 5, so 13 point with the default 8.
            If int_prev_Col < ScanGrid.Rows.Count Then
                ScanGrid.Item(int_prev_Row, int_prev_Col).Style.Font = New System.Drawing.Font("Courier New", CSng(var_FontSize), System.Drawing.FontStyle.Regular)
            End If
            ScanGrid.Item(ScanGrid.CurrentCellAddress.X, ScanGrid.CurrentCellAddress.Y).Style.Font = New System.Drawing.Font("Courier New", CSng(var_FontSize + 5), System.Drawing.FontStyle.Bold)
            ' The row index goes into int_prev_Col and the column index into int_prev_Row,
            ' matching how the reset above reads them.
            int_prev_Col = ScanGrid.CurrentCellAddress.Y
            int_prev_Row = ScanGrid.CurrentCellAddress.X

            ' DGV_row keeps this row's number so that StudentNoRefresh can find the rows that
            ' shared it after an edit.
            DGV_row = Scanselected_row.Cells(1).Value

            Exit Sub
        Catch ex As Exception
            LogMessage("-@- MB:-frmScanPro: dgv_select_row:  ex Error: ")
            LogMessage("", ex, True)
        Finally
            ' Disposes the default PageViewerForm instance and puts back the saved ClassInfo and
            ' Settings values, so callers find them as they were.
            My.Forms.PageViewerForm.Dispose()
            My.Forms.PageViewerForm = Nothing
            ClassInfo.Year = sYearInfo_xStudNo
            ClassInfo.ExtraKeys(0) = ""
            ClassInfo.ExtraKeys(1) = ""
            Settings.ImageFolder = sProgramControls_OMRImagePath
        End Try
    End Sub

    ''' <summary>
    ''' Revalidates row cc without moving the selection or loading its image, so its colours and
    ''' Status catch up with a change made elsewhere; the error text it returns is dropped.
    ''' </summary>
    Private Sub dgv_select_row1(ByVal cc As Integer)

        Dim sYearInfo_xStudNo As String = ClassInfo.Year
        Dim sProgramControls_OMRImagePath As String = Settings.ImageFolder
        Try

            Scanselected_row = ScanGrid.Rows(cc)
            Error_string = ScanGrid.CurrentCell.Value
            ValidateListItemClicked(Scanselected_row.Cells(1).Value, True, True)


        Catch ex As Exception
            LogMessage("MB:-@- frmScanPro: dgv_select_row1: :ex Error: ")
            LogMessage("", ex, True)
        End Try


    End Sub
    ''' <summary>
    ''' Validates a finished edit unless Escape set EDIT_SAVE. Answer cells accept only the
    ''' characters for the form type and are restored from Error_string otherwise. The number cell
    ''' refuses blanks, is revalidated and gets a fresh name in column 2. Rows that shared the old
    ''' number are then rechecked.
    ''' </summary>
    Private Sub DGVScan_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ScanGrid.CellEndEdit
        ' The column is read from CurrentCellAddress rather than from e, so it is the cell that is
        ' current when editing ends.
        Dim iColm As Integer = ScanGrid.CurrentCellAddress.X
        Try
            If ScanGrid.Rows.Count = 0 Then
                Exit Sub
            End If

            If Not EDIT_SAVE Then
                If iColm <> 1 Then
                    ' An emptied cell becomes a single space, the value this form treats as an
                    ' unshaded answer.
                    If ScanGrid.CurrentCell.Value = "" Then
                        ScanGrid.CurrentCell.Value = " "
                    End If
                    ' Only question columns, from 4 up to one before Form1, are checked against
                    ' the response set.
                    If ScanGrid.CurrentCellAddress.X > 3 And ScanGrid.CurrentCellAddress.X < STUDSheetColSize - 2 Then
                        If ListEditOffset = 5 Then
                            ' Lowercase a-e are uppercased first, so "c" is stored as "C";
                            ' anything outside A-E, space and "*" is then reverted.
                            If ScanGrid.CurrentCell.Value = "a" Or ScanGrid.CurrentCell.Value = "b" Or ScanGrid.CurrentCell.Value = "c" Or ScanGrid.CurrentCell.Value = "d" Or ScanGrid.CurrentCell.Value = "e" Then
                                ScanGrid.CurrentCell.Value = ScanGrid.CurrentCell.Value.ToString.ToUpper
                            End If

                            If ScanGrid.CurrentCell.Value <> "A" And ScanGrid.CurrentCell.Value <> "B" And ScanGrid.CurrentCell.Value <> "C" And ScanGrid.CurrentCell.Value <> "D" And ScanGrid.CurrentCell.Value <> "E" And ScanGrid.CurrentCell.Value <> " " And ScanGrid.CurrentCell.Value <> "*" Then
                                ScanGrid.CurrentCell.Value = Error_string
                                MsgBox("Invalid Response! Please enter a valid response based on your form. ")
                                LogMessage("MB:-ListEdit :Please enter a valid response based on your form !")
                                Exit Sub
                            End If
                        ElseIf ListEditOffset = 4 Then
                            If ScanGrid.CurrentCell.Value <> "1" And ScanGrid.CurrentCell.Value <> "2" And ScanGrid.CurrentCell.Value <> "3" And ScanGrid.CurrentCell.Value <> "4" And ScanGrid.CurrentCell.Value <> " " And ScanGrid.CurrentCell.Value <> "*" Then
                                ScanGrid.CurrentCell.Value = Error_string
                                ' The question number is the column less 3, so column 7 is
                                ' reported as Question 4.
                                MsgBox("Invalid Response!" & "Please enter a valid response based on your form. Student Name:  " & ScanGrid.Item(2, ScanGrid.CurrentCellAddress.Y).Value & "   Question: " & ScanGrid.CurrentCellAddress.X - 3 & "  reverted.")

                                LogMessage("MB:-ListEdit : Invalid Response!" & "Please enter a valid response based on your form. Student Name:   ")
                                Exit Sub
                            End If
                        End If
                    End If

                ElseIf iColm = 1 Then
                    ' A blank or single-space number is refused and restored, and the refresh at
                    ' the end is skipped.
                    If ScanGrid.CurrentCell.Value = "" Or ScanGrid.CurrentCell.Value = " " Then
                        MsgBox("Invalid Student No.", MsgBoxStyle.Exclamation)
                        ScanGrid.CurrentCell.Value = Error_string
                        LogMessage("Invalid Student No.")
                        Exit Sub
                    End If
                    ExamDetails.Subtitle = ValidateListItemClicked(ScanGrid.CurrentCell.Value, True, True)
                    Scanselected_row.Cells(2).Value = ScanControl.StudentName(ScanGrid.CurrentCell.Value, ExamDetails.BatchText, ClassInfo.StdSuffix)
                    ErrorTextBox.Text = ExamDetails.Subtitle
                    If ExamDetails.Subtitle = "" Then
                        ErrorTextBox.BackColor = System.Drawing.Color.White
                        ScanGrid.CurrentCell.Style.BackColor = System.Drawing.Color.White
                    Else
                        ErrorTextBox.BackColor = System.Drawing.Color.Pink
                    End If
                    ErrorTextBox.Refresh()
                End If

                ' Rechecks every row that carried the number from before the edit, so duplicates
                ' of the old number can lose their pink.
                Call StudentNoRefresh(DGV_row)
            End If
        Catch ex As Exception
            LogMessage("-@- frmScanPro: CellEndEdit: Ex Error: ")
            LogMessage("", ex, True)
        End Try

    End Sub


    ''' <summary>
    ''' Finds every row whose number equals strStudentNo and runs dgv_select_row1 on each. Arr is
    ''' sized one past the row count and starts at zeros, so += stores the row index: rows 2 and 6
    ''' holding 1234 give Arr 2, 6 and two revalidations.
    ''' </summary>
    Private Sub StudentNoRefresh(ByVal strStudentNo As String)

        Try
            Dim Arr() As Integer
            ReDim Arr(ScanGrid.Rows.Count)
            Dim Arr_Count As Integer = 0
            For i As Integer = 0 To ScanGrid.Rows.Count - 1

                If strStudentNo = ScanGrid.Item(1, i).Value Then

                    Arr(Arr_Count) += i

                    Arr_Count = Arr_Count + 1
                End If
            Next
            For i2 As Integer = 0 To Arr_Count - 1
                Call dgv_select_row1(Arr(i2))
            Next

        Catch ex As Exception
            LogMessage("-@- frmScanPro: StudentNoRefresh: Ex Error: ")
            LogMessage("", ex, True)
        End Try

    End Sub

    Private Sub SelectAllRec()
        ScanGrid.SelectAll()

    End Sub
End Class
