' Lets the user view and edit application settings stored in an INI file (MAIN and STPLink83
' sections) and the colour scheme applied to MainForm. On load the shared MainModule.Settings
' values fill the controls. On OK, SaveSetting writes the controls back to the INI file, creating
' any missing folders, then ReadSetting reloads MainModule.Settings from the file. Colour reset
' and colour save buttons only set flags, which SaveSetting acts on after the colours are pushed
' to MainForm. Clicking a label next to an STP path box enables that box alone.
Imports System.Windows.Forms


Public Class SettingsForm5
    ''' <summary>
    ''' Set by the colour save button and cleared on load; when True, SaveSetting writes the colour
    ''' scheme to the INI file.
    ''' </summary>
    Dim mblnColorChange As Boolean
    ''' <summary>
    ''' Set by the colour reset button and cleared on load; when True, SaveSetting restores the
    ''' default button colours before any scheme is saved.
    ''' </summary>
    Dim mblnResetColor As Boolean

    Private Sub frmSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IsFirstRun = False
        IsDebugMode = False
        mblnColorChange = False
        mblnResetColor = False

        ' Fills the controls from MainModule.Settings, so Settings must already hold values read
        ' from the INI file.
        Call AssignSetting()


        lblRSPTYPETEXT.Text = "Response Mapping for Report" & vbCrLf & "A = 1      B = 2      C = 3" & vbCrLf & _
        "D = 4      E = 5 ..."
        ' All five STP path boxes start read-only; the Label click handlers below enable one at a
        ' time.
        txtSTPProgramPath.Enabled = False
        txtSTPAppPath2.Enabled = False
        txtSTPDataPath.Enabled = False
        txtSTPProfilesPath.Enabled = False
        txtSTPImagePath.Enabled = False
    End Sub


    Private Sub frmSetting_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _btnOK.Click
        Call SaveSetting()
        ' Reloads Settings from the INI file so the values in memory match what was written,
        ' including the trailing slashes added on read.
        Call ReadSetting()
        Me.Close()
    End Sub
    Private Sub btnCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCANCEL.Click
        ' Restores this form's default colours only; neither MainForm nor the INI file is changed
        ' on cancel.
        Call ColorReset()
        Me.Close()
    End Sub
    Private Sub ReadSetting()


        With MainModule.Settings
            ' IIf evaluates both branches, so ReadIni is called twice for every key whether or not
            ' the value is empty; an empty value stays empty, and a non-empty path gets a trailing
            ' slash.
            .ApplicationId = IIf(ReadIni("MAIN", "ApplicationID") = "", "", ReadIni("MAIN", "ApplicationID"))
            .ImageFolder = IIf(ReadIni("MAIN", "ImageStorePath") = "", "", EnsureTrailingSlash(ReadIni("MAIN", "ImageStorePath")))
            ' Whitespace-only values for ReportPath and DataPath are stored as empty because only
            ' these two checks trim.
            .ReportFolder = IIf(ReadIni("MAIN", "ReportPath").Trim = "", "", EnsureTrailingSlash(ReadIni("MAIN", "ReportPath")))
            .DataFolder = IIf(ReadIni("MAIN", "DataPath").Trim = "", "", EnsureTrailingSlash(ReadIni("MAIN", "DataPath")))

            .ProgramPath = IIf(ReadIni("STPLink83", "STPProgramPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPProgramPath")))
            .AppPath = IIf(ReadIni("STPLink83", "STPAppPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPAppPath")))
            .DataFilesPath = IIf(ReadIni("STPLink83", "STPDataPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPDataPath")))
            .ProfilesPath = IIf(ReadIni("STPLink83", "STPprofilesPath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPprofilesPath")))
            .ImagePath = IIf(ReadIni("STPLink83", "STPImagePath") = "", "", EnsureTrailingSlash(ReadIni("STPLink83", "STPImagePath")))

            .DefaultResponseType = ReadIni("MAIN", "DefaultResponseType")

        End With

    End Sub

    Private Sub AssignSetting()

        With MainModule.Settings
            Me.txtAppsTitle.Text = .ApplicationId
            Me.txtImageStorePath.Text = .ImageFolder
            Me.txtRptPath2.Text = .ReportFolder
            Me.txtDataPath.Text = .DataFolder
            Me.txtSTPProgramPath.Text = .ProgramPath
            Me.txtSTPAppPath2.Text = .AppPath
            Me.txtSTPDataPath.Text = .DataFilesPath
            Me.txtSTPProfilesPath.Text = .ProfilesPath
            Me.txtSTPImagePath.Text = .ImagePath

            ' Only "A" selects the alphabetic radio button; any other value, including empty,
            ' selects numeric.
            If .DefaultResponseType = "A" Then
                radALPHA.Checked = True
            Else
                _radNUMBERIC.Checked = True
            End If
        End With

    End Sub
    Private Sub SaveSetting()
        ' Defaults to "N", so the INI value is either "A" or "N".
        Dim lRESPONSE As String = "N"

        Try

            With MainModule.Settings
                WriteIni("MAIN", "ApplicationID", Me.txtAppsTitle.Text)

                ' Each folder is created before its key is written, so if CreateDirectory throws,
                ' that key and all later steps are skipped, but keys already written stay in the
                ' file.
                If txtImageStorePath.Text.Trim <> "" AndAlso Not FolderExists(txtImageStorePath.Text.Trim) Then
                    Call System.IO.Directory.CreateDirectory(txtImageStorePath.Text.Trim)
                End If
                ' MAIN paths are written as typed, untrimmed; ReadSetting later adds the trailing
                ' slash when loading.
                WriteIni("MAIN", "ImageStorePath", Me.txtImageStorePath.Text)

                If txtRptPath2.Text.Trim <> "" AndAlso Not FolderExists(txtRptPath2.Text.Trim) Then
                    Call System.IO.Directory.CreateDirectory(txtRptPath2.Text.Trim)
                End If
                WriteIni("MAIN", "ReportPath", Me.txtRptPath2.Text)

                If txtDataPath.Text.Trim <> "" AndAlso Not FolderExists(txtDataPath.Text.Trim) Then
                    Call System.IO.Directory.CreateDirectory(txtDataPath.Text.Trim)
                End If
                WriteIni("MAIN", "DataPath", Me.txtDataPath.Text)

                If radALPHA.Checked Then
                    lRESPONSE = "A"
                End If
                WriteIni("MAIN", "DefaultResponseType", lRESPONSE)
                MainModule.Settings.DefaultResponseType = ReadIni("MAIN", "DefaultResponseType")

                If txtSTPDataPath.Text.Trim <> "" AndAlso Not FolderExists(txtSTPDataPath.Text.Trim) Then
                    Call System.IO.Directory.CreateDirectory(txtSTPDataPath.Text.Trim)
                End If
                ' Settings is updated here with trimmed text, but the ReadSetting call after the
                ' With block overwrites it from the file anyway.
                .DataFilesPath = txtSTPDataPath.Text.Trim
                WriteIni("STPLink83", "STPDataPath", .DataFilesPath)

                If txtSTPProfilesPath.Text.Trim <> "" AndAlso Not FolderExists(txtSTPProfilesPath.Text.Trim) Then
                    Call System.IO.Directory.CreateDirectory(txtSTPProfilesPath.Text.Trim)
                End If
                .ProfilesPath = txtSTPProfilesPath.Text.Trim
                WriteIni("STPLink83", "STPProfilesPath", .ProfilesPath)

                If txtSTPImagePath.Text.Trim <> "" AndAlso Not FolderExists(txtSTPImagePath.Text.Trim) Then
                    Call System.IO.Directory.CreateDirectory(txtSTPImagePath.Text.Trim)
                End If
                ' ImagePath is stored trimmed in Settings, while the INI file gets the untrimmed
                ' text.
                .ImagePath = txtSTPImagePath.Text.Trim
                WriteIni("STPLink83", "STPProgramPath", txtSTPProgramPath.Text)
                WriteIni("STPLink83", "STPAppPath", txtSTPAppPath2.Text)
                WriteIni("STPLink83", "STPImagePath", txtSTPImagePath.Text)


            End With

            ' Reloads every setting from the file, so Settings reflects the saved INI file and not
            ' the textbox contents.
            Call ReadSetting()
            ' Colours are applied to MainForm before any reset. When both flags are set, the
            ' reset defaults are what gets saved, while MainForm keeps the colours applied
            ' here.
            Call SetColorView()
            'from colorreset button
            If mblnResetColor Then Call ColorReset()
            'from color save button
            If mblnColorChange Then Call SaveColorScheme()
            ' Runs only if IsDebugMode is True when the user clicks OK; Load sets it to False.
            If IsDebugMode Then Call SaveColumnDisplay()
            If Me.chkInitialiseDB.Checked Then
                MainForm.InitialiseDB()
            End If
            ' Set True on success and False when any step in the Try block throws.
            IsFirstRun = True
        Catch ex As Exception
            MessageBox.Show("Problem Creating Folder !!!" & vbCrLf & vbCrLf & Err.Description, "Program Setting", MessageBoxButtons.OK, MessageBoxIcon.Information)
            IsFirstRun = False
        End Try

    End Sub
#Region "Form Color"

    Private Sub btnCOLORBG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCOLORBG2.Click
        Call ShowColorPicker(btnCOLORBG2)
    End Sub
    ''' <summary>
    ''' pOBJECT is late-bound, so any object with a BackColor property works; the picker opens
    ''' showing the current colour.
    ''' </summary>
    Private Sub ShowColorPicker(ByVal pOBJECT As Object)
        Dim ofrm As New ColorPickerForm
        With ofrm.pColor
            .Color = pOBJECT.BackColor
        End With
        ofrm.ShowDialog()
        ' The new colour is applied only if the picker reports IsAccepted; closing it any other
        ' way leaves the button colour unchanged.
        If ofrm.IsAccepted Then
            Dim lCOLOR As System.Drawing.Color = ofrm.pColor.Color
            If lCOLOR.ToString.Trim <> "" Then
                pOBJECT.BackColor = ofrm.pColor.Color
            End If
        End If
        ofrm = Nothing

        Me.Focus()
    End Sub

    ''' <summary>
    ''' Reads the colours from the four swatch buttons. Even-indexed list rows (0, 2, 4…) take the
    ''' top colour and odd rows (1, 3…) the bottom colour; only rows that exist now are coloured.
    ''' </summary>
    Private Sub SetColorView()
        With MainForm
            .BackColor = btnCOLORBG2.BackColor
            .tvwMAIN.BackColor = btnCOLORPANEL.BackColor
            Dim llvITEMS As ListView.ListViewItemCollection = .lvwMAIN.Items
            For i As Integer = 0 To llvITEMS.Count - 1
                If (i Mod 2) = 0 Then
                    llvITEMS.Item(i).BackColor = btnCOLORTOP.BackColor
                Else
                    llvITEMS.Item(i).BackColor = _btnCOLORBOTTOM.BackColor
                End If
            Next
            llvITEMS = Nothing
        End With
    End Sub

    ''' <summary>
    ''' Strips the "Color [" prefix, ignoring case, then drops the last character. For example,
    ''' "Color [WhiteSmoke]" becomes "WhiteSmoke", and an unnamed colour becomes "A=255, R=…, G=…,
    ''' B=…".
    ''' </summary>
    Private Function GetColorName(ByVal pCOLOR As String) As String
        Dim lstr As String = Replace(pCOLOR, "Color [", "", , , CompareMethod.Text)
        Return Strings.Left(lstr, Len(lstr) - 1)
    End Function
    Private Sub btnCOLORPANEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCOLORPANEL.Click
        Call ShowColorPicker(btnCOLORPANEL)
    End Sub

    Private Sub btnCOLORTOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCOLORTOP.Click
        Call ShowColorPicker(btnCOLORTOP)
    End Sub

    Private Sub btnCOLORBOTTOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _btnCOLORBOTTOM.Click
        Call ShowColorPicker(_btnCOLORBOTTOM)
    End Sub

    Private Sub btnCOLORRESET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCOLORRESET2.Click
        ' Only sets the flag; the reset takes effect when OK runs SaveSetting.
        mblnResetColor = True
    End Sub
    ''' <summary>
    ''' Default scheme: WhiteSmoke everywhere except the panel swatch, which is White. The form's
    ''' own background is reset too.
    ''' </summary>
    Private Sub ColorReset()
        Me.BackColor = Color.WhiteSmoke
        btnCOLORBG2.BackColor = Color.WhiteSmoke
        btnCOLORPANEL.BackColor = Color.White
        btnCOLORTOP.BackColor = Color.WhiteSmoke
        _btnCOLORBOTTOM.BackColor = Color.WhiteSmoke
    End Sub
    Private Sub SaveColorScheme()
        ' Every name is followed by "|", and the final "|" is removed before writing. For example,
        ' the defaults give "WhiteSmoke|White|WhiteSmoke|WhiteSmoke".
        Dim lstrSAVE As String = GetColorName(btnCOLORBG2.BackColor.ToString) & "|" & _
                                GetColorName(btnCOLORPANEL.BackColor.ToString) & "|" & _
                                GetColorName(btnCOLORTOP.BackColor.ToString) & "|" & _
                                GetColorName(_btnCOLORBOTTOM.BackColor.ToString) & "|"
        WriteIni("MAIN", "ColorScheme", Strings.Left(lstrSAVE, Len(lstrSAVE) - 1))
    End Sub
#End Region

    Private Sub btnCOLSEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCOLSEL.Click
        ' Shown modally; nothing is read back from it here.
        Dim ofrm As New ColumnSelectForm
        ofrm.ShowDialog()

    End Sub

    Private Sub SaveColumnDisplay()
        With MainModule.Answers

            ' Copies IsSkipped into IsMarked for indices 0–3, 4 to MaxQuestionsPerForm+3, and
            ' 124–125. For example, with MaxQuestionsPerForm = 120 this covers every index from 0
            ' to 125.
            .IsMarked(0) = .IsSkipped(0)
            .IsMarked(1) = .IsSkipped(1)
            .IsMarked(2) = .IsSkipped(2)
            .IsMarked(3) = .IsSkipped(3)
            For i As Int16 = 1 To MainModule.Settings.MaxQuestionsPerForm
                .IsMarked(i + 3) = .IsSkipped(i + 3)
            Next
            .IsMarked(124) = .IsSkipped(124)
            .IsMarked(125) = .IsSkipped(125)
            'set the column width to hide any non display columns
            With MainForm.lvwMAIN.Columns
                ' A marked column gets its width from Codes(i); an unmarked column gets width 0,
                ' which hides it without removing it.
                For i As Int16 = 0 To .Count - 1
                    If MainModule.Answers.IsMarked(i) Then
                        .Item(i).Width = MainModule.Answers.Codes(i)
                    Else
                        .Item(i).Width = 0
                    End If
                Next
            End With
        End With


    End Sub

    Private Sub btnCOLORSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCOLORSAVE.Click
        ' Only sets the flag; the scheme is written when OK runs SaveSetting.
        mblnColorChange = True
    End Sub

    Private Sub Label10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label10.Click
        ' Each of these label handlers enables exactly one STP path box and disables the other
        ' four.
        txtSTPProgramPath.Enabled = True
        txtSTPAppPath2.Enabled = False
        txtSTPDataPath.Enabled = False
        txtSTPProfilesPath.Enabled = False
        txtSTPImagePath.Enabled = False
    End Sub

    Private Sub Label4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.Click
        txtSTPProgramPath.Enabled = False
        txtSTPAppPath2.Enabled = True
        txtSTPDataPath.Enabled = False
        txtSTPProfilesPath.Enabled = False
        txtSTPImagePath.Enabled = False
    End Sub

    Private Sub Label5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.Click
        txtSTPProgramPath.Enabled = False
        txtSTPAppPath2.Enabled = False
        txtSTPDataPath.Enabled = True
        txtSTPProfilesPath.Enabled = False
        txtSTPImagePath.Enabled = False
    End Sub

    Private Sub Label6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label6.Click
        txtSTPProgramPath.Enabled = False
        txtSTPAppPath2.Enabled = False
        txtSTPDataPath.Enabled = False
        txtSTPProfilesPath.Enabled = True
        txtSTPImagePath.Enabled = False
    End Sub

    Private Sub Label7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label7.Click
        txtSTPProgramPath.Enabled = False
        txtSTPAppPath2.Enabled = False
        txtSTPDataPath.Enabled = False
        txtSTPProfilesPath.Enabled = False
        txtSTPImagePath.Enabled = True
    End Sub

End Class
