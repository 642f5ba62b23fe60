' Loads program settings from INI sections into a settings dialog, validates the quartile limits,
' and on OK writes every value back, creating any folders it names. The dialog also edits four
' colors for the main window, shown on picker buttons, and applies them to MainForm only when the
' settings are saved. SaveSetting writes the INI keys, calls ReadSetting again so the shared
' MainModule.Settings and the text boxes match what was stored, then calls SetColorView to apply
' the colors. The color scheme is written to the INI only if ColorSaveButton was clicked first,
' which sets gColorChange.
Imports System.IO

Public Class SettingsForm3

    Dim gColorChange As Boolean
    Dim gSaveColor As Boolean
    Const gWIDTH As Single = 35
    Private ColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Resets the flags, fills the controls through ReadSetting, and copies the answer-key choice
    ''' and current colors from MainForm. The six STPLink83 boxes start disabled; clicking a label
    ''' enables one of them.
    ''' </summary>
    Private Sub frmSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        IsFirstRun = False
        IsDebugMode = False
        gColorChange = False
        gSaveColor = False
        ReadSetting()
        If My.Forms.MainForm.radANSKEYSHOW.Checked Then AnsKeyShowRadio.Checked = True
        If My.Forms.MainForm.radANSKEYHIDE.Checked Then AnsKeyHideRadio.Checked = True

        InitialiseDbCheck.Checked = False
        AppNumBox.Enabled = False
        ProgramPathBox.Enabled = False
        AppPathBox.Enabled = False
        DataPathBox.Enabled = False
        ProfilesPathBox.Enabled = False
        ImagePathBox.Enabled = False

        BackgroundColorButton.BackColor = My.Forms.MainForm.BackColor
        PanelColorButton.BackColor = My.Forms.MainForm.tvwMAIN.BackColor

        Dim mTHeadDONE, mTBottomDONE As Boolean
        mTHeadDONE = False
        mTBottomDONE = False

        Dim mIDX As Integer

        With My.Forms.MainForm.lvwMAIN.Items
            For mIDX = 0 To .Count - 1

                If ParityMask(mIDX) <> 0 Then
                    If Not mTHeadDONE Then
                        TopColorButton.BackColor = .Item(mIDX).BackColor
                    End If
                Else
                    If Not mTBottomDONE Then
                        BottomColorButton.BackColor = .Item(mIDX).BackColor
                    End If
                End If
            Next
        End With

        TopColorButton.BackColor = My.Forms.MainForm.btnCOLORTOP.BackColor
        BottomColorButton.BackColor = My.Forms.MainForm.btnCOLORBOTTOM.BackColor

    End Sub

    ''' <summary>
    ''' Disposes the form once it has closed, so each opening needs a new instance.
    ''' </summary>
    Private Sub frmSetting_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub


    ''' <summary>
    ''' Both quartile boxes must parse, be non-negative and have High strictly above Low before
    ''' anything is saved. For example, High 0.75 and Low 0.25 pass, while 0.5 and 0.5 fail the last
    ''' test. A value of 0 passes the sign test.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click

        Dim noError As Boolean = True

        ' Or evaluates both IsDecimalText calls. The checks run in order, and only the first
        ' failure shows a message.
        If Not IsDecimalText(HighQuartileBox.Text.Trim) Or Not IsDecimalText(LowQuartileBox.Text.Trim) Then
            MessageBox.Show("Highest Quartile or Lowest Quartile must be decimal number!")
            noError = False
        ElseIf Val(HighQuartileBox.Text.Trim) < 0 Or Val(LowQuartileBox.Text.Trim) < 0 Then
            MessageBox.Show("Highest Quartile or Lowest Quartile must greater than 0!")
            noError = False
        ElseIf Val(HighQuartileBox.Text.Trim) <= Val(LowQuartileBox.Text.Trim) Then
            MessageBox.Show("Highest Quartile must higher than Lowest Quartile!")
            noError = False
        End If

        If noError Then
            SaveSetting()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' ColorReset changes only this dialog's buttons and its own back color. MainForm keeps its
    ''' colors because SetColorView does not run here.
    ''' </summary>
    Private Sub btnCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click

        ColorReset()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Each path is read from the INI and passed through EnsureTrailingSlash unless the stored
    ''' value is empty. IIf evaluates both branches, so ReadIni runs twice per key. The results go
    ''' into MainModule.Settings, then into the boxes.
    ''' </summary>
    Private Sub ReadSetting()

        With MainModule.Settings

            .ImageFolder = IIf(ReadIni("MAIN", "ImageStorePath") = "", _
                                  "", EnsureTrailingSlash(ReadIni("MAIN", "ImageStorePath")))
            ' The ReportPath and DataPath values are trimmed before the empty test. The other
            ' paths are compared as stored.
            .ReportFolder = IIf(ReadIni("MAIN", "ReportPath").Trim = "", _
                              "", EnsureTrailingSlash(ReadIni("MAIN", "ReportPath")))
            .DataFolder = IIf(ReadIni("MAIN", "DataPath").Trim = "", _
                            "", EnsureTrailingSlash(ReadIni("MAIN", "DataPath")))
            .ProgramPath = IIf(ReadIni("STPLink83", "STPProgramPath") = "", _
                                  "", EnsureTrailingSlash(ReadIni("STPLink83", "STPProgramPath")))
            .AppPath = IIf(ReadIni("STPLink83", "STPAppPath") = "", _
                              "", EnsureTrailingSlash(ReadIni("STPLink83", "STPAppPath")))
            .DataFilesPath = IIf(ReadIni("STPLink83", "STPDataPath") = "", _
                               "", EnsureTrailingSlash(ReadIni("STPLink83", "STPDataPath")))
            .ProfilesPath = IIf(ReadIni("STPLink83", "STPprofilesPath") = "", _
                                   "", EnsureTrailingSlash(ReadIni("STPLink83", "STPprofilesPath")))
            .ImagePath = IIf(ReadIni("STPLink83", "STPImagePath") = "", _
                                "", EnsureTrailingSlash(ReadIni("STPLink83", "STPImagePath")))

            ImageStoreBox.Text = .ImageFolder
            ReportPathBox.Text = .ReportFolder
            DataFolderBox.Text = .DataFolder
            LevelPrefixBox.Text = IIf(ReadIni("MAIN", "SchoolLevelPrefix") = "", "", ReadIni("MAIN", "SchoolLevelPrefix"))
            ClassPrefixBox.Text = IIf(ReadIni("MAIN", "SchoolClassPrefix") = "", "", ReadIni("MAIN", "SchoolClassPrefix"))
            AppNumBox.Text = ReadIni("STPLink83", "STPAppNum")
            ' Places the caret after the application number and focuses that box.
            AppNumBox.SelectionStart = Len(AppNumBox.Text)
            AppNumBox.Select()
            ProgramPathBox.Text = .ProgramPath
            AppPathBox.Text = .AppPath
            DataPathBox.Text = .DataFilesPath
            ProfilesPathBox.Text = .ProfilesPath
            ImagePathBox.Text = .ImagePath


            .DefaultStudNoType = ReadIni("MAIN", "DefaultStudNoType")
            If .DefaultStudNoType = "R" Then
                RepeatRadio.Checked = True
            ElseIf .DefaultStudNoType = "N" Then
                NewRadio.Checked = True
            ElseIf .DefaultStudNoType = "I" Then
                InitialRadio.Checked = True
            End If
            ' Val turns unreadable text into 0, so the box shows "0" when the key is missing or is
            ' not a number.
            HighQuartileBox.Text = Val(ReadIni("MAIN", "HighestQuartile")).ToString
            LowQuartileBox.Text = Val(ReadIni("MAIN", "LowestQuartile")).ToString
            If ReadIni("MAIN", "TrimNRIC").Trim.ToLower = "true" Then
                TrimNricCheck.Checked = True
            Else
                TrimNricCheck.Checked = False
            End If
            .TrimNric = TrimNricCheck.Checked
        End With

    End Sub

    ''' <summary>
    ''' Writes each setting to the INI, updates MainModule.Settings, and creates any non-empty
    ''' folder that does not yet exist. It then reloads the settings and applies the colors. Any
    ''' exception shows Err.Description and leaves IsFirstRun False. Keys already written before the
    ''' failure stay written.
    ''' </summary>
    Private Sub SaveSetting()
        Try

            With MainModule.Settings
                .SchoolLevelPrefix = LevelPrefixBox.Text.Trim
                WriteIni("MAIN", "SchoolLevelPrefix", .SchoolLevelPrefix)

                .SchoolClassPrefix = ClassPrefixBox.Text.Trim
                WriteIni("MAIN", "SchoolClassPrefix", .SchoolClassPrefix)

                ' Folders are created only for non-blank paths. An empty box still writes an empty
                ' key.
                If Not ImageStoreBox.Text.Trim = "" Then
                    If Not FolderExists(ImageStoreBox.Text.Trim) Then
                        Directory.CreateDirectory(ImageStoreBox.Text.Trim)
                    End If
                End If
                .ImageFolder = ImageStoreBox.Text
                WriteIni("MAIN", "ImageStorePath", .ImageFolder)

                If Not ReportPathBox.Text.Trim = "" Then
                    If Not FolderExists(ReportPathBox.Text.Trim) Then
                        Directory.CreateDirectory(ReportPathBox.Text.Trim)
                    End If
                End If
                .ReportFolder = ReportPathBox.Text.Trim
                WriteIni("MAIN", "ReportPath", .ReportFolder)

                If Not DataFolderBox.Text.Trim = "" Then
                    If Not FolderExists(DataFolderBox.Text.Trim) Then
                        Directory.CreateDirectory(DataFolderBox.Text.Trim)
                    End If
                End If
                .DataFolder = DataFolderBox.Text.Trim
                WriteIni("MAIN", "DataPath", .DataFolder)

                If RepeatRadio.Checked Then
                    WriteIni("MAIN", "DefaultStudNoType", "R")
                ElseIf NewRadio.Checked Then
                    WriteIni("MAIN", "DefaultStudNoType", "N")
                ElseIf InitialRadio.Checked Then
                    WriteIni("MAIN", "DefaultStudNoType", "I")

                End If

                If Not DataPathBox.Text.Trim = "" Then
                    If Not FolderExists(DataPathBox.Text.Trim) Then
                        Directory.CreateDirectory(DataPathBox.Text.Trim)
                    End If
                End If
                .DataFilesPath = DataPathBox.Text.Trim
                WriteIni("STPLink83", "STPDataPath", .DataFilesPath)

                If Not ProfilesPathBox.Text.Trim = "" Then
                    If Not FolderExists(ProfilesPathBox.Text.Trim) Then
                        Directory.CreateDirectory(ProfilesPathBox.Text.Trim)
                    End If
                End If
                .ProfilesPath = ProfilesPathBox.Text.Trim
                WriteIni("STPLink83", "STPProfilesPath", .ProfilesPath)

                If Not ImagePathBox.Text.Trim = "" Then
                    If Not FolderExists(ImagePathBox.Text.Trim) Then
                        Directory.CreateDirectory(ImagePathBox.Text.Trim)
                    End If
                End If
                .ImagePath = ImagePathBox.Text.Trim
                WriteIni("STPLink83", "STPImagePath", .ImagePath)

            End With

            ' These three STPLink83 values are written straight from their boxes, without trimming
            ' or folder creation.
            WriteIni("STPLink83", "STPAppNum", AppNumBox.Text)
            WriteIni("STPLink83", "STPProgramPath", ProgramPathBox.Text)
            WriteIni("STPLink83", "STPAppPath", AppPathBox.Text)

            ' Quartiles are stored in ClassInfo as Val results and written as numbers. The text
            ' has already been validated by btnOK_Click.
            With ClassInfo
                .HighestQuartile = Val(HighQuartileBox.Text.Trim)
                WriteIni("MAIN", "HighestQuartile", .HighestQuartile)
                .LowestQuartile = Val(LowQuartileBox.Text.Trim)
                WriteIni("MAIN", "LowestQuartile", .LowestQuartile)
            End With
            If TrimNricCheck.Checked Then
                WriteIni("MAIN", "TrimNRIC", "True")
            Else
                WriteIni("MAIN", "TrimNRIC", "False")
            End If
            ' Reloading makes MainModule.Settings and the boxes reflect the INI just written,
            ' including trailing slashes added by EnsureTrailingSlash.
            ReadSetting()
            SetColorView()
            ' gColorChange is set only by ColorSaveButton, so colors applied without that click
            ' last only for this session.
            If gColorChange Then SaveColorScheme()
            ' Storing the colors on MainForm's buttons lets the next opening of this dialog read
            ' them back in frmSetting_Load.
            My.Forms.MainForm.btnCOLORPANEL.BackColor = PanelColorButton.BackColor
            My.Forms.MainForm.btnCOLORBG.BackColor = BackgroundColorButton.BackColor
            My.Forms.MainForm.btnCOLORTOP.BackColor = TopColorButton.BackColor
            My.Forms.MainForm.btnCOLORBOTTOM.BackColor = BottomColorButton.BackColor
            If IsDebugMode Then SaveColumnDisplay()
            If InitialiseDbCheck.Checked Then My.Forms.MainForm.InitialiseDBSCAF()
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
    ''' Opens ColorPickerForm modally, seeded with the button's current color. The button changes
    ''' only if the picker reports IsAccepted. pOBJECT is typed Object, so BackColor is resolved at
    ''' run time and any control with that property works.
    ''' </summary>
    Private Sub ShowColorPicker(ByVal pOBJECT As Object)

        Dim frm As New ColorPickerForm

        frm.pColor.Color = pOBJECT.BackColor

        frm.ShowDialog()
        If frm.IsAccepted Then
            If frm.pColor.Color.ToString.Trim <> "" Then
                pOBJECT.BackColor = frm.pColor.Color
            End If
        End If


        ' Releases the reference and returns focus to the settings dialog after the modal picker
        ' closes.
        frm = Nothing


        Me.Focus()

    End Sub

    ''' <summary>
    ''' Pushes the four button colors onto MainForm: the window back color, the tree panel color,
    ''' and alternating list row colors chosen by ParityMask. The tree text then turns black when
    ''' the panel color is one of the named light colors below, and white otherwise.
    ''' </summary>
    Private Sub SetColorView()

        Dim mARRAYING As String
        Dim mCOLORARRAY() As String
        Dim mCOLORCODE As String
        Dim mBG As Boolean
        Dim mROW As Integer
        Dim mIDX As Short

        ' Names must match Color.ToString output exactly after GetColorName strips it. A color
        ' built from ARGB values gives "A=255, R=..., G=..., B=...", which matches no entry, so
        ' the tree gets white text.
        mARRAYING = "DarkGray,Silver,LightGray,Gainsboro,WhiteSmoke,White," & _
                    "Snow,MistyRose,SeaShell,BlanchedAlmond,PapayaWhip,Wheat," & _
                    "OldLace,FloralWhite,Cornsilk,Gold,Yellow,Beige,LightYellow," & _
                    "Ivory,Honeydew,MintCream,LightCyan,Azure,AliceBlue," & _
                    "LightSteelBlue,Lavender,LavenderBlush,GhostWhite," & _
                    "LavenderBlush,Thistle,Pink,LightPink"

        mCOLORARRAY = Split(mARRAYING, ",")

        mBG = False

        My.Forms.MainForm.BackColor = BackgroundColorButton.BackColor
        My.Forms.MainForm.tvwMAIN.BackColor = PanelColorButton.BackColor

        With My.Forms.MainForm.lvwMAIN.Items

            For mROW = 0 To .Count - 1
                If ParityMask(mROW) <> 0 Then
                    .Item(mROW).BackColor = TopColorButton.BackColor
                Else
                    .Item(mROW).BackColor = BottomColorButton.BackColor
                End If
            Next

        End With

        ' Stops at the first match. mBG stays False if the panel color's name appears nowhere in
        ' the list.
        For mIDX = 0 To mCOLORARRAY.GetUpperBound(0)

            mCOLORCODE = GetColorName(My.Forms.MainForm.tvwMAIN.BackColor.ToString)

            If mCOLORCODE = mCOLORARRAY(mIDX) Then

                mBG = True
                Exit For
            End If
        Next

        If mBG Then
            Dim mCOLOR As Color
            mCOLOR = Color.FromName("Black")
            My.Forms.MainForm.tvwMAIN.ForeColor = mCOLOR
        Else
            Dim mCOLOR As Color
            mCOLOR = Color.FromName("White")
            My.Forms.MainForm.tvwMAIN.ForeColor = mCOLOR
        End If


    End Sub

    ''' <summary>
    ''' Turns Color.ToString output such as "Color [WhiteSmoke]" into "WhiteSmoke". Replace removes
    ''' every "Color [" without regard to case, and Left drops the final character, the closing
    ''' bracket.
    ''' </summary>
    Private Function GetColorName(ByVal pCOLOR As String) As String
        Dim mS As String

        mS = Replace(pCOLOR, "Color [", "", 1, -1, vbTextCompare)
        GetColorName = Strings.Left(mS, Len(mS) - 1)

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

    Private Sub btnCOLORRESET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorResetButton.Click

        ColorReset()

    End Sub

    ''' <summary>
    ''' Restores the default palette on the dialog's own controls only. The main window changes when
    ''' OK runs SetColorView.
    ''' </summary>
    Private Sub ColorReset()
        Me.BackColor = Color.WhiteSmoke
        BackgroundColorButton.BackColor = Color.WhiteSmoke
        PanelColorButton.BackColor = Color.White
        TopColorButton.BackColor = Color.WhiteSmoke
        BottomColorButton.BackColor = Color.WhiteSmoke
    End Sub

    ''' <summary>
    ''' Stores the colors as one pipe-separated string in the order background, panel, top, bottom.
    ''' For example "WhiteSmoke|White|WhiteSmoke|WhiteSmoke"; the trailing pipe is removed by taking
    ''' all but the last character.
    ''' </summary>
    Private Sub SaveColorScheme()

        Dim mtmp As String

        mtmp = GetColorName(BackgroundColorButton.BackColor.ToString) & "|" & _
               GetColorName(PanelColorButton.BackColor.ToString) & "|" & _
               GetColorName(TopColorButton.BackColor.ToString) & "|" & _
               GetColorName(BottomColorButton.BackColor.ToString) & "|"

        WriteIni("MAIN", "ColorScheme", Strings.Left(mtmp, Len(mtmp) - 1))

    End Sub

    ''' <summary>
    ''' The column selector opens only when Questions.Pages is above zero. Otherwise the button does
    ''' nothing.
    ''' </summary>
    Private Sub btnCOLSEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnSelectButton.Click

        Dim frm As New ColumnSelectForm
        If Questions.Pages > 0 Then
            frm.ShowDialog()
        End If
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Copies flags from Answers.IsSkipped into Answers.IsMarked with fixed offsets. Question n
    ''' maps IsSkipped(n+2) to IsMarked(n+6), so question 1 copies IsSkipped(3) into IsMarked(7).
    ''' Questions beyond Questions.Pages, up to MaxQuestionsPerForm, are cleared.
    ''' </summary>
    Private Sub SaveColumnDisplay()

        Dim mIDX As Short
        Dim i As Short

        With Answers

            For mIDX = 1 To MainModule.Settings.MaxQuestionsPerForm

                If mIDX <= Questions.Pages Then
                    .IsMarked(mIDX + 6) = .IsSkipped(mIDX + 2)
                Else
                    .IsMarked(mIDX + 6) = False 'Use for check up all column
                End If

            Next

            ' The first three skip flags, indices 0 to 2, go to IsMarked 127 to 129.
            For i = 0 To 2
                .IsMarked(i + 127) = .IsSkipped(i)
            Next

        End With

    End Sub

    ''' <summary>
    ''' Marks the scheme for saving. Nothing is written until OK runs SaveSetting.
    ''' </summary>
    Private Sub btnCOLORSAVE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColorSaveButton.Click
        gColorChange = True
    End Sub

    ''' <summary>
    ''' Mirrors the answer-key choice onto MainForm's radio buttons at once, before OK is pressed,
    ''' so Cancel does not undo it.
    ''' </summary>
    Private Sub radANSKEYSHOW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnsKeyShowRadio.Click
        If AnsKeyShowRadio.Checked Then
            My.Forms.MainForm.radANSKEYSHOW.Checked = True
            My.Forms.MainForm.radANSKEYHIDE.Checked = False
        End If
    End Sub

    Private Sub radANSKEYHIDE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnsKeyHideRadio.Click
        If AnsKeyHideRadio.Checked Then
            My.Forms.MainForm.radANSKEYSHOW.Checked = False
            My.Forms.MainForm.radANSKEYHIDE.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Each of the six label handlers enables only its own box and disables the other five, so only
    ''' one STPLink83 value is editable at a time.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AppNumLabel.Click

        AppNumBox.Enabled = True
        ProgramPathBox.Enabled = False
        AppPathBox.Enabled = False
        DataPathBox.Enabled = False
        ProfilesPathBox.Enabled = False
        ImagePathBox.Enabled = False

    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramPathLabel.Click

        AppNumBox.Enabled = False
        ProgramPathBox.Enabled = True
        AppPathBox.Enabled = False
        DataPathBox.Enabled = False
        ProfilesPathBox.Enabled = False
        ImagePathBox.Enabled = False

    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AppPathLabel.Click

        AppNumBox.Enabled = False
        ProgramPathBox.Enabled = False
        AppPathBox.Enabled = True
        DataPathBox.Enabled = False
        ProfilesPathBox.Enabled = False
        ImagePathBox.Enabled = False

    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPathLabel.Click

        AppNumBox.Enabled = False
        ProgramPathBox.Enabled = False
        AppPathBox.Enabled = False
        DataPathBox.Enabled = True
        ProfilesPathBox.Enabled = False
        ImagePathBox.Enabled = False

    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProfilesPathLabel.Click

        AppNumBox.Enabled = False
        ProgramPathBox.Enabled = False
        AppPathBox.Enabled = False
        DataPathBox.Enabled = False
        ProfilesPathBox.Enabled = True
        ImagePathBox.Enabled = False

    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImagePathLabel.Click

        AppNumBox.Enabled = False
        ProgramPathBox.Enabled = False
        AppPathBox.Enabled = False
        DataPathBox.Enabled = False
        ProfilesPathBox.Enabled = False
        ImagePathBox.Enabled = True

    End Sub

    ''' <summary>
    ''' Updates the shared setting as soon as the box changes, including during ReadSetting. The INI
    ''' key is written only by SaveSetting.
    ''' </summary>
    Private Sub chkTrimNRIC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrimNricCheck.CheckedChanged
        MainModule.Settings.TrimNric = TrimNricCheck.Checked
    End Sub
End Class
