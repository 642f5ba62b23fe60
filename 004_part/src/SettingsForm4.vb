' Edits program settings kept in an INI file and applies them to MainForm. Load copies INI values
' and MainForm's colors and answer-key radios into the dialog. OK checks the quartile thresholds,
' then SaveSetting writes each field back, creates missing folders, reloads the shared Settings
' object through ReadSetting and paints MainForm through SetColorView. Chosen colors live only as
' the BackColor of the four color buttons until OK runs. The answer-key radios and the TrimNRIC
' check change MainForm and Settings as soon as they are clicked, whether the dialog later ends
' with OK or Cancel.
Imports System.IO

''' <summary>
''' Settings dialog that loads its values from the INI file on open and, on OK, writes them back and
''' applies them to MainForm. Cancel writes nothing.
''' </summary>
Public Class SettingsForm4

#Region "  VARIABLES  "

    ''' <summary>
    ''' Set by the save-color button and cleared on Load. SaveSetting writes the ColorScheme key
    ''' only while this is True, so clicking OK alone applies the colors to MainForm without storing
    ''' the scheme.
    ''' </summary>
    Private IsColorSave As Boolean
    Private IsColumnSave As Boolean
    Private Const DpiAdjustmentFontSizeAdj As Single = 35
    Private lvwColumnSorter As ListViewColumnSorter

#End Region

#Region "  PROPERTIES  "


#End Region

#Region "  METHODS  "

    ''' <summary>
    ''' Resets the shared IsFirstRun and IsDebugMode flags on each open. SaveSetting later sets
    ''' IsFirstRun to True on success, and IsDebugMode gates SaveColumnDisplay.
    ''' </summary>
    Private Sub frmSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        IsFirstRun = False
        IsDebugMode = False
        IsColorSave = False
        IsColumnSave = False

        'Load Setting
        ReadSetting()
        ' Mirrors MainForm's current answer-key choice. If neither MainForm radio is checked, both
        ' radios here keep their designer state.
        If MainForm.radANSKEYSHOW.Checked Then AnsKeyShowRadio.Checked = True
        If MainForm.radANSKEYHIDE.Checked Then AnsKeyHideRadio.Checked = True

        ' Each STP box starts locked and is unlocked only by clicking its label. The database
        ' check starts unticked, so OK runs MainForm.InitialiseDB only after it is ticked in this
        ' session.
        InitialiseDbCheck.Checked = False
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False

        ColorBgButton.BackColor = MainForm.BackColor
        ColorPanelButton.BackColor = MainForm.tvwMAIN.BackColor
        Dim bRow1Spaced As Boolean = False
        Dim bRow2Spaced As Boolean = False
        ' Rows where ParityMask(i) is nonzero feed the top button and the rest feed the bottom
        ' button, matching how SetColorView paints the rows. Neither flag changes inside the loop,
        ' so the last matching row's color is the one kept.
        With MainForm.lvwMAIN.Items
            For i As Integer = 0 To .Count - 1
                If ParityMask(i) <> 0 Then
                    If Not bRow1Spaced Then
                        ColorTopButton.BackColor = .Item(i).BackColor
                    End If
                Else
                    If Not bRow2Spaced Then
                        ColorBottomButton.BackColor = .Item(i).BackColor
                    End If
                End If
            Next
        End With
        ' These assignments run after the row scan, so the top and bottom buttons end with
        ' MainForm's stored button colors. SaveSetting writes those button colors back to
        ' MainForm.
        ColorTopButton.BackColor = MainForm.btnCOLORTOP.BackColor
        ColorBottomButton.BackColor = MainForm.btnCOLORBOTTOM.BackColor

        ' PassPercent comes from the STE section and is read here rather than in ReadSetting, so
        ' the reload inside SaveSetting does not refresh this box.
        PassPercentBox.Text = ReadIni("STE", "PassPercent")

        LogMessage("frmSettingSTA: Load: X")

    End Sub

    ''' <summary>
    ''' Disposes the form once it has closed, so every open of the settings dialog needs a new
    ''' instance.
    ''' </summary>
    Private Sub frmSetting_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Validation runs in three tiers and stops at the first failure. First both boxes must pass
    ''' IsDecimalText, then neither Val may be negative, then highest must exceed lowest. For
    ''' example, 0.75 and 0.25 pass, while 0.5 and 0.5 fail the last tier. On any failure the form
    ''' stays open and nothing is written.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click

        LogMessage("frmSettingSTA: btnOK_Click:~ ")
        ' ok to save
        Dim bThreshold As Boolean = True
        If Not IsDecimalText(HighestQuartileBox.Text.Trim) Or Not IsDecimalText(LowestQuartileBox.Text.Trim) Then
            MessageBox.Show("Highest Quartile or Lowest Quartile must be decimal number!")
            bThreshold = False
        ElseIf Val(HighestQuartileBox.Text.Trim) < 0 Or Val(LowestQuartileBox.Text.Trim) < 0 Then
            MessageBox.Show("Highest Quartile or Lowest Quartile must greater than 0!")
            bThreshold = False
        Else
            ' check highest value must higher than lowest value
            If Val(HighestQuartileBox.Text.Trim) <= Val(LowestQuartileBox.Text.Trim) Then
                MessageBox.Show("Highest Quartile must higher than Lowest Quartile!")
                bThreshold = False
            End If
        End If

        If bThreshold = True Then
            ' SaveSetting catches its own exceptions, so the form closes here even when saving
            ' reported a problem.
            SaveSetting()
            Me.Close()
        End If
        LogMessage("frmSettingSTA: btnOK_Click:X ")

    End Sub

    ''' <summary>
    ''' Answer-key radio clicks and TrimNRIC changes made before Cancel have already reached
    ''' MainForm and Settings, so closing here does not undo them.
    ''' </summary>
    Private Sub btnCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click

        LogMessage("frmSettingSTA: btnCANCEL_Click:~ ")
        ' This only resets the buttons on this form. MainForm and the INI file are left
        ' unchanged.
        ColorReset()
        Me.Close()
        LogMessage("frmSettingSTA: btnCANCEL_Click:X ")

    End Sub

    ''' <summary>
    ''' Fills both the shared Settings object and the text boxes from the INI file. It is called on
    ''' Load and again at the end of SaveSetting, so values just written pass back through
    ''' EnsureTrailingSlash before Settings uses them. A blank key gives String.Empty instead of
    ''' being passed to EnsureTrailingSlash.
    ''' </summary>
    Private Sub ReadSetting()

        LogMessage("frmSettingSTA: ReadSetting:~ ")
        With Settings

            'Path
            .ImageFolder = IIf(ReadIni("MAIN", "ImageStorePath") = "", String.Empty, EnsureTrailingSlash(ReadIni("MAIN", "ImageStorePath")))
            .ReportFolder = IIf(ReadIni("MAIN", "ReportPath").Trim = "", String.Empty, EnsureTrailingSlash(ReadIni("MAIN", "ReportPath")))
            .DataFolder = IIf(ReadIni("MAIN", "DataPath").Trim = "", String.Empty, EnsureTrailingSlash(ReadIni("MAIN", "DataPath")))

            .ProgramPath = IIf(ReadIni("STPLink83", "STPProgramPath") = "", String.Empty, EnsureTrailingSlash(ReadIni("STPLink83", "STPProgramPath")))
            .AppPath = IIf(ReadIni("STPLink83", "STPAppPath") = "", String.Empty, EnsureTrailingSlash(ReadIni("STPLink83", "STPAppPath")))
            .DataFilesPath = IIf(ReadIni("STPLink83", "STPDataPath") = "", String.Empty, EnsureTrailingSlash(ReadIni("STPLink83", "STPDataPath")))
            .ProfilesPath = IIf(ReadIni("STPLink83", "STPprofilesPath") = "", String.Empty, EnsureTrailingSlash(ReadIni("STPLink83", "STPprofilesPath")))
            .ImagePath = IIf(ReadIni("STPLink83", "STPImagePath") = "", String.Empty, EnsureTrailingSlash(ReadIni("STPLink83", "STPImagePath")))

            ImageStorePathBox.Text = .ImageFolder
            ReportPathBox.Text = .ReportFolder
            DataPathBox.Text = .DataFolder
            LevelPrefixBox.Text = IIf(ReadIni("MAIN", "SchoolLevelPrefix") = "", "", ReadIni("MAIN", "SchoolLevelPrefix"))
            ClassPrefixBox.Text = IIf(ReadIni("MAIN", "SchoolClassPrefix") = "", "", ReadIni("MAIN", "SchoolClassPrefix"))

            ' Places the caret after the last character of the app number. Load disables this box
            ' right after ReadSetting returns.
            StpAppNumBox.Text = ReadIni("STPLink83", "STPAppNum")
            StpAppNumBox.SelectionStart = Len(StpAppNumBox.Text)
            StpAppNumBox.Select()
            StpProgramPathBox.Text = .ProgramPath
            StpAppPathBox.Text = .AppPath
            StpDataPathBox.Text = .DataFilesPath
            StpProfilesPathBox.Text = .ProfilesPath
            StpImagePathBox.Text = .ImagePath

            ' default student ref no - radio button
            .DefaultStudNoType = ReadIni("MAIN", "DefaultStudNoType")
            If .DefaultStudNoType = "R" Then
                StudentNoRRadio.Checked = True
            ElseIf .DefaultStudNoType = "N" Then
                StudentNoNRadio.Checked = True
            ElseIf .DefaultStudNoType = "I" Then
                StudentNoIRadio.Checked = True
            End If

            ' Get quartile value 
            HighestQuartileBox.Text = Val(ReadIni("MAIN", "HighestQuartile")).ToString()
            LowestQuartileBox.Text = Val(ReadIni("MAIN", "LowestQuartile")).ToString()

            ' Trim NRIC
            If ReadIni("MAIN", "TrimNRIC").Trim.ToLower = "true" Then
                TrimNricCheck.Checked = True
            Else
                TrimNricCheck.Checked = False
            End If

            .TrimNric = TrimNricCheck.Checked

        End With
        LogMessage("frmSettingSTA: ReadSetting:X")

    End Sub

    ''' <summary>
    ''' Writes fields one at a time, so if a step throws, such as Directory.CreateDirectory on an
    ''' invalid path, the keys written before it stay in the INI file and the Catch block reports
    ''' Err.Description. On success the shared IsFirstRun flag is set True, and on failure it is set
    ''' False.
    ''' </summary>
    Private Sub SaveSetting()

        LogMessage("frmSettingSTA: SaveSetting:~ ")
        Try
            With Settings

                'school class prefix
                .SchoolLevelPrefix = LevelPrefixBox.Text.Trim
                WriteIni("MAIN", "SchoolLevelPrefix", .SchoolLevelPrefix)
                .SchoolClassPrefix = ClassPrefixBox.Text.Trim
                WriteIni("MAIN", "SchoolClassPrefix", .SchoolClassPrefix)

                ' Each non-blank folder path is created if FolderExists reports it missing.
                ' CreateDirectory also builds any missing parent folders. A blank box skips
                ' creation and stores an empty value.
                If ImageStorePathBox.Text.Trim <> "" AndAlso Not FolderExists(ImageStorePathBox.Text.Trim) Then
                    Directory.CreateDirectory(ImageStorePathBox.Text.Trim)
                End If
                .ImageFolder = ImageStorePathBox.Text
                WriteIni("MAIN", "ImageStorePath", .ImageFolder)

                If ReportPathBox.Text.Trim <> "" AndAlso Not FolderExists(ReportPathBox.Text.Trim) Then
                    Directory.CreateDirectory(ReportPathBox.Text.Trim)
                End If
                .ReportFolder = ReportPathBox.Text.Trim
                WriteIni("MAIN", "ReportPath", .ReportFolder)

                If DataPathBox.Text.Trim <> "" AndAlso Not FolderExists(DataPathBox.Text.Trim) Then
                    Directory.CreateDirectory(DataPathBox.Text.Trim)
                End If
                .DataFolder = DataPathBox.Text.Trim
                WriteIni("MAIN", "DataPath", .DataFolder)

                ' save default student ref no - radio button
                If StudentNoRRadio.Checked Then
                    WriteIni("MAIN", "DefaultStudNoType", "R")
                ElseIf StudentNoNRadio.Checked Then
                    WriteIni("MAIN", "DefaultStudNoType", "N")
                ElseIf StudentNoIRadio.Checked Then
                    WriteIni("MAIN", "DefaultStudNoType", "I")
                End If

                If StpDataPathBox.Text.Trim <> "" AndAlso Not FolderExists(StpDataPathBox.Text.Trim) Then
                    Directory.CreateDirectory(StpDataPathBox.Text.Trim)
                End If
                .DataFilesPath = StpDataPathBox.Text.Trim
                WriteIni("STPLink83", "STPDataPath", .DataFilesPath)

                If StpProfilesPathBox.Text.Trim <> "" AndAlso Not FolderExists(StpProfilesPathBox.Text.Trim) Then
                    Directory.CreateDirectory(StpProfilesPathBox.Text.Trim)
                End If
                .ProfilesPath = StpProfilesPathBox.Text.Trim
                WriteIni("STPLink83", "STPProfilesPath", .ProfilesPath)

                If StpImagePathBox.Text.Trim <> "" AndAlso Not FolderExists(StpImagePathBox.Text.Trim) Then
                    Directory.CreateDirectory(StpImagePathBox.Text.Trim)
                End If
                .ImagePath = StpImagePathBox.Text.Trim
                WriteIni("STPLink83", "STPImagePath", .ImagePath)

                ' These four values are written exactly as typed, without trimming and without
                ' creating folders.
                WriteIni("STPLink83", "STPAppNum", StpAppNumBox.Text)
                WriteIni("STPLink83", "STPProgramPath", StpProgramPathBox.Text)
                WriteIni("STPLink83", "STPAppPath", StpAppPathBox.Text)
                WriteIni("STE", "PassPercent", PassPercentBox.Text)

                ' save high and low quartile threshold
                With ClassInfo
                    .HighestQuartile = Val(HighestQuartileBox.Text.Trim)
                    WriteIni("MAIN", "HighestQuartile", .HighestQuartile)
                    .LowestQuartile = Val(LowestQuartileBox.Text.Trim)
                    WriteIni("MAIN", "LowestQuartile", .LowestQuartile)
                End With

                ' save trim NRIC
                If TrimNricCheck.Checked Then
                    WriteIni("MAIN", "TrimNRIC", "True")
                Else
                    WriteIni("MAIN", "TrimNRIC", "False")
                End If

            End With

            ' Reloading here refreshes Settings and the boxes from what was just written.
            ' SetColorView then paints MainForm from the color buttons.
            ReadSetting()
            SetColorView()

            ' The ColorScheme key is written only after the save-color button was clicked. Either
            ' way, MainForm's four color buttons receive the chosen colors, so the next Load reads
            ' them back.
            If IsColorSave Then SaveColorScheme()
            '  save only selected necessary config for For Screen Class Report Format in settings form
            MainForm.btnCOLORPANEL.BackColor = ColorPanelButton.BackColor
            MainForm.btnCOLORBG.BackColor = ColorBgButton.BackColor
            MainForm.btnCOLORTOP.BackColor = ColorTopButton.BackColor
            MainForm.btnCOLORBOTTOM.BackColor = ColorBottomButton.BackColor
            ' Runs only while IsDebugMode is True, and Load resets that flag to False on each
            ' open.
            If IsDebugMode Then SaveColumnDisplay()

            If InitialiseDbCheck.Checked Then MainForm.InitialiseDB()

            IsFirstRun = True

        Catch ex As Exception
            MessageBox.Show("Problem Saving Program Setting !!!" & vbCrLf & vbCrLf & Err.Description, "Program Setting", MessageBoxButtons.OK, MessageBoxIcon.Information)
            IsFirstRun = False
        End Try
        LogMessage("frmSettingSTA: SaveSetting:X")

    End Sub

#Region "  Color "

    Private Sub btnCOLORBG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorBgButton.Click

        ShowColorPicker(ColorBgButton)

    End Sub

    ''' <summary>
    ''' Takes any control and reads and sets its BackColor through late binding. The picker is
    ''' seeded with the current color, and the control changes only when the picker reports
    ''' IsAccepted. Closing the picker any other way leaves the color as it was.
    ''' </summary>
    Private Sub ShowColorPicker(ByVal pOBJECT As Object)

        LogMessage("frmSettingSTA: ShowColorPicker:~ ")
        Dim popCOLOR As New ColorPickerForm

        With popCOLOR.pColor
            .Color = pOBJECT.BackColor
        End With
        popCOLOR.ShowDialog()

        If popCOLOR.IsAccepted Then
            If popCOLOR.pColor.Color.ToString.Trim <> "" Then
                'Set the display color, that will be saved at save button
                pOBJECT.BackColor = popCOLOR.pColor.Color
            End If
        End If

        popCOLOR = Nothing

        Me.Focus()
        LogMessage("frmSettingSTA: ShowColorPicker:X ")

    End Sub

    ''' <summary>
    ''' Applies the button colors to MainForm and then chooses the tree text color. If the tree's
    ''' background name matches an entry in the light-color list, the text is black; otherwise it is
    ''' white. A color built from ARGB values has a name such as "A=255, R=…", which matches no
    ''' entry, so it gets white text.
    ''' </summary>
    Private Sub SetColorView()

        LogMessage("frmSettingSTA: SetColorView:~ ")
        Dim arrColorName() As String = Split("DarkGray,Silver,LightGray,Gainsboro,WhiteSmoke,White," &
                                            "Snow,MistyRose,SeaShell,BlanchedAlmond,PapayaWhip,Wheat,OldLace," &
                                            "FloralWhite,Cornsilk,Gold,Yellow,Beige,LightYellow,Ivory,Honeydew,MintCream," &
                                            "LightCyan,Azure,AliceBlue,LightSteelBlue,Lavender,LavenderBlush,GhostWhite," &
                                            "LavenderBlush,Thistle,Pink,LightPink", ",")
        Dim bWhite = False

        MainForm.BackColor = ColorBgButton.BackColor
        MainForm.tvwMAIN.BackColor = ColorPanelButton.BackColor
        With MainForm.lvwMAIN.Items
            For i As Integer = 0 To .Count - 1
                ' Uses the same ParityMask(i) split as Load, so top and bottom colors land on the
                ' same rows that Load sampled.
                If ParityMask(i) <> 0 Then
                    .Item(i).BackColor = ColorTopButton.BackColor
                Else
                    .Item(i).BackColor = ColorBottomButton.BackColor
                End If
            Next
        End With

        ' set the client paper label color , black if the background color is white 
        For i As Int16 = 0 To arrColorName.GetUpperBound(0)
            If GetColorName(MainForm.tvwMAIN.BackColor.ToString) = arrColorName(i) Then
                bWhite = True
                Exit For
            End If
        Next

        If bWhite = True Then
            Dim lbColor = Color.FromName("Black")
            MainForm.tvwMAIN.ForeColor = lbColor
        Else
            Dim lbColor = Color.FromName("White")
            MainForm.tvwMAIN.ForeColor = lbColor
        End If
        LogMessage("frmSettingSTA: SetColorView:X ")

    End Sub

    ''' <summary>
    ''' Strips the "Color [" prefix without regard to case, then drops the final character. For
    ''' example, "Color [WhiteSmoke]" becomes "WhiteSmoke". The input must still hold at least one
    ''' character after the replace, or the length passed to Strings.Left is negative.
    ''' </summary>
    Private Function GetColorName(ByVal pCOLOR As String) As String

        LogMessage("frmSettingSTA: GetColorName:~ ")
        Dim sclrName = Replace(pCOLOR, "Color [", "", 1, -1, CompareMethod.Text)
        Return Strings.Left(sclrName, Len(sclrName) - 1)

    End Function

    Private Sub btnCOLORPANEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorPanelButton.Click

        ShowColorPicker(ColorPanelButton)

    End Sub

    Private Sub btnCOLORTOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorTopButton.Click

        ShowColorPicker(ColorTopButton)

    End Sub

    Private Sub btnCOLORBOTTOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorBottomButton.Click

        ShowColorPicker(ColorBottomButton)

    End Sub

    Private Sub btnCOLORRESET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorResetButton.Click

        ColorReset()

    End Sub

    ''' <summary>
    ''' Resets the dialog and its four color buttons to WhiteSmoke, and the panel button to White.
    ''' MainForm changes only if OK is pressed afterwards.
    ''' </summary>
    Private Sub ColorReset()

        LogMessage("frmSettingSTA: ColorReset:~ ")
        Me.BackColor = Color.WhiteSmoke
        ColorBgButton.BackColor = Color.WhiteSmoke
        ColorPanelButton.BackColor = Color.White
        ColorTopButton.BackColor = Color.WhiteSmoke
        ColorBottomButton.BackColor = Color.WhiteSmoke
        LogMessage("frmSettingSTA: ColorReset:X ")

    End Sub

    ''' <summary>
    ''' Joins the four color names in the order background, panel, top and bottom, each followed by
    ''' "|", then drops the trailing bar. For example, the reset colors give
    ''' "WhiteSmoke|White|WhiteSmoke|WhiteSmoke".
    ''' </summary>
    Private Sub SaveColorScheme()

        LogMessage("frmSettingSTA:  SaveColorScheme:~ ")
        Dim sColor As String = GetColorName(ColorBgButton.BackColor.ToString) & "|" & GetColorName(ColorPanelButton.BackColor.ToString) & "|" & GetColorName(ColorTopButton.BackColor.ToString) & "|" & GetColorName(ColorBottomButton.BackColor.ToString) & "|"
        WriteIni("MAIN", "ColorScheme", Strings.Left(sColor, Len(sColor) - 1))
        LogMessage("frmSettingSTA:  SaveColorScheme:X ")

    End Sub

#End Region


    ''' <summary>
    ''' The column picker is shown modally, so this handler waits until it closes.
    ''' </summary>
    Private Sub btnCOLSEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorSelButton.Click

        LogMessage("frmSettingSTA:  btnCOLSEL:~ ")
        Dim popCOLSEL As New ColumnSelectForm
        ' The column picker opens only when Questions.Pages is above zero.
        If Questions.Pages > 0 Then
            popCOLSEL.ShowDialog()
        End If

        popCOLSEL = Nothing

    End Sub


    ''' <summary>
    ''' Question i maps to IsMarked(i + 6) and takes its value from IsSkipped(i + 2). For example, i
    ''' = 1 sets IsMarked(7) from IsSkipped(3). Questions beyond Pages are cleared.
    ''' </summary>
    Private Sub SaveColumnDisplay()

        ' The loop runs up to Settings.MaxQuestionsPerForm, so IsMarked must reach index
        ' MaxQuestionsPerForm + 6 and IsSkipped index MaxQuestionsPerForm + 2. The second loop
        ' copies IsSkipped(0) to IsSkipped(2) into IsMarked(127) to IsMarked(129), so for example
        ' i = 2 sets IsMarked(129) from IsSkipped(2).
        With Answers
            Dim i As Short
            For i = 1 To Settings.MaxQuestionsPerForm
                If i <= Questions.Pages Then
                    .IsMarked(i + 6) = .IsSkipped(i + 2)
                Else
                    .IsMarked(i + 6) = False
                End If
            Next
            For i = 0 To 2
                .IsMarked(i + 127) = .IsSkipped(i)
            Next
        End With

    End Sub

    Private Sub btnCOLORSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorSaveButton.Click
        IsColorSave = True
    End Sub

    ''' <summary>
    ''' Applies the choice to MainForm at once and sets the opposite MainForm radio off explicitly,
    ''' instead of waiting for OK.
    ''' </summary>
    Private Sub radANSKEYSHOW_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AnsKeyShowRadio.Click
        If AnsKeyShowRadio.Checked Then
            MainForm.radANSKEYSHOW.Checked = True
            MainForm.radANSKEYHIDE.Checked = False
        End If
    End Sub

    Private Sub radANSKEYHIDE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AnsKeyHideRadio.Click
        If AnsKeyHideRadio.Checked Then
            MainForm.radANSKEYSHOW.Checked = False
            MainForm.radANSKEYHIDE.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Each STP label click unlocks its own box and locks the other five, so only one STP value can
    ''' be edited at a time.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StpAppNumLabel.Click
        StpAppNumBox.Enabled = True
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StpProgramPathLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = True
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StpAppPathLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = True
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StpDataPathLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = True
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StpProfilesPathLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = True
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StpImagePathLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = True
    End Sub

    ''' <summary>
    ''' Updates Settings directly on every change, including the change made by ReadSetting, while
    ''' the INI key is written only by SaveSetting.
    ''' </summary>
    Private Sub chkTrimNRIC_CheckedChanged(sender As Object, e As EventArgs) Handles TrimNricCheck.CheckedChanged
        Settings.TrimNric = TrimNricCheck.Checked
    End Sub

    ''' <summary>
    ''' Digits 0 to 9 and backspace (code 8) pass through unchanged, and any other key has its
    ''' KeyChar replaced. This means a decimal point cannot be typed, so only whole percentages can
    ''' be entered from the keyboard.
    ''' </summary>
    Private Sub txtPassPercent_KeyPress(sender As Object, e As KeyPressEventArgs) Handles PassPercentBox.KeyPress
        If Not (Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9")) And Asc(e.KeyChar) <> 8 Then
            e.KeyChar = ""     ' Ignore Non-numerical value
        End If
    End Sub

    ''' <summary>
    ''' Val of an empty box is 0, so a blank box passes. A value such as 150 clears the box and
    ''' shows the message.
    ''' </summary>
    Private Sub txtPassPercent_Leave(sender As Object, e As EventArgs) Handles PassPercentBox.Leave
        If Val(PassPercentBox.Text) < 0 Or Val(PassPercentBox.Text) > 100 Then
            PassPercentBox.Text = ""
            MsgBox("Please give valid pass mark percentage")
        End If
    End Sub

#End Region

End Class
