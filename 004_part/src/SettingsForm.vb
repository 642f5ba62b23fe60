' Settings dialog that loads the program's INI values into the shared Settings object and this
' form's controls, lets the user edit paths, prefixes, quartiles and colours, and on OK writes
' them back and repaints MainForm. Load calls ReadSetting. OK validates the quartiles and then
' calls SaveSetting, which writes every key, creates missing folders, and calls ReadSetting again
' so Settings picks up the normalised paths. SetColorView then applies the chosen colours to
' MainForm's list and tree. The answer-key radios and the TrimNRIC box act immediately, so Cancel
' does not undo them.
Partial Public Class SettingsForm
    ''' <summary>
    ''' Set only by ColorSaveButton; SaveSetting writes the colour scheme to the INI only while this
    ''' is true, and Load clears it.
    ''' </summary>
    Private mHasFormColorChanged As Boolean
    Private mHasFormColFlagOrderChanged As Boolean
    Private Const mColWidth As Single = 35.0
    Private mColumnSorter As ListViewColumnSorter

    Private Sub frmSetting_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ColumnSelectButton.Visible = False
        '
        'Initialize Flag
        '
        IsFirstRun = False
        ' SaveSetting calls SaveColumnDisplay only when IsDebugMode is true, and this line clears
        ' it each time the form opens. IsFirstRun becomes true only when SaveSetting finishes
        ' without an exception.
        IsDebugMode = False
        mHasFormColorChanged = False
        mHasFormColFlagOrderChanged = False

        ' Settings and the text boxes must be filled before the radios and colours below are
        ' copied from MainForm.
        ReadSetting()

        '
        ' Set Answer Key Hide/Display
        '
        If My.Forms.MainForm.radANSKEYSHOW.Checked Then
            ' Copies MainForm's answer-key choice. The Click handlers further down write changes
            ' straight back to MainForm, so they take effect even if the user cancels.
            AnsKeyShowRadio.Checked = True
        End If
        If My.Forms.MainForm.radANSKEYHIDE.Checked Then
            AnsKeyHideRadio.Checked = True
        End If

        '
        ' Disable All STP related
        '
        InitialiseDbCheckBox.Checked = False
        ' Every STP field starts read-only; clicking one of the STP labels enables only the
        ' matching box.
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False
        '
        ' Set Color Scheme
        '
        ColorBackgroundButton.BackColor = My.Forms.MainForm.BackColor
        ' Colour buttons start from MainForm's current colours, so opening and saving without
        ' changes keeps the same look.
        ColorPanelButton.BackColor = My.Forms.MainForm.tvwMAIN.BackColor
        Dim pRowBackColorCol As Boolean = False
        Dim pRowBackColorRow As Boolean = False
        ' ParityMask(i) splits rows into the two groups that SetColorView paints with the top and
        ' bottom colours.
        With My.Forms.MainForm.lvwMAIN.Items
            For i As Integer = 0 To .Count - 1
                If ParityMask(i) <> 0 Then
                    If pRowBackColorCol = False Then
                        ColorTopButton.BackColor = .Item(i).BackColor
                    End If
                Else
                    If pRowBackColorRow = False Then
                        ColorBottomButton.BackColor = .Item(i).BackColor
                    End If
                End If
            Next
        End With
        '
        ' Set Default for Column Color Setting
        '
        ColorTopButton.BackColor = My.Forms.MainForm.btnCOLORTOP.BackColor
        ' These final assignments replace whatever the row loop picked. The MainForm buttons hold
        ' the last saved top and bottom colours, and SaveSetting updates them on each successful
        ' OK.
        ColorBottomButton.BackColor = My.Forms.MainForm.btnCOLORBOTTOM.BackColor
    End Sub

    Private Sub frmSetting_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes the form once it closes, so each time the dialog opens it needs a new instance.
        MyBase.Dispose()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles OkButton.Click
        Dim pBoolSaveSetting As Boolean

        pBoolSaveSetting = True
        '
        ' Check Quartile Value, must number and Higher Quartile > Low Quartile
        '
        If Not IsDecimalText(HighestQuartileBox.Text.Trim) Or Not IsDecimalText(LowestQuartileBox.Text.Trim) Then
            ' Only the first failing check is reported. Val reads the text as a number: High 25
            ' with Low 75 passes the first two checks and is stopped by the third, because 25 <=
            ' 75. Equal values are also rejected, and the second check rejects only negative
            ' values.
            MessageBox.Show("Highest Quartile or Lowest Quartile must be decimal number!")
            pBoolSaveSetting = False
        ElseIf Val(HighestQuartileBox.Text.Trim) < 0 Or Val(LowestQuartileBox.Text.Trim) < 0 Then
            MessageBox.Show("Highest Quartile or Lowest Quartile must greater than 0!")
            pBoolSaveSetting = False
        ElseIf Val(HighestQuartileBox.Text.Trim) <= Val(LowestQuartileBox.Text.Trim) Then
            MessageBox.Show("Highest Quartile must higher than Lowest Quartile!")
            pBoolSaveSetting = False
        End If

        If pBoolSaveSetting Then
            ' If validation fails the form stays open with the user's input intact. Close runs
            ' only after SaveSetting, and SaveSetting shows its own message on failure.
            SaveSetting()
            Me.Close()
        End If
    End Sub

    Private Sub btnCANCEL_Click(sender As System.Object, e As System.EventArgs) Handles CancelButton.Click
        '
        ' CANCEL = QUIT WITHOUT SAVE
        '
        ColorReset()
        ' Cancel resets only this form's colour buttons before closing. SaveSetting is not called,
        ' so the INI, Settings and MainForm colours keep their current values.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads every value from the INI into Settings and the controls. It runs on Load and again at
    ''' the end of SaveSetting, so whatever was just written is read back in normalised form.
    ''' </summary>
    Private Sub ReadSetting()
        '
        ' Main Setting
        '
        With Settings
            ' IIf evaluates both branches, so each key is read twice. An empty value stays empty;
            ' any other value gets a trailing slash from EnsureTrailingSlash. ReportPath and
            ' DataPath are trimmed before the empty test, while the other keys are compared as
            ' read.
            .ImageFolder = IIf(ReadIni("MAIN", "ImageStorePath") = "", "", EnsureTrailingSlash(ReadIni("MAIN", "ImageStorePath")))
            .ReportFolder = IIf(ReadIni("MAIN", "ReportPath").Trim = "", "", EnsureTrailingSlash(ReadIni("MAIN", "ReportPath")))
            .DataFolder = IIf(ReadIni("MAIN", "DataPath").Trim = "", "", EnsureTrailingSlash(ReadIni("MAIN", "DataPath")))
            .ProgramPath = IIf(ReadIni("STPLink83", "STPProgramPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPProgramPath")))
            .AppPath = IIf(ReadIni("STPLink83", "STPAppPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPAppPath")))
            .DataFilesPath = IIf(ReadIni("STPLink83", "STPDataPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPDataPath")))
            .ProfilesPath = IIf(ReadIni("STPLink83", "STPprofilesPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPprofilesPath")))
            .ImagePath = IIf(ReadIni("STPLink83", "STPImagePath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPImagePath")))
        End With

        ' The boxes show the slash-terminated paths, so saving unchanged boxes writes the slash
        ' back to the INI.
        ImageStorePathBox.Text = Settings.ImageFolder
        ReportPathBox.Text = Settings.ReportFolder
        DataPathBox.Text = Settings.DataFolder

        LevelPrefixBox.Text = IIf(ReadIni("MAIN", "SchoolLevelPrefix") = "", "", ReadIni("MAIN", "SchoolLevelPrefix"))
        ClassPrefixBox.Text = IIf(ReadIni("MAIN", "SchoolClassPrefix") = "", "", ReadIni("MAIN", "SchoolClassPrefix"))

        '
        ' STP Seting
        '
        StpAppNumBox.Text = ReadIni("STPLink83", "STPAppNum")
        ' Puts the caret after the application number and focuses that box when the form opens.
        StpAppNumBox.SelectionStart = Len(StpAppNumBox.Text)
        StpAppNumBox.Select()
        StpProgramPathBox.Text = Settings.ProgramPath
        StpAppPathBox.Text = Settings.AppPath
        StpDataPathBox.Text = Settings.DataFilesPath
        StpProfilesPathBox.Text = Settings.ProfilesPath
        StpImagePathBox.Text = Settings.ImagePath

        '
        ' Student Number Type
        '
        Settings.DefaultStudNoType = ReadIni("MAIN", "DefaultStudNoType")
        If Settings.DefaultStudNoType = "R" Then
            StudNoTypeRRadio.Checked = True
        ElseIf Settings.DefaultStudNoType = "N" Then
            StudNoTypeNRadio.Checked = True
        ElseIf Settings.DefaultStudNoType = "I" Then
            StudNoTypeIRadio.Checked = True
        End If

        '
        '  High and Low Quadrant
        '
        HighestQuartileBox.Text = Val(ReadIni("MAIN", "HighestQuartile")).ToString
        LowestQuartileBox.Text = Val(ReadIni("MAIN", "LowestQuartile")).ToString
        '
        ' Trim NRIC
        '
        If ReadIni("MAIN", "TrimNRIC").Trim.ToLower = "true" Then
            ' Only "true", in any case and with surrounding spaces, counts as checked; anything
            ' else unchecks the box.
            TrimNricCheckBox.Checked = True
        Else
            TrimNricCheckBox.Checked = False
        End If
        ' Changing Checked above raises chkTrimNRIC_CheckedChanged, which also writes the INI.
        ' This line keeps Settings in step even when the state did not change and no event fired.
        Settings.TrimNric = TrimNricCheckBox.Checked
        '
        ' Use Scan Edit
        '
        If (ReadIni("MAIN", "UseStdScan").Trim = "" Or ReadIni("MAIN", "UseStdScan").Trim = "0") And _
            (ReadIni("SCANNER", "Model").Trim = "Document - Scan" Or ReadIni("SCANNER", "Model").Trim = "Document - Import") Then
            ' The scan-edit option is offered only when UseStdScan is empty or "0" and the scanner
            ' model is one of the two document modes.
            ScanEditCheckBox.Visible = True
        Else
            ScanEditCheckBox.Visible = False
        End If

        ' Starts unchecked, and only "1" turns it on. Other values such as "2" leave it off.
        ScanEditCheckBox.Checked = False
        If ReadIni("MAIN", "UseScanEdit").Trim = "" Or ReadIni("MAIN", "UseScanEdit").Trim = "0" Then
            ScanEditCheckBox.Checked = False
        ElseIf ReadIni("MAIN", "UseScanEdit").Trim = "1" Then
            ScanEditCheckBox.Checked = True
        End If
        Settings.UseScanEdit = ScanEditCheckBox.Checked
    End Sub

    ''' <summary>
    ''' Any exception stops the remaining writes and sets IsFirstRun to false. Keys written before
    ''' the failure stay in the INI.
    ''' </summary>
    Private Sub SaveSetting()
        Try
            With Settings
                '
                ' Main Setting
                '
                .SchoolLevelPrefix = LevelPrefixBox.Text.Trim
                WriteIni("MAIN", "SchoolLevelPrefix", .SchoolLevelPrefix)

                .SchoolClassPrefix = ClassPrefixBox.Text.Trim
                WriteIni("MAIN", "SchoolClassPrefix", .SchoolClassPrefix)

                ' A non-empty path that does not exist is created before it is saved; an empty box
                ' is saved as empty without creating anything.
                If Not ImageStorePathBox.Text.Trim = "" AndAlso FolderExists(ImageStorePathBox.Text.Trim) = False Then
                    IO.Directory.CreateDirectory(ImageStorePathBox.Text.Trim)
                End If
                ' ImageFolder is stored exactly as typed, without the Trim applied to the other
                ' folders.
                .ImageFolder = ImageStorePathBox.Text
                WriteIni("MAIN", "ImageStorePath", .ImageFolder)

                If Not ReportPathBox.Text.Trim = "" AndAlso FolderExists(ReportPathBox.Text.Trim) = False Then
                    IO.Directory.CreateDirectory(ReportPathBox.Text.Trim)
                End If
                .ReportFolder = ReportPathBox.Text.Trim
                WriteIni("MAIN", "ReportPath", .ReportFolder)

                If Not DataPathBox.Text.Trim = "" AndAlso FolderExists(DataPathBox.Text.Trim) = False Then
                    IO.Directory.CreateDirectory(DataPathBox.Text.Trim)
                End If
                .DataFolder = DataPathBox.Text.Trim
                WriteIni("MAIN", "DataPath", .DataFolder)

                ' If no radio is checked, DefaultStudNoType is left unchanged in the INI.
                If StudNoTypeRRadio.Checked = True Then
                    WriteIni("MAIN", "DefaultStudNoType", "R")
                ElseIf StudNoTypeNRadio.Checked = True Then
                    WriteIni("MAIN", "DefaultStudNoType", "N")
                ElseIf StudNoTypeIRadio.Checked = True Then
                    WriteIni("MAIN", "DefaultStudNoType", "I")
                End If

                '
                ' STP Setting
                '
                If Not StpDataPathBox.Text.Trim = "" AndAlso FolderExists(StpDataPathBox.Text.Trim) = False Then
                    IO.Directory.CreateDirectory(StpDataPathBox.Text.Trim)
                End If
                ' Only the STP data, profiles and image folders are created. The application
                ' number, program path and application path below are written as typed, with no
                ' folder check.
                .DataFilesPath = StpDataPathBox.Text.Trim
                WriteIni("STPLink83", "STPDataPath", .DataFilesPath)

                If Not StpProfilesPathBox.Text.Trim = "" AndAlso FolderExists(StpProfilesPathBox.Text.Trim) = False Then
                    IO.Directory.CreateDirectory(StpProfilesPathBox.Text.Trim)
                End If
                .ProfilesPath = StpProfilesPathBox.Text.Trim
                WriteIni("STPLink83", "STPProfilesPath", .ProfilesPath)

                If Not StpImagePathBox.Text.Trim = "" AndAlso FolderExists(StpImagePathBox.Text.Trim) = False Then
                    IO.Directory.CreateDirectory(StpImagePathBox.Text.Trim)
                End If
                .ImagePath = StpImagePathBox.Text.Trim
                WriteIni("STPLink83", "STPImagePath", .ImagePath)

                WriteIni("STPLink83", "STPAppNum", StpAppNumBox.Text)
                WriteIni("STPLink83", "STPProgramPath", StpProgramPathBox.Text)
                WriteIni("STPLink83", "STPAppPath", StpAppPathBox.Text)

                With ClassInfo
                    ' Val turns the validated text into a number, and WriteIni receives that
                    ' number rather than the box text.
                    .HighestQuartile = Val(HighestQuartileBox.Text.Trim)
                    WriteIni("MAIN", "HighestQuartile", .HighestQuartile)
                    .LowestQuartile = Val(LowestQuartileBox.Text.Trim)
                    WriteIni("MAIN", "LowestQuartile", .LowestQuartile)
                End With

                '
                'Trim NRIC
                '
                If TrimNricCheckBox.Checked Then
                    WriteIni("MAIN", "TrimNRIC", "True")
                Else
                    WriteIni("MAIN", "TrimNRIC", "False")
                End If

                '
                'Use Scan Edit
                '
                If ScanEditCheckBox.Checked Then
                    WriteIni("MAIN", "UseScanEdit", "1")
                Else
                    WriteIni("MAIN", "UseScanEdit", "0")
                End If

            End With
            '
            ' RESET SETTING VARIABLE
            '
            ReadSetting()
            ' ReadSetting re-reads what was just written, so Settings gains trailing slashes.
            ' SetColorView then repaints MainForm with the button colours.
            SetColorView()

            '
            ' SAVE COLOR SCHEME
            '
            If mHasFormColorChanged Then
                ' The scheme is persisted only if the user pressed ColorSaveButton during this
                ' session; otherwise the new colours apply only until MainForm reloads them.
                SaveColorScheme()
            End If

            '
            ' SAVE COLUMN DISPLAY
            '
            My.Forms.MainForm.btnCOLORPANEL.BackColor = ColorPanelButton.BackColor
            ' Stores the chosen colours on MainForm's buttons, where the next Load reads the top
            ' and bottom colours from.
            My.Forms.MainForm.btnCOLORBG.BackColor = ColorBackgroundButton.BackColor
            My.Forms.MainForm.btnCOLORTOP.BackColor = ColorTopButton.BackColor
            My.Forms.MainForm.btnCOLORBOTTOM.BackColor = ColorBottomButton.BackColor
            If IsDebugMode Then
                ' IsDebugMode is cleared on Load, so this call runs only if other code sets the
                ' flag while the form is open.
                SaveColumnDisplay()
            End If

            '
            ' INITIALISE DATABASE NOW IF "DATABASE INITIALISATION" IS CHECKED
            '
            If InitialiseDbCheckBox.Checked = True Then
                ' The checkbox is cleared on every Load, so database initialisation runs only when
                ' it is ticked in this session.
                My.Forms.MainForm.InitialiseDB()
            End If
            IsFirstRun = True
        Catch ex As Exception
            ' In a Catch block Err holds the caught exception, so Err.Description shows its
            ' message.
            MessageBox.Show("Problem Saving Program Setting !!!" & vbCrLf & vbCrLf & Err.Description, "Program Setting", MessageBoxButtons.OK, MessageBoxIcon.Information)
            IsFirstRun = False
        End Try
    End Sub


    Private Sub btnCOLORBG_Click(sender As System.Object, e As System.EventArgs) Handles ColorBackgroundButton.Click
        ShowColorPicker(ColorBackgroundButton)
    End Sub

    ''' <summary>
    ''' pOBJECT is late-bound, so any control with a BackColor property works. The colour changes
    ''' only when the picker reports IsAccepted.
    ''' </summary>
    Private Sub ShowColorPicker(ByVal pOBJECT As Object)
        Dim pColorPicker As New ColorPickerForm
        pColorPicker.pColor.Color = pOBJECT.BackColor
        pColorPicker.ShowDialog()
        If pColorPicker.IsAccepted Then
            If pColorPicker.pColor.Color.ToString.Trim <> "" Then
                pOBJECT.BackColor = pColorPicker.pColor.Color
            End If
        End If
        pColorPicker = Nothing
        ' Returns focus to this form after the modal picker closes.
        Me.Focus()
    End Sub
    '
    'Set View Color
    ' 
    Private Sub SetColorView()
        ' Named light colours: when the panel colour is one of these, the tree text is black,
        ' otherwise white.
        Dim pLightColor() As String
        pLightColor = Split("DarkGray,Silver,LightGray,Gainsboro,WhiteSmoke,White," & _
                            "Snow,MistyRose,SeaShell,BlanchedAlmond,PapayaWhip,Wheat,OldLace,FloralWhite,Cornsilk," & _
                            "Gold,Yellow,Beige,LightYellow,Ivory,Honeydew,MintCream,LightCyan,Azure,AliceBlue,LightSteelBlue," & _
                            "Lavender,LavenderBlush,GhostWhite,LavenderBlush,Thistle,Pink,LightPink", ",")
        Dim iJ As Short
        Dim nFONTCOLOR As New Color
        Dim blnFound As Boolean

        blnFound = False
        '
        'Set Background and Panel Backcolor
        '
        My.Forms.MainForm.BackColor = ColorBackgroundButton.BackColor
        My.Forms.MainForm.tvwMAIN.BackColor = ColorPanelButton.BackColor
        '
        'Set Panel and List Back Color
        '
        With My.Forms.MainForm.lvwMAIN.Items
            For i As Integer = 0 To .Count - 1
                ' Rows with a non-zero ParityMask get the top colour and the rest get the bottom
                ' colour, the same split Load uses.
                If ParityMask(i) <> 0 Then
                    .Item(i).BackColor = ColorTopButton.BackColor
                Else
                    .Item(i).BackColor = ColorBottomButton.BackColor
                End If
            Next
        End With
        ' The match uses the colour's name. Color.WhiteSmoke becomes "WhiteSmoke", is found, and
        ' gives black text. A colour built from ARGB values yields "A=255, R=…" text, which never
        ' matches, so it gets white text.
        For iJ = 0 To pLightColor.GetUpperBound(0)
            If GetColorName(My.Forms.MainForm.tvwMAIN.BackColor.ToString) = pLightColor(iJ) Then
                blnFound = True
                Exit For
            End If
        Next
        If blnFound Then
            nFONTCOLOR = Color.FromName("Black")
            My.Forms.MainForm.tvwMAIN.ForeColor = nFONTCOLOR
        Else
            nFONTCOLOR = Color.FromName("White")
            My.Forms.MainForm.tvwMAIN.ForeColor = nFONTCOLOR
        End If
    End Sub
    ''' <summary>
    ''' Strips the "Color [" prefix, ignoring case, and the final character from Color.ToString.
    ''' "Color [WhiteSmoke]" becomes "WhiteSmoke".
    ''' </summary>
    Private Function GetColorName(pCOLOR As String) As String
        Dim pFONTCOLOR As String
        pFONTCOLOR = Replace(pCOLOR, "Color [", "", , , vbTextCompare)
        GetColorName = Strings.Left(pFONTCOLOR, Len(pFONTCOLOR) - 1)
    End Function

    Private Sub btnCOLORPANEL_Click(sender As System.Object, e As System.EventArgs) Handles ColorPanelButton.Click
        ShowColorPicker(ColorPanelButton)
    End Sub

    Private Sub btnCOLORTOP_Click(sender As System.Object, e As System.EventArgs) Handles ColorTopButton.Click
        ShowColorPicker(ColorTopButton)
    End Sub

    Private Sub btnCOLORBOTTOM_Click(sender As System.Object, e As System.EventArgs) Handles ColorBottomButton.Click
        ShowColorPicker(ColorBottomButton)
    End Sub

    Private Sub btnCOLORRESET_Click(sender As System.Object, e As System.EventArgs) Handles ColorResetButton.Click
        ColorReset()
    End Sub

    ''' <summary>
    ''' Restores the default colours on this form's buttons and on the form itself. MainForm is
    ''' changed only when SaveSetting later calls SetColorView.
    ''' </summary>
    Private Sub ColorReset()
        '
        'First Color set
        '
        Me.BackColor = Color.WhiteSmoke
        ColorBackgroundButton.BackColor = Color.WhiteSmoke
        ColorPanelButton.BackColor = Color.White
        ColorTopButton.BackColor = Color.WhiteSmoke
        ColorBottomButton.BackColor = Color.WhiteSmoke
    End Sub

    Private Sub SaveColorScheme()
        Dim pCOLORSCHEME As String

        ' Joins the four colour names with "|" and drops the trailing one, giving for example
        ' "WhiteSmoke|White|WhiteSmoke|WhiteSmoke" in the order background, panel, top, bottom.
        pCOLORSCHEME = GetColorName(ColorBackgroundButton.BackColor.ToString) & "|" & _
                        GetColorName(ColorPanelButton.BackColor.ToString) & "|" & _
                        GetColorName(ColorTopButton.BackColor.ToString) & "|" & _
                        GetColorName(ColorBottomButton.BackColor.ToString) & "|"
        WriteIni("MAIN", "ColorScheme", Strings.Left(pCOLORSCHEME, Len(pCOLORSCHEME) - 1))
    End Sub

    Private Sub btnCOLSEL_Click(sender As System.Object, e As System.EventArgs) Handles ColumnSelectButton.Click
        '
        ' SELECT COLUMN TO DISPLAY
        '
        Dim pTAB As New ColumnSelectForm
        ' The column selector opens only once Questions has at least one page. Load hides the
        ' button that triggers this.
        If Questions.Pages > 0 Then
            pTAB.ShowDialog()
        End If
        pTAB = Nothing

    End Sub

    ''' <summary>
    ''' Copies the skip flags in Answers into its marked flags, using fixed offsets.
    ''' </summary>
    Private Sub SaveColumnDisplay()

        With Answers
            For i As Short = 1 To Settings.MaxQuestionsPerForm
                If i <= Questions.Pages Then
                    ' Question i copies IsSkipped(i + 2) into IsMarked(i + 6); for example, i = 1
                    ' maps IsSkipped(3) to IsMarked(7). Positions past Pages are cleared.
                    ' IsMarked must hold index MaxQuestionsPerForm + 6 and also 129.
                    .IsMarked(i + 6) = .IsSkipped(i + 2)
                Else
                    .IsMarked(i + 6) = False
                End If
            Next i
            ' The loop above starts at IsSkipped(3), so the first three skip flags are copied here
            ' to the end of IsMarked.
            For i As Short = 0 To 2
                .IsMarked(i + 127) = .IsSkipped(i)
            Next i
        End With

    End Sub

    Private Sub btnCOLORSAVE_Click(sender As System.Object, e As System.EventArgs) Handles ColorSaveButton.Click
        ' Only sets the flag; the scheme itself is written during the next successful OK.
        mHasFormColorChanged = True
    End Sub


    ''' <summary>
    ''' Applies the answer-key choice to MainForm at once, outside the OK/Cancel flow.
    ''' </summary>
    Private Sub radANSKEYSHOW_Click(sender As System.Object, e As System.EventArgs) Handles AnsKeyShowRadio.Click
        If AnsKeyShowRadio.Checked Then
            My.Forms.MainForm.radANSKEYSHOW.Checked = True
            My.Forms.MainForm.radANSKEYHIDE.Checked = False
        End If
    End Sub

    Private Sub radANSKEYHIDE_Click(sender As System.Object, e As System.EventArgs) Handles AnsKeyHideRadio.Click
        If AnsKeyHideRadio.Checked Then
            My.Forms.MainForm.radANSKEYSHOW.Checked = False
            My.Forms.MainForm.radANSKEYHIDE.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Each of the six STP label handlers enables its own box and disables the other five, so only
    ''' one STP field is editable at a time.
    ''' </summary>
    Private Sub Label1_Click(sender As System.Object, e As System.EventArgs) Handles StpAppNumLabel.Click
        StpAppNumBox.Enabled = True
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label10_Click(sender As System.Object, e As System.EventArgs) Handles StpProgramPathLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = True
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label4_Click(sender As System.Object, e As System.EventArgs) Handles StpAppPathLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = True
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label5_Click(sender As System.Object, e As System.EventArgs) Handles StpDataPathLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = True
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label6_Click(sender As System.Object, e As System.EventArgs) Handles StpProfilesPathLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = True
        StpImagePathBox.Enabled = False
    End Sub

    ''' <summary>
    ''' Same pattern as the other STP labels: only the image path box is enabled.
    ''' </summary>
    Private Sub Label7_Click(sender As System.Object, e As System.EventArgs) Handles StpImagePathLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = True
    End Sub


    ''' <summary>
    ''' Writes the INI at once, so the change persists even after Cancel. It also fires when
    ''' ReadSetting sets Checked during Load.
    ''' </summary>
    Private Sub chkTrimNRIC_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles TrimNricCheckBox.CheckedChanged
        Settings.TrimNric = TrimNricCheckBox.Checked
        If TrimNricCheckBox.Checked Then
            WriteIni("MAIN", "TrimNRIC", "True")
        Else
            WriteIni("MAIN", "TrimNRIC", "False")
        End If
    End Sub

    ''' <summary>
    ''' Updates only Settings; the INI key is written by SaveSetting when OK succeeds.
    ''' </summary>
    Private Sub chkScanEdit_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ScanEditCheckBox.CheckedChanged
        Settings.UseScanEdit = ScanEditCheckBox.Checked
    End Sub
End Class
