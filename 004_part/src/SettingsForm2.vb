''' <summary>
''' Lets the user view and change program settings kept in the INI file and in the shared Settings
''' and ClassInfo objects, and restyles MainForm's colours. On load, ReadSetting fills the controls
''' from the INI file, and the colour buttons are seeded from MainForm. The answer-key radios and
''' the trim-NRIC box push their changes out at once. OK checks the two quartile boxes, then
''' SaveSetting writes every field back, creates missing folders, reloads the values through
''' ReadSetting and applies the colours to MainForm through SetColorView. The colour scheme reaches
''' the INI file only after Save Scheme has set bSaveColorScheme, and IsFirstRun ends True only when
''' a save finishes without an exception.
''' </summary>
Public Class SettingsForm2
    ''' <summary>
    ''' Set only by the Save Scheme button and cleared on each load; SaveSetting reads it to decide
    ''' whether SaveColorScheme runs, so pressing Save Scheme and then Cancel writes nothing.
    ''' </summary>
    Private bSaveColorScheme As Boolean
    Private isNewColorScheme As Boolean
    Private Const panelWidth As Single = 35.0!
    Private lvwColumnSorter As ListViewColumnSorter

    Private Sub frmSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'initialise checking
        IsFirstRun = False
        IsDebugMode = False
        bSaveColorScheme = False
        isNewColorScheme = False

        'read setting
        ReadSetting()

        'answer key radio button view
        If MainForm.radANSKEYSHOW.Checked Then
            AnsKeyShowRadio.Checked = True 'show ansket
        End If

        If MainForm.radANSKEYHIDE.Checked Then
            AnsKeyHideRadio.Checked = True 'do not show ansket
        End If

        'disable database renew
        InitialiseDbCheckBox.Checked = False

        'disable stp changes
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False

        'apply color scheme
        BackgroundColorButton.BackColor = MainForm.BackColor
        PanelColorButton.BackColor = MainForm.tvwMAIN.BackColor

        Dim bTOP1 = False
        Dim BOTTOM1 = False

        Dim ltvPANEL As ListView.ListViewItemCollection
        ltvPANEL = MainForm.lvwMAIN.Items
        For ITEMPOS As Integer = 0 To ltvPANEL.Count - 1
            If ParityMask(ITEMPOS) <> 0 Then
                'set color from top 1
                If Not bTOP1 Then TopColorButton.BackColor = ltvPANEL(ITEMPOS).BackColor
            Else
                'set color from bottom 1
                If Not BOTTOM1 Then BottomColorButton.BackColor = ltvPANEL(ITEMPOS).BackColor
            End If
        Next
        ltvPANEL = Nothing

        'default color
        TopColorButton.BackColor = MainForm.btnCOLORTOP.BackColor
        BottomColorButton.BackColor = MainForm.btnCOLORBOTTOM.BackColor

    End Sub
    ''' <summary>
    ''' Disposes the form as soon as it closes, so each use of the settings dialog works on a
    ''' freshly loaded instance.
    ''' </summary>
    Private Sub frmSetting_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        'save setting
        Dim bValidToSave As Boolean = True
        ' The checks run in order and stop at the first failure: not decimal, then negative, then
        ' Highest not above Lowest. A value of exactly 0 passes the second check. For example,
        ' 0.75 and 0.25 are saved, while 0.5 and 0.5 fail the third check.
        If Not IsDecimalText(HighestQuartileBox.Text.Trim) Or Not IsDecimalText(LowestQuartileBox.Text.Trim) Then
            MessageBox.Show("Highest Quartile or Lowest Quartile must be decimal number!")
            bValidToSave = False
        ElseIf Val(HighestQuartileBox.Text.Trim) < 0 Or Val(LowestQuartileBox.Text.Trim) < 0 Then
            MessageBox.Show("Highest Quartile or Lowest Quartile must greater than 0!")
            bValidToSave = False
        ElseIf Val(HighestQuartileBox.Text.Trim) <= Val(LowestQuartileBox.Text.Trim) Then
            MessageBox.Show("Highest Quartile must higher than Lowest Quartile!")
            bValidToSave = False
        End If
        If bValidToSave Then
            ' SaveSetting catches its own exceptions, so Close runs whether or not the save
            ' succeeded.
            SaveSetting()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Only this form's colour buttons are reset. MainForm and the INI file are left untouched
    ''' because nothing is saved.
    ''' </summary>
    Private Sub btnCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        'CANCEL is PRESSED
        ColorReset()
        Me.Close()
    End Sub

    Private Sub ReadSetting()
        With Settings
            ' IIf evaluates both branches, so EnsureTrailingSlash runs on the raw INI value even
            ' when it is empty, and only the chosen result is kept.
            .ImageFolder = IIf(ReadIni("MAIN", "ImageStorePath") = "", "", EnsureTrailingSlash(ReadIni("MAIN", "ImageStorePath")))
            ' ReportPath and DataPath are compared after Trim, so a value of only spaces counts as
            ' empty for these two keys but not for the other path keys.
            .ReportFolder = IIf(ReadIni("MAIN", "ReportPath").Trim = "", "", EnsureTrailingSlash(ReadIni("MAIN", "ReportPath")))
            .DataFolder = IIf(ReadIni("MAIN", "DataPath").Trim = "", "", EnsureTrailingSlash(ReadIni("MAIN", "DataPath")))
            .ProgramPath = IIf(ReadIni("STPLink83", "STPProgramPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPProgramPath")))
            .AppPath = IIf(ReadIni("STPLink83", "STPAppPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPAppPath")))
            .DataFilesPath = IIf(ReadIni("STPLink83", "STPDataPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPDataPath")))
            .ProfilesPath = IIf(ReadIni("STPLink83", "STPprofilesPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPprofilesPath")))
            .ImagePath = IIf(ReadIni("STPLink83", "STPImagePath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPImagePath")))
        End With

        ImageStorePathBox.Text = Settings.ImageFolder
        ReportPathBox.Text = Settings.ReportFolder
        DataPathBox.Text = Settings.DataFolder
        ' The prefixes are shown exactly as stored, without the trailing-slash handling that the
        ' path values get.
        LevelPrefixBox.Text = IIf(ReadIni("MAIN", "SchoolLevelPrefix") = "", "", ReadIni("MAIN", "SchoolLevelPrefix"))
        ClassPrefixBox.Text = IIf(ReadIni("MAIN", "SchoolClassPrefix") = "", "", ReadIni("MAIN", "SchoolClassPrefix"))

        StpAppNumBox.Text = ReadIni("STPLink83", "STPAppNum")
        StpAppNumBox.SelectionStart = Len(StpAppNumBox.Text)
        StpAppNumBox.Select()
        StpProgramPathBox.Text = Settings.ProgramPath
        StpAppPathBox.Text = Settings.AppPath
        StpDataPathBox.Text = Settings.DataFilesPath
        StpProfilesPathBox.Text = Settings.ProfilesPath
        StpImagePathBox.Text = Settings.ImagePath

        'get student number type
        Settings.DefaultStudNoType = ReadIni("MAIN", "DefaultStudNoType")
        If Settings.DefaultStudNoType = "R" Then
            StudentNoTypeRRadio.Checked = True
        ElseIf Settings.DefaultStudNoType = "N" Then
            StudentNoTypeNRadio.Checked = True
        ElseIf Settings.DefaultStudNoType = "I" Then
            StudentNoTypeIRadio.Checked = True
        End If

        ' Val takes the leading numeric part of the stored text, so a missing or non-numeric value
        ' shows as "0" and "0.75abc" shows as "0.75".
        HighestQuartileBox.Text = Val(ReadIni("MAIN", "HighestQuartile")).ToString
        LowestQuartileBox.Text = Val(ReadIni("MAIN", "LowestQuartile")).ToString

        ' The comparison ignores case and surrounding spaces, so "TRUE " counts as true; any other
        ' text, including an empty value, unchecks the box.
        If ReadIni("MAIN", "TrimNRIC").Trim.ToLower = "true" Then
            TrimNricCheckBox.Checked = True
        Else
            TrimNricCheckBox.Checked = False
        End If
        Settings.TrimNric = TrimNricCheckBox.Checked
    End Sub

    Private Sub SaveSetting()
        ' Any exception, for example from CreateDirectory on an invalid path, skips every later
        ' step, while INI keys written before it stay written.
        Try
            'school prefix
            Settings.SchoolLevelPrefix = LevelPrefixBox.Text.Trim
            WriteIni("MAIN", "SchoolLevelPrefix", Settings.SchoolLevelPrefix)

            Settings.SchoolClassPrefix = ClassPrefixBox.Text.Trim
            WriteIni("MAIN", "SchoolClassPrefix", Settings.SchoolClassPrefix)

            ' A folder is created only for a non-empty path that does not yet exist; an empty box
            ' still writes an empty value to the INI key.
            If ImageStorePathBox.Text.Trim <> "" Then
                If Not FolderExists(ImageStorePathBox.Text.Trim) Then
                    IO.Directory.CreateDirectory(ImageStorePathBox.Text.Trim)
                End If
            End If
            Settings.ImageFolder = ImageStorePathBox.Text.Trim
            WriteIni("MAIN", "ImageStorePath", Settings.ImageFolder)

            If ReportPathBox.Text.Trim <> "" Then
                If Not FolderExists(ReportPathBox.Text.Trim) Then
                    IO.Directory.CreateDirectory(ReportPathBox.Text.Trim)
                End If
            End If
            Settings.ReportFolder = ReportPathBox.Text.Trim
            WriteIni("MAIN", "ReportPath", Settings.ReportFolder)

            If DataPathBox.Text.Trim <> "" Then
                If Not FolderExists(DataPathBox.Text.Trim) Then
                    IO.Directory.CreateDirectory(DataPathBox.Text.Trim)
                End If
            End If
            Settings.DataFolder = DataPathBox.Text.Trim
            WriteIni("MAIN", "DataPath", Settings.DataFolder)

            'default student number type
            If StudentNoTypeRRadio.Checked Then
                WriteIni("MAIN", "DefaultStudNoType", "R")
            ElseIf StudentNoTypeNRadio.Checked Then
                WriteIni("MAIN", "DefaultStudNoType", "N")
            ElseIf StudentNoTypeIRadio.Checked Then
                WriteIni("MAIN", "DefaultStudNoType", "I")
            End If

            ' Only the data, profiles and image STP paths get folder creation; the app number,
            ' program path and app path below are written as typed, without trimming.
            If StpDataPathBox.Text.Trim <> "" Then
                If Not FolderExists(StpDataPathBox.Text.Trim) Then
                    IO.Directory.CreateDirectory(StpDataPathBox.Text.Trim)
                End If
            End If
            Settings.DataFilesPath = StpDataPathBox.Text.Trim
            WriteIni("STPLink83", "STPDataPath", Settings.DataFilesPath)

            If StpProfilesPathBox.Text.Trim <> "" Then
                If Not FolderExists(StpProfilesPathBox.Text.Trim) Then
                    IO.Directory.CreateDirectory(StpProfilesPathBox.Text.Trim)
                End If
            End If
            Settings.ProfilesPath = StpProfilesPathBox.Text.Trim
            WriteIni("STPLink83", "STPProfilesPath", Settings.ProfilesPath)

            If StpImagePathBox.Text.Trim <> "" Then
                If Not FolderExists(StpImagePathBox.Text.Trim) Then
                    IO.Directory.CreateDirectory(StpImagePathBox.Text.Trim)
                End If
            End If
            Settings.ImagePath = StpImagePathBox.Text.Trim
            WriteIni("STPLink83", "STPImagePath", Settings.ImagePath)

            WriteIni("STPLink83", "STPAppNum", StpAppNumBox.Text)
            WriteIni("STPLink83", "STPProgramPath", StpProgramPathBox.Text)
            WriteIni("STPLink83", "STPAppPath", StpAppPathBox.Text)

            'descriptive statistic
            With ClassInfo
                ' Val is used again here, and the button handler has already rejected non-decimal,
                ' negative and out-of-order values before this point.
                .HighestQuartile = Val(HighestQuartileBox.Text.Trim)
                WriteIni("MAIN", "HighestQuartile", .HighestQuartile)

                .LowestQuartile = Val(LowestQuartileBox.Text.Trim)
                WriteIni("MAIN", "LowestQuartile", .LowestQuartile)
            End With

            'trim NRIC
            If TrimNricCheckBox.Checked Then
                WriteIni("MAIN", "TrimNRIC", "True")
            Else
                WriteIni("MAIN", "TrimNRIC", "False")
            End If

            'reload setting
            ReadSetting()

            'set color view properties
            SetColorView()

            'save new color scheme
            If bSaveColorScheme Then SaveColorScheme()
            ' The colour buttons are copied to MainForm on every OK. The INI scheme is
            ' written only if Save Scheme was pressed first.
            MainForm.btnCOLORPANEL.BackColor = PanelColorButton.BackColor
            MainForm.btnCOLORBG.BackColor = BackgroundColorButton.BackColor
            MainForm.btnCOLORTOP.BackColor = TopColorButton.BackColor
            MainForm.btnCOLORBOTTOM.BackColor = BottomColorButton.BackColor

            'save column display into as default column
            If IsDebugMode Then SaveColumnDisplay()

            'check initial database
            If InitialiseDbCheckBox.Checked Then MainForm.InitialiseDB()

            ' Reached only when every earlier step succeeded; the Catch resets the flag to False.
            IsFirstRun = True
        Catch ex As Exception
            MessageBox.Show("Problem Saving Program Setting !!!" & vbNewLine & vbNewLine & Err.Description, "Program Setting", MessageBoxButtons.OK, MessageBoxIcon.Information)
            IsFirstRun = False
        End Try
    End Sub

    Private Sub btnCOLORBG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackgroundColorButton.Click
        ShowColorPicker(BackgroundColorButton)
    End Sub
    ''' <summary>
    ''' pOBJECT is typed Object, so BackColor is reached by late binding, and any control passed in
    ''' must expose a BackColor property. The picker opens on the control's current colour, and the
    ''' control changes only when the picker reports IsAccepted.
    ''' </summary>
    Private Sub ShowColorPicker(ByVal pOBJECT As Object)
        Dim ColorSel As New ColorPickerForm
        ColorSel.pColor.Color = pOBJECT.BackColor 'set initial color from last selected
        ColorSel.ShowDialog()
        If ColorSel.IsAccepted Then
            If ColorSel.pColor.Color.ToString.Trim <> "" Then pOBJECT.BackColor = ColorSel.pColor.Color
        End If
        ColorSel = Nothing
        ' Returns focus to the settings form after the modal picker closes.
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Paints MainForm from the colour buttons: background, tree panel, and each list item, where
    ''' items with non-zero ParityMask get the Top colour and the rest get the Bottom colour. The
    ''' tree's text colour is then picked for contrast. For example, a White or Gold panel gets
    ''' black text, and Navy gets white text.
    ''' </summary>
    Private Sub SetColorView()
        'list pale color
        Dim PaleColorList As String() = Split("DarkGray,Silver,LightGray,Gainsboro,WhiteSmoke,White,Snow,MistyRose," & _
                                               "SeaShell,BlanchedAlmond,PapayaWhip,Wheat,OldLace,FloralWhite,Cornsilk," & _
                                               "Gold,Yellow,Beige,LightYellow,Ivory,Honeydew,MintCream,LightCyan," & _
                                               "Azure,AliceBlue,LightSteelBlue,Lavender,LavenderBlush,GhostWhite," & _
                                               "LavenderBlush,Thistle,Pink,LightPink", ",")
        Dim IsPaleColor As Boolean

        'set color
        IsPaleColor = False

        MainForm.BackColor = BackgroundColorButton.BackColor
        MainForm.tvwMAIN.BackColor = PanelColorButton.BackColor
        Dim ltvPANEL As ListView.ListViewItemCollection
        ltvPANEL = MainForm.lvwMAIN.Items
        For ITEMPOS As Integer = 0 To ltvPANEL.Count - 1
            If ParityMask(ITEMPOS) <> 0 Then
                ltvPANEL(ITEMPOS).BackColor = TopColorButton.BackColor
            Else
                ltvPANEL(ITEMPOS).BackColor = BottomColorButton.BackColor
            End If
        Next
        ltvPANEL = Nothing

        For I As Int16 = 0 To PaleColorList.GetUpperBound(0)
            ' An unnamed colour gives an ARGB string such as "A=255, R=10, G=20, B=30" from
            ' GetColorName, which matches no entry and so gives white text.
            If GetColorName(MainForm.tvwMAIN.BackColor.ToString) = PaleColorList(I) Then
                IsPaleColor = True
                Exit For
            End If
        Next
        If IsPaleColor Then
            MainForm.tvwMAIN.ForeColor = System.Drawing.Color.FromName("Black")
        Else
            MainForm.tvwMAIN.ForeColor = System.Drawing.Color.FromName("White")
        End If
    End Sub

    ''' <summary>
    ''' Turns Color.ToString output into a bare name by removing "Color [" without regard to case
    ''' and dropping the final character. For example, "Color [WhiteSmoke]" becomes "WhiteSmoke".
    ''' </summary>
    Private Function GetColorName(ByVal pCOLOR As String) As String
        Dim sCOLOR = Replace(pCOLOR, "Color [", "", , , vbTextCompare)
        Return Strings.Left(sCOLOR, Len(sCOLOR) - 1)
    End Function

    Private Sub btnCOLORPANEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelColorButton.Click
        ShowColorPicker(PanelColorButton)
    End Sub

    Private Sub btnCOLORTOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopColorButton.Click
        ShowColorPicker(TopColorButton)
    End Sub

    Private Sub btnCOLORBOTTOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BottomColorButton.Click
        ShowColorPicker(BottomColorButton)
    End Sub

    Private Sub btnCOLORRESET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetColorButton.Click
        ColorReset()
    End Sub
    ''' <summary>
    ''' Resets only this form's background and colour buttons; MainForm changes only if OK is
    ''' pressed afterwards.
    ''' </summary>
    Private Sub ColorReset()
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        BackgroundColorButton.BackColor = System.Drawing.Color.WhiteSmoke
        PanelColorButton.BackColor = System.Drawing.Color.White
        TopColorButton.BackColor = System.Drawing.Color.WhiteSmoke
        BottomColorButton.BackColor = System.Drawing.Color.WhiteSmoke
    End Sub

    ''' <summary>
    ''' Joins the four colour names with "|" and a trailing bar, then cuts the last character. For
    ''' example, it stores "WhiteSmoke|White|WhiteSmoke|WhiteSmoke" under MAIN/ColorScheme, in the
    ''' order background, panel, top, bottom.
    ''' </summary>
    Private Sub SaveColorScheme()
        'save color scheme
        Dim colorScheme As String = ""
        colorScheme = GetColorName(BackgroundColorButton.BackColor.ToString) & "|" &
                      GetColorName(PanelColorButton.BackColor.ToString) & "|" &
                      GetColorName(TopColorButton.BackColor.ToString) & "|" &
                      GetColorName(BottomColorButton.BackColor.ToString) & "|"
        WriteIni("MAIN", "ColorScheme", Strings.Left(colorScheme, Len(colorScheme) - 1))
    End Sub

    Private Sub btnCOLSEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnSelectButton.Click
        Dim colSel As New ColumnSelectForm
        ' The column chooser opens only when Questions.Pages is above zero; otherwise the click
        ' does nothing visible.
        If Questions.Pages > 0 Then colSel.ShowDialog()
        colSel = Nothing
    End Sub

    ''' <summary>
    ''' Copies the skip flags into the mark flags with an index shift: IsMarked(I + 6) takes
    ''' IsSkipped(I + 2) for each question up to Questions.Pages, and later slots up to
    ''' MaxQuestionsPerForm are cleared. For example, with 3 pages and a maximum of 5,
    ''' IsMarked(7..9) copy IsSkipped(3..5) and IsMarked(10..11) become False.
    ''' </summary>
    Private Sub SaveColumnDisplay()
        'SAVE COLUMN DISPLAY INTO AS DEFAULT COLUMN DISPLAY
        With Answers
            For I As Int16 = 1 To Settings.MaxQuestionsPerForm
                If I <= Questions.Pages Then
                    .IsMarked(I + 6) = .IsSkipped(I + 2)
                Else
                    .IsMarked(I + 6) = False
                End If
            Next
            ' The three leading skip flags, IsSkipped(0..2), land in the fixed slots
            ' IsMarked(127..129).
            For I As Int16 = 0 To 2
                .IsMarked(I + 127) = .IsSkipped(I)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Only raises the flag; the scheme is written later, inside SaveSetting, when OK succeeds.
    ''' </summary>
    Private Sub btnCOLORSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveColorButton.Click
        'SAVE SCHEME IS PRESSED
        bSaveColorScheme = True

    End Sub

    ''' <summary>
    ''' Changes MainForm's radios at once on click, before OK or Cancel, and sets both MainForm
    ''' radios explicitly so exactly one of them ends checked.
    ''' </summary>
    Private Sub radANSKEYSHOW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnsKeyShowRadio.Click
        If AnsKeyShowRadio.Checked Then
            MainForm.radANSKEYSHOW.Checked = True 'show ansket
            MainForm.radANSKEYHIDE.Checked = False 'hide ansket
        End If
    End Sub

    Private Sub radANSKEYHIDE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnsKeyHideRadio.Click
        If AnsKeyHideRadio.Checked Then
            MainForm.radANSKEYSHOW.Checked = False  'show ansket
            MainForm.radANSKEYHIDE.Checked = True  'hide ansket
        End If
    End Sub

    ''' <summary>
    ''' Each of the six select-label handlers enables exactly one STP field and disables the other
    ''' five. For example, clicking this label leaves only the app number box editable.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AppNumSelectLabel.Click
        StpAppNumBox.Enabled = True
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramPathSelectLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = True
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AppPathSelectLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = True
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPathSelectLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = True
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProfilesPathSelectLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = True
        StpImagePathBox.Enabled = False
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImagePathSelectLabel.Click
        StpAppNumBox.Enabled = False
        StpProgramPathBox.Enabled = False
        StpAppPathBox.Enabled = False
        StpDataPathBox.Enabled = False
        StpProfilesPathBox.Enabled = False
        StpImagePathBox.Enabled = True
    End Sub

    ''' <summary>
    ''' Updates Settings.TrimNric on every change of the box, including when ReadSetting changes the
    ''' box state, so the value in Settings changes before OK is pressed.
    ''' </summary>
    Private Sub chkTrimNRIC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrimNricCheckBox.CheckedChanged
        Settings.TrimNric = TrimNricCheckBox.Checked
    End Sub
End Class
