' Runs the main window's colour theme, its toolbar and menu commands, its tree selection and its
' database reset, routing each command by Settings.ModuleCode and Settings.ModuleType to
' module-specific forms and loaders. The colour scheme goes from the INI key MAIN/ColorScheme into
' four swatch buttons, and SetColorView copies those swatch colours to the form, the tree and the
' list rows. Tree clicks write the chosen session number into the shared ClassInfo object, and
' later commands read it from there: many of them do nothing while ClassInfo.SSID is 0. After most
' modal dialogs, IsFirstRun decides whether the tree or list is reloaded. frmMain_Load must create
' the tree controller and fill the year combo before the first LoadTVWContent, because that loader
' reads both.
Imports TalmeLin
Imports System.IO
Imports System.ComponentModel.ByteConverter
Imports System.Media
Imports ADODB
Imports System.Runtime.InteropServices.Marshal

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "   METHODS-users defined"

    ''' <summary>
    ''' Reads the four colour names stored as "bg|panel|top|bottom" into the swatches and then
    ''' applies them. A missing or short entry makes an index throw, and the Catch then logs it,
    ''' loads the defaults and writes them back, so the next startup finds a complete scheme.
    ''' </summary>
    Private Sub SetStartupColor()
        Try
            Dim arr_theme() As String
            ' With a limit of -1 every piece is kept, so "WhiteSmoke|White|WhiteSmoke|WhiteSmoke"
            ' gives elements 0 to 3 in the order SaveColorScheme writes them.
            arr_theme = Split(ReadIni("MAIN", "ColorScheme"), "|", -1, CompareMethod.Text)

            SetColor(btnCOLORBG, arr_theme(0))
            SetColor(btnCOLORPANEL, arr_theme(1))
            SetColor(btnCOLORTOP, arr_theme(2))
            SetColor(btnCOLORBOTTOM, arr_theme(3))

            ' Runs after all four SetColor calls, because SetColorView reads the swatches'
            ' BackColor rather than the INI text.
            SetColorView()

        Catch ex As Exception
            Call LogMessage("SetStartupColor", ex, True)
            ' ColorReset already repaints through SetColorView, so SaveColorScheme then only has
            ' to persist the defaults.
            Call ColorReset()
            Call SaveColorScheme()
        End Try
    End Sub

#End Region

#Region "   METHODS-Form defined"

#Region "      Show Color Picker"

    ''' <summary>
    ''' pOBJECT is late-bound, so any of the four swatch buttons can be passed. The picker starts on
    ''' the swatch's current colour, and a cancelled dialog leaves the swatch unchanged. The new
    ''' colour is shown at once but is not saved until btnCOLORSAVE is pressed.
    ''' </summary>
    Private Sub ShowColorPicker(ByVal pOBJECT As Object)
        Dim FRM As New ColorPickerForm

        FRM.pColor.Color = pOBJECT.BackColor

        Call FRM.ShowDialog()

        If FRM.IsAccepted Then
            If FRM.pColor.Color.ToString.Trim <> "" Then
                pOBJECT.BackColor = FRM.pColor.Color
                Call SetColorView()
            End If
        End If

        FRM = Nothing
        ' Gives focus back to the main window once the modal picker has closed.
        Call Me.Focus()
    End Sub


#End Region

#Region "      Color Preset Setting"

    ''' <summary>
    ''' Pushes the swatch colours onto the form, the tree and every list row, then picks the tree's
    ''' text colour. If the panel colour's name is in arrColor (a list of light named colours), the
    ''' text is black; otherwise it is white. For example, a White panel gives "White", which is in
    ''' the list, so the text is black, while Navy is not in the list and gives white text.
    ''' </summary>
    Public Sub SetColorView()
        Dim arrColor() As String
        arrColor = "DarkGray,Silver,LightGray,Gainsboro,WhiteSmoke,White,Snow,MistyRose,SeaShell,BlanchedAlmond,PapayaWhip,Wheat,OldLace,FloralWhite,Cornsilk,Gold,Yellow,Beige,LightYellow,Ivory,Honeydew,MintCream,LightCyan,Azure,AliceBlue,LightSteelBlue,Lavender,LavenderBlush,GhostWhite,LavenderBlush,Thistle,Pink,LightPink".Split(",")

        Dim NotDefined As Boolean = False

        ' The form follows btnCOLORBG and the tree follows btnCOLORPANEL, so the swatch colours must already
        ' be set before this runs.
        Me.BackColor = btnCOLORBG.BackColor
        tvwMAIN.BackColor = btnCOLORPANEL.BackColor

        Dim i As Integer
        Dim k As Short
        Dim listViewLVI As System.Windows.Forms.ListView.ListViewItemCollection
        ' The rows are painted one by one, so rows added later keep their own colour until
        ' SetColorView runs again.
        listViewLVI = lvwMAIN.Items

        For i = 0 To listViewLVI.Count - 1
            ' Rows take btnCOLORTOP's colour when ParityMask is non-zero and btnCOLORBOTTOM's colour otherwise,
            ' so those two swatches only act as colour holders for the list rows.
            If ParityMask(i) <> 0 Then
                listViewLVI.Item(i).BackColor = btnCOLORTOP.BackColor
            Else
                listViewLVI.Item(i).BackColor = btnCOLORBOTTOM.BackColor
            End If
        Next

        listViewLVI = Nothing

        ' Stops at the first match. A colour with no name converts to text like "A=255, R=10,
        ' G=20, B=30", which never matches the list, so a custom panel colour always gets white
        ' text.
        For k = 0 To arrColor.GetUpperBound(0)
            If GetColorName(tvwMAIN.BackColor.ToString) = arrColor(k) Then
                NotDefined = True
                Exit For
            End If
        Next

        If NotDefined = True Then
            Dim col As Color = Color.FromName("Black")
            tvwMAIN.ForeColor = col
        Else
            Dim col As Color = Color.FromName("White")
            tvwMAIN.ForeColor = col
        End If

    End Sub

    ''' <summary>
    ''' Turns Color.ToString output into a bare name by removing "Color [" and dropping the last
    ''' character. For example, "Color [WhiteSmoke]" becomes "WhiteSmoke". The input must end in
    ''' "]", because exactly one trailing character is cut off.
    ''' </summary>
    Private Function GetColorName(ByVal pCOLOR As String) As String
        Dim str As String

        str = Replace(pCOLOR, "Color [", "", 1, -1, CompareMethod.Text)

        Return Strings.Left(str, Len(str) - 1)
    End Function

    ''' <summary>
    ''' Builds the colour from its name, which is how SaveColorScheme stores it. Only named colours
    ''' therefore come back as the same colour after a save and reload.
    ''' </summary>
    Private Sub SetColor(ByVal pOBJECT As Object, ByVal pCOLOR As String)
        Dim color1 As Color = Color.FromName(pCOLOR)
        pOBJECT.BackColor = color1
        color1 = New Color
    End Sub

    ''' <summary>
    ''' Sets the default theme (WhiteSmoke everywhere except a White panel) and repaints. It does
    ''' not write the INI, so the reset button's result is lost at restart unless Save is pressed.
    ''' </summary>
    Private Sub ColorReset()
        Me.BackColor = Color.WhiteSmoke
        btnCOLORBG.BackColor = Color.WhiteSmoke
        btnCOLORPANEL.BackColor = Color.White

        btnCOLORTOP.BackColor = Color.WhiteSmoke
        btnCOLORBOTTOM.BackColor = Color.WhiteSmoke

        Call SetColorView()
    End Sub

    ''' <summary>
    ''' Joins the four names in the order SetStartupColor reads them, then cuts the trailing pipe.
    ''' For example, "WhiteSmoke|White|WhiteSmoke|WhiteSmoke|" is stored without its last "|".
    ''' </summary>
    Private Sub SaveColorScheme()
        Dim str As String = GetColorName(btnCOLORBG.BackColor.ToString) & "|" & GetColorName(btnCOLORPANEL.BackColor.ToString) & "|" & GetColorName(btnCOLORTOP.BackColor.ToString) & "|" & GetColorName(btnCOLORBOTTOM.BackColor.ToString) & "|"
        Call WriteIni("MAIN", "ColorScheme", Strings.Left(str, Len(str) - 1))
    End Sub

#End Region

    Private Sub btnCollapse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollapseButton.Click
        Call CollapseNodes()
    End Sub

    Private Sub btnExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandButton.Click
        Call ExpandNode()
    End Sub

    ''' <summary>
    ''' Visits only the root nodes and their direct children. The Int16 counters hold up to 32767
    ''' nodes per level. Afterwards the tree is handed to ScanControl.SetNode, the same call the
    ''' import and settings paths make after a reload.
    ''' </summary>
    Public Sub CollapseNodes()
        Dim i, L As Int16

        For L = 0 To tvwMAIN.Nodes.Count - 1
            tvwMAIN.Nodes(L).Collapse()

            For i = 0 To tvwMAIN.Nodes(L).Nodes.Count - 1
                tvwMAIN.Nodes(L).Nodes(i).Collapse()
            Next
        Next

        Call ScanControl.SetNode(tvwMAIN)
    End Sub

    ''' <summary>
    ''' Expands the roots and each root's direct children, so nodes below the second level open only
    ''' when they are expanded themselves.
    ''' </summary>
    Public Sub ExpandNode()
        Dim i, L As Int16

        For L = 0 To tvwMAIN.Nodes.Count - 1
            tvwMAIN.Nodes(L).Expand()

            For i = 0 To tvwMAIN.Nodes(L).Nodes.Count - 1
                tvwMAIN.Nodes(L).Nodes(i).Expand()
            Next
        Next

        Call ScanControl.SetNode(tvwMAIN)
    End Sub

    Private Sub mnuHELP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpMenuItem.Click
    End Sub

    ''' <summary>
    ''' Reached from the toolbar button, the menu item and, through menuItem_Click, the
    ''' "mnuExRawDataStrip" entry. When no case sets ok, the export form is created but never shown.
    ''' </summary>
    Private Sub mnuExRawData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDATAEXPORT.Click, DataExportMenuItem.Click
        Dim FRM As New DataExportForm
        Dim ok As Boolean = False

        Try
            With ClassInfo
                ' Flag 8 needs class type "C" and a student list. In VB, And binds tighter than
                ' Or, so flags 2, 3, 7 and 9 pass on (SSID>0 And Seq>0) or on either key or list
                ' existing. And/Or do not short-circuit, so StudentListExist is always called. Any
                ' other flag never shows the dialog.
                Select Case .Flag
                    Case 8
                        If ClassInfo.ClassType = "C" Then
                            If ScanControl.StudentListExist(.SSID, .SubjectCode, .LevelCode, .StdSuffix, .ClassType) Then
                                ok = True
                            End If
                        End If
                    Case 2, 3, 7, 9
                        If .SSID > 0 And .Seq > 0 Or (ScanControl.AnsKeyExist Or ScanControl.StudentListExist(.SSID, .SubjectCode, .LevelCode, .StdSuffix, .ClassType)) Then
                            ok = True
                        End If
                End Select

                ' For example, Flag 3 with SSID 5 and Seq 0 still passes when AnsKeyExist is False
                ' but the student list exists, because the Or group alone is enough.
                If ok Then
                    Call FRM.ShowDialog()
                End If

            End With

            FRM = Nothing
        Catch ex As Exception
            Call WriteSupportLog("frmMain mnuExRawData_Click, " & ex.Message & ".." & ex.StackTrace.ToString)
            Call LogMessage("frmMain mnuExRawData_Click, ", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Has no Handles clause and is reached only through menuItem_Click as "mnuEXPORTDataSurvey".
    ''' It needs a selected session and at least one list row, and module "11" uses the SCAF variant
    ''' of the export.
    ''' </summary>
    Private Sub mnuExDataSurvey_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FRM As New SessionExporter

        Try
            If ClassInfo.SSID > 0 And lvwMAIN.Items.Count > 0 Then

                If Settings.ModuleCode.Trim = "11" Then
                    Call FRM.ExportDataSurveySCAF()
                Else
                    Call FRM.ExportDataSurvey()
                End If

            End If

            FRM = Nothing
        Catch ex As Exception
            Call WriteSupportLog("frmMain mnuExDataSurvey_Click, " & ex.Message & ".." & ex.StackTrace.ToString)
            Call LogMessage("frmMain mnuExDataSurvey_Click, ", ex, True)
        End Try
    End Sub


    ''' <summary>
    ''' The export receives the list view itself and runs only when a session number is set.
    ''' </summary>
    Private Sub mnuExportSession_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSSEXPORT.Click
        Dim FRM As New SessionExporter

        Try
            If ClassInfo.SSID > 0 Then
                Call FRM.dBExport(lvwMAIN)
            End If

            FRM = Nothing
        Catch ex As Exception
            Call WriteSupportLog("frmMain mnuExportSession_Click, " & ex.Message & ".." & ex.StackTrace.ToString)
            Call LogMessage("frmMain mnuExportSession_Click, ", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' dBImport returns True on success. The list is then emptied and the tree rebuilt, and Owner
    ''' is set to "1|0|-|-", the value frmMain_Load and InitialiseDB also use, before the node is
    ''' reselected.
    ''' </summary>
    Private Sub mnuImportSession_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SsImportButton.Click
        Dim FRM As New SessionExporter

        Try
            If FRM.dBImport Then
                Call lvwMAIN.Items.Clear()

                ' A new sorter drops any sort column left over from the rows that were just
                ' cleared.
                columnSorter = New ListViewColumnSorter()
                Me.lvwMAIN.ListViewItemSorter = columnSorter

                Call ScanControl.LoadYearList(cboYEAR)
                Call LoadTVWContent()

                ClassInfo.Owner = "1|0|-|-"

                ScanControl.SetNode(tvwMAIN)
            End If

            FRM = Nothing

            ' Runs whether or not the import succeeded, so after a successful import SetNode is
            ' called a second time. CollapseNodes then calls it once more.
            If ClassInfo.Owner <> "" Then
                ScanControl.SetNode(tvwMAIN)
            End If

            Call CollapseNodes()
        Catch ex As Exception
            Call WriteSupportLog("frmMain mnuImportSession_Click, " & ex.Message & ".." & ex.StackTrace.ToString)
            Call LogMessage("frmMain mnuImportSession_Click, ", ex, True)
        End Try
    End Sub

#End Region

#Region "EditWeightage"

    ''' <summary>
    ''' Serves both "mnuSESSANSKEY" and "mnuEDITWEIGHTAGE": the clicked item's Name is the key
    ''' passed to LoadAnswerKey. A sender that is not a MenuItem makes CType throw, and the Catch
    ''' logs it. The status panel's text is used as the sign that a session is chosen. The order is:
    ''' load the key, assign the session properties, store the key, update the menu and status bar,
    ''' and reload the list.
    ''' </summary>
    Private Sub mnuEDITWEIGHTAGE_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mnu As MenuItem = CType(sender, MenuItem)

        Try
            If mnu IsNot Nothing Then

                If stbMAIN.Panels(0).Text <> "" Then

                    currentSession.LoadAnswerKey(mnu.Name)

                    ScanControl.AssignSessionProperties()
                    ScanControl.dBAssignAnsKey()

                    ' Each AndAlso step guards the next, so a missing button, drop-down or item
                    ' skips the enable step instead of throwing.
                    If tbrMAIN.Buttons.ContainsKey("SessionAnsKeys") AndAlso _
                        tbrMAIN.Buttons("SessionAnsKeys").DropDownMenu IsNot Nothing AndAlso _
                        tbrMAIN.Buttons("SessionAnsKeys").DropDownMenu.MenuItems.ContainsKey(currentSession.ModifyMenuTag) Then
                        ' With zero questions there is nothing to modify, so the modify item is
                        ' disabled.
                        If Questions.Pages = 0 Then
                            tbrMAIN.Buttons("SessionAnsKeys").DropDownMenu.MenuItems(currentSession.ModifyMenuTag).Enabled = False
                        Else
                            tbrMAIN.Buttons("SessionAnsKeys").DropDownMenu.MenuItems(currentSession.ModifyMenuTag).Enabled = True
                        End If
                    End If


                    ' For example, 40 questions, a score of 100 and PageCount 100 show as "Max Qns
                    ' : 40 | Max Score : 100 | Base Percentage : 100%".
                    stbMAIN.Panels(0).Text = "Max Qns : " & Questions.Pages & " | Max Score : " & _
                                                Questions.Average & " | Base Percentage : " & ClassInfo.PageCount & "%"

                    Call LoadLVData()
                Else
                    MessageBox.Show("Please select a session at the left pane.", "Answer Key", MessageBoxButtons.OK)
                    LogMessage("MB:- mnuEDITWEIGHTAGE: Please select a session at the left pane.")
                End If

            End If
        Catch ex As Exception
            WriteSupportLog("frmMain mnuEDITWEIGHTAGE_Click, " & ex.Message & ".." & ex.StackTrace.ToString)
            LogMessage("frmMain mnuEDITWEIGHTAGE_Click, ", ex, True)
        End Try
    End Sub

#End Region

#Region "InitialiseDB"

    ''' <summary>
    ''' Acts only when ScanControl.dBInit returns True. It then clears every listed ClassInfo field
    ''' to an empty string or 0, except three: Owner goes back to "1|0|-|-", PageCount to 100 and
    ''' Pages to 1. After that it empties the tree, list and year combo and rebuilds the display.
    ''' </summary>
    Public Sub InitialiseDB()
        Try
            If ScanControl.dBInit Then
                With ClassInfo
                    .ClassName = ""
                    .SubjectCode = ""
                    .SSID = 0
                    .ClassSuffix = ""
                    .StdSuffix = ""
                    .LevelCode = ""
                    .KeyOne = ""
                    .KeyTwo = ""
                    .Year = ""
                    .Stream = ""
                    .ClassType = ""
                    .Seq = 0
                    .Batch = ""
                    .Owner = "1|0|-|-"
                    .Flag = 0
                    .Section = ""

                    .Entries.Clear()
                    .Room = ""
                    ' PageCount is the figure shown as "Base Percentage" in the status bar, so a
                    ' fresh database shows 100%.
                    .PageCount = 100
                    .Pages = 1
                    .Venue = 0
                    .Invigilator = ""
                    .Remarks = ""
                    .Label = ""
                    .Priority = 0
                    .Tag = ""
                End With

                tvwMAIN.Nodes.Clear()
                lvwMAIN.Items.Clear()

                ' As in the import path, a new sorter forgets the previous sort column.
                columnSorter = New ListViewColumnSorter()
                Me.lvwMAIN.ListViewItemSorter = columnSorter

                cboYEAR.Items.Clear()
                Call LoadTVWContent()
                Call RefreshDisplay()
            End If
        Catch ex As Exception
            WriteSupportLog("frmMain InitialiseDB, " & ex.Message & ".." & ex.StackTrace.ToString)
            LogMessage("frmMain InitialiseDB, ", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Module "10" reset: it leaves ClassInfo and the tree nodes as they are, but reloads the tree,
    ''' rebuilds the list headers and refreshes.
    ''' </summary>
    Public Sub InitialiseDBNEASEI()

        If ReportEngineInstance.dBInit Then
            lvwMAIN.Items.Clear()

            Call LoadTVWContent()
            Call LoadLVHeader()
            Call RefreshDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Module "11" reset: it empties the tree and list and refreshes through the SCAF display
    ''' routine, without reloading the tree.
    ''' </summary>
    Public Sub InitialiseDBSCAF()

        If ExportEngineInstance.dBInit Then
            tvwMAIN.Nodes.Clear()
            lvwMAIN.Items.Clear()

            Call RefreshDisplaySCAF()
        End If
    End Sub
#End Region

#Region "ShowColumns"
    ''' <summary>
    ''' Each radio button raises CheckedChanged both when it gains and when it loses the check, so
    ''' switching between buttons can run RefreshDisplay more than once.
    ''' </summary>
    Private Sub rbtHideShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideShowRadio.CheckedChanged
        Call RefreshDisplay()
    End Sub

    Private Sub rbtHelpShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpShowRadio.CheckedChanged
        Call RefreshDisplay()
    End Sub

    Private Sub chkHelpShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpShowCheck.CheckedChanged
        Call RefreshDisplay()
    End Sub
#End Region

    ''' <summary>
    ''' Puts the answer-key panel 115 px above the status bar and shrinks the list to fit. For
    ''' example, a form height of 768, a status bar of 22 and a list top of 100 give 768 - 22 - 100
    ''' - 35 - 112 = 499. At a 1024x768 primary screen, the tab panel and dgrViews are also
    ''' repositioned.
    ''' </summary>
    Private Sub radANSKEYSHOW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radANSKEYSHOW.Click
        pnlAnsKey.Top = stbMAIN.Top - 115
        lvwMAIN.Height = (Me.Height - stbMAIN.Height - lvwMAIN.Top - 35.0F - 112)

        If My.Computer.Screen.Bounds.Width = 1024 And My.Computer.Screen.Bounds.Height = 768 Then
            tabPANELS.Left = 602
            tabPANELS.Width = 89
            dgrViews.Visible = True
        End If
    End Sub

    Private Sub radANSKEYHIDE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radANSKEYHIDE.Click
        ' With the panel hidden, the list reaches down to 124 px above the status bar's top.
        lvwMAIN.Height = (stbMAIN.Top - 124)

        If My.Computer.Screen.Bounds.Width = 1024 And My.Computer.Screen.Bounds.Height = 768 Then
            tabPANELS.Left = 602
            tabPANELS.Width = 89
            dgrViews.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Hides the name column by setting its width to 0 rather than removing it, so column indexes
    ''' stay stable. The column depends on the mode. In a Class module it is column 0, and only when
    ''' Flag is neither 0 nor 8. In layout 1 it is column 2. Otherwise it is column 1, or column 2
    ''' when Priority &gt; 0.
    ''' </summary>
    Private Sub chkShowStudName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowStudentNameCheck.CheckedChanged
        With ClassInfo
            If Settings.ModuleType.Trim = "Class" Then
                If .Flag <> 0 And Not (.Flag = 8) Then
                    If ShowStudentNameCheck.Checked Then
                        lvwMAIN.Columns(0).Width = 250
                    Else
                        lvwMAIN.Columns(0).Width = 0
                    End If
                End If
            ElseIf Settings.ExReportLayoutNo = 1 Then
                'Student Detail Configuration--------------------
                If lvwMAIN.Columns.Count > 0 Then
                    If ShowStudentNameCheck.Checked Then
                        lvwMAIN.Columns(2).Width = 250
                    Else
                        lvwMAIN.Columns(2).Width = 0
                    End If
                End If

            Else
                Dim indxAdj As Integer = 0
                If ClassInfo.Priority > 0 Then
                    indxAdj = 1
                End If
                If ShowStudentNameCheck.Checked = True Then
                    lvwMAIN.Columns(1 + indxAdj).Width = 250
                Else
                    lvwMAIN.Columns(1 + indxAdj).Width = 0
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Every drop-down item is routed here by its Name, and names that are not listed are ignored.
    ''' The sender must be a MenuItem, or the cast fails before anything is logged.
    ''' </summary>
    Private Sub menuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim mnu As MenuItem = CType(sender, MenuItem)
        Call WriteDebugLog("+  frmMain: menuItem_Click:***********************" & mnu.Name)

        Select Case mnu.Name
            Case "mnuCODEMAINT"
                mnuCODEMAINT_Click(sender, e)
            Case "mnuExRawDataStrip"
                mnuExRawData_Click(sender, e)
            Case "mnuExportSessionStrip"
                mnuExportSession_Click(sender, e)
            Case "mnuImportSessionStrip"
                mnuImportSession_Click(sender, e)
            Case "mnuDELRECORDStrip"
                mnuDELRECORD_Click(sender, e)
            Case "mnuINITDB"
                mnuDBINIT_Click(sender, e)
            Case "mnuSETTINGSurvey"
                mnuSETTINGSurvey_Click(sender, e)
            Case "mnuARCHSETTING"
                mnuARCHSETTING_Click(sender, e)
            Case "mnuSETTING"
                mnuSETTING_Click(sender, e)
            Case "mnuSETTINGNEASEI"
                mnuSETTINGNEASEI_Click(sender, e)
            Case "mnuSETTINGSCAF"
                mnuSETTINGSCAF_Click(sender, e)
            Case "mnuSETTINGSTA"
                Call WriteDebugLog("+frmMain: menuItem_Click:mnuSETTINGSTA:**********************: ")
                mnuSETTINGSTA_Click(sender, e)
            Case "mnuFormReg"
                mnuFormReg_Click(sender, e)
            Case "mnuCLASSLISTCONV"
                mnuCLASSLISTCONV_Click(sender, e)
            Case "mnuScannerEngineCfg"
                mnuScannerEngine_Click(sender, e)
            Case "mnuSCANNERCFG"
                mnuSCANNERCFG_Click(sender, e)
            Case "mnuSCANNERDIAG"
                mnuSCANNERDIAG_Click(sender, e)


            Case "mnuSESSANSKEY"
                mnuEDITWEIGHTAGE_Click(sender, e)
            Case "mnuEDITWEIGHTAGE"
                mnuEDITWEIGHTAGE_Click(sender, e)

            Case "mnuSchemeSectPaper2"
                mnuSchemeSectPp2_Click(sender, e)
            Case "mnuSchemeSectP4Paper2"
                mnuSchemeSectP4Pp2_Click(sender, e)
            Case "mnuAnswerKeysScheme"
                mnuAnsKeyScheme_Click(sender, e)

            Case "mnuVIEWINDVRPT"
                ' Each report entry passes its own code to GenerateRpt. Only the analysis export
                ' uses a literal (16).
                Call GenerateRpt(ScrollMargin)
            Case "mnuVIEWCLSRPT"
                Call GenerateRpt(ExitButtonImageIndex)

            Case "mnuVIEWIARPT"
                Call GenerateRpt(viewItemAnalysisReportCode)

            Case "mnuEXPORTINDVRPT"
                Call GenerateRpt(exportIndividualReportCode)

            Case "mnuEXPORTCLSRPT"
                Call GenerateRpt(ListRightInset)

            Case "mnuEXPORTANLSRPT"
                Call GenerateRpt(16)

            Case "mnuEXPORTRAWDATAFL"
                Call GenerateRpt(exportRawDataCode)

            Case "mnuEXPORTDataSurvey"
                Call mnuExDataSurvey_Click(sender, e)

            Case "mnuChangePwd"
                mnuCHANGEPWD_Click(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' When the click lands on the node that raised the event, clearing SelectedNode and setting it
    ''' back makes AfterSelect fire even for the node that is already selected, so clicking the
    ''' current session again reloads it.
    ''' </summary>
    Private Sub tvwMAIN_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvwMAIN.NodeMouseClick
        Dim thisNode As System.Windows.Forms.TreeNode = tvwMAIN.HitTest(e.X, e.Y).Node

        If thisNode Is e.Node Then
            tvwMAIN.SelectedNode = Nothing
            tvwMAIN.SelectedNode = thisNode
        End If
    End Sub

    Private Sub tvwMAIN_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvwMAIN.AfterSelect
        ' SessionController leaves modules 10, 11 and 12 to this window. A session node's text
        ' begins with its three-digit number ("007-..."); the SCAF root gives 0, which lists nothing.
        Try
            Select Case Settings.ModuleCode.Trim
                Case "10"
                    ' Val reads only the leading digits, so "007-Maths" gives 7 and a non-numeric
                    ' start gives 0.
                    ClassInfo.SSID = Val(Strings.Left(e.Node.Text, 3))
                    ClassInfo.Total = ClassInfo.SSID
                    ReportEngineInstance.GetSSProperties()
                    ReportEngineInstance.dBAssignAnsKey()
                Case "11"
                    ClassInfo.SSID = Val(Strings.Left(e.Node.Text, 3))
                    ExportEngineInstance.GetSSProperties()
                    Call LoadLVDataSCAF()
                ' Other module codes fall through, and selecting a node then does nothing.
                Case "12"
                    ' Flag 3 (a session node) lets the answer key be set up. The course type nodes
                    ' hold no session and leave the list as it is.
                    ClassInfo.Flag = e.Node.ImageIndex
                    If e.Node.Parent IsNot Nothing Then
                        ClassInfo.SSID = Val(Strings.Left(e.Node.Text, 3))
                        ClassInfo.Total = ClassInfo.SSID
                        ' Reference takes the first character of the course type node above the
                        ' session.
                        ClassInfo.Reference = Strings.Left(e.Node.Parent.Text, 1)
                        PrintEngineInstance.GetSSProperties()
                        PrintEngineInstance.dBAssignAnsKey()
                        Call AdjustLVHeaderSTA()
                        Call LoadLVDataSTA()
                    End If
            End Select
        Catch ex As Exception
            WriteSupportLog("frmMain tvwMAIN_AfterSelect, " & ex.Message & ".." & ex.StackTrace.ToString)
            LogMessage("frmMain tvwMAIN_AfterSelect, ", ex, True)
        End Try
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first root is selected, as after InitialiseDB or a session import.
        ClassInfo.Owner = "1|0|-|-"
        ' The module type picks the tree/list controller; the session one also names the answer key menus.
        currentSession = New SessionController
        If Settings.ModuleType.Trim = "Class" Then
            treeController = New ClassTreeController
            treeController.loadMainFrmEvtHandler(Me)
            btnFILTER.Visible = True
            lblFILTER.Visible = True
            btnFILTER.BringToFront()
            lblFILTER.BringToFront()
            pnlFILTER.BringToFront()
        Else
            currentSession.loadMainFrmEvtHandler(Me)
        End If
        lvwMAIN.ContextMenu = GridContextMenu
        ' The year list is filled before LoadTVWContent, because the tree loaders read
        ' cboYEAR.Text.
        Call ScanControl.LoadYearList(cboYEAR)
        Call LoadTVWContent()
        Select Case Settings.ModuleCode.Trim
            Case "11" : Call LoadLVHeaderSCAF()
            Case "12" : Call LoadLVHeaderSTA()
            Case Else : Call LoadLVHeader()
        End Select
        Call LoadMenuToolbarButton()
        ' Runs after LoadMenuToolbarButton, so the drop-down buttons exist when their items are
        ' shown or hidden.
        For Each pButton As ToolBarButton In tbrMAIN.Buttons
            If pButton.Style = ToolBarButtonStyle.DropDownButton Then Call ShowHideMenuItems(pButton)
        Next
        ' The colours are applied before RefreshDisplay and CollapseNodes, so the rows and tree
        ' are already coloured when they are first drawn.
        Call SetStartupColor()
        Call RefreshDisplay()
        Call CollapseNodes()
    End Sub

    Private Sub cboYEAR_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboYEAR.SelectedIndexChanged
        ' A new year rebuilds the whole tree for that year.
        Call LoadTVWContent()
    End Sub

    Private Sub btnCOPY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCOPY.Click, CopyMenuItem.Click
        Call CopyDataToClipboard()
    End Sub

    Private Sub btnPASTE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPASTE.Click, PasteMenuItem.Click
        Call PasteFromClipboard()
    End Sub

    Private Sub btnMARKALL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMARKALL.Click, MarkAllMenuItem.Click
        ' Marks every row selected for the copy and delete commands.
        For Each lvItem As ListViewItem In lvwMAIN.Items
            lvItem.Selected = True
        Next
    End Sub

    Private Sub btnGRIDLINE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGRIDLINE.Click
        lvwMAIN.GridLines = Not lvwMAIN.GridLines
    End Sub

    ''' <summary>
    ''' SetClipImagesToPointer runs first. ClassInfo.Year is then overwritten with the student
    ''' number, and the viewer opens even when no row has focus. Column 2 is used for a Session
    ''' module with theme 0 and no Priority; every other case uses column 3.
    ''' </summary>
    Private Sub btnPAGEVIEW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPAGEVIEW.Click, ShowImageMenuItem.Click
        Call SetClipImagesToPointer()
        ' The viewer's title takes the focused row's student number, from the column the double-click reads.
        If lvwMAIN.FocusedItem IsNot Nothing Then ClassInfo.Year = lvwMAIN.FocusedItem.SubItems(If(Settings.ModuleType.Trim = "Session" AndAlso Settings.MainLvwTheme = 0 AndAlso Not ClassInfo.Priority > 0, 2, 3)).Text.Trim
        My.Forms.PageViewerForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The lists are loaded each time the panel opens. OK and Cancel share btnOK_Click, which hides
    ''' the panel.
    ''' </summary>
    Private Sub btnFILTER_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFILTER.Click
        Call LoadCBFilterLists()
        pnlFILTER.Visible = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click, CancelActionButton.Click
        ' "12 - Maths" and "5  - Maths" both show as "Maths".
        ' The tree lists only the chosen subject (Index) and test (Offset); 0 stands for all.
        If sender Is OkButton Then
            ' Val reads the leading number, so "12 - Maths" gives Index 12.
            ClassInfo.Index = Val(RowComboBox.Text)
            ClassInfo.Offset = Val(ColumnComboBox.Text)
            lblFILTER.Text = Mid(RowComboBox.Text, 6) & " | " & Mid(ColumnComboBox.Text, 6)
            Call LoadTVWContent()
        End If
        pnlFILTER.Visible = False
    End Sub

    ''' <summary>
    ''' All four swatches share one handler, and the clicked swatch is passed to the picker as the
    ''' control to recolour.
    ''' </summary>
    Private Sub btnCOLOR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCOLORTOP.Click, btnCOLORBOTTOM.Click, btnCOLORBG.Click, btnCOLORPANEL.Click
        Call ShowColorPicker(sender)
    End Sub

    Private Sub btnCOLORSAVE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCOLORSAVE.Click
        Call SaveColorScheme()
    End Sub

    Private Sub btnCOLORRESET_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCOLORRESET.Click
        ' The reset is only shown on screen. Pressing Save afterwards writes it to the INI.
        Call ColorReset()
    End Sub

    Private Sub btnMERGE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MergeButton.Click
        ' The tree is reloaded only when IsFirstRun is set once the modal form closes, the same
        ' pattern the other dialog commands follow.
        ShowFormModal(New MergeClassesForm)
        If IsFirstRun Then Call LoadTVWContent()
    End Sub

    Private Sub btnABOUT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnABOUT.Click
        ' Module "12" uses its own About form.
        If Settings.ModuleCode.Trim = "12" Then
            ShowFormModal(New AboutForm2)
        Else
            ShowFormModal(New AboutForm)
        End If
    End Sub

    Private Sub tbrMAIN_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        ' Push buttons are dispatched by their PTOOLBAR tbname; drop-down items go to menuItem_Click.
        Select Case e.Button.Name
            Case "ExitToolbarButton"
                Me.Close()
            Case "ClassMgmt"
                ShowFormModal(New ClassManagementForm)
                ' In a single-line If, every statement after Then is conditional, so both the year
                ' list and the tree reload only when IsFirstRun is set.
                If IsFirstRun Then Call ScanControl.LoadYearList(cboYEAR) : Call LoadTVWContent()
            Case "StudentList"
                If Settings.ModuleType.Trim = "Class" Then
                    ShowFormModal(New StudentImportForm)
                ElseIf ClassInfo.SSID > 0 Then
                    ShowFormModal(New ImportForm)
                End If
            Case "Session"
                Select Case Settings.ModuleCode.Trim
                    Case "11"
                        ShowFormModal(New SessionForm3)
                        If IsFirstRun Then Call LoadTVWContentSCAF()
                    Case "12"
                        mnuSESSIONSTA_Click(sender, e)
                    Case Else
                        currentSession.LoadFormSession(Me)
                End Select
            Case "AnswerKey"
                Select Case Settings.ModuleCode.Trim
                    Case "10"
                        ShowFormModal(New AnswerKeyForm2)
                    Case "12"
                        mnuANSKEYSTA_Click(sender, e)
                    Case Else
                        ' The CType gives both branches the type Form, which If() needs. Both are
                        ' default instances, so the same form object is reused between openings.
                        ShowFormModal(If(ClassInfo.ClassType = "S", CType(AnswerKeyForm4, Form), AnswerKeyForm))
                        If IsFirstRun And ClassInfo.SSID > 0 Then ScanControl.dBAssignAnsKey()
                End Select
                ' Runs after every AnswerKey branch, including modules "10" and "12", whenever
                ' IsFirstRun is set and a session is selected.
                If IsFirstRun And ClassInfo.SSID > 0 Then Call LoadLVData()
            Case "FormScan"
                If Settings.ModuleCode.Trim = "12" Then
                    mnuFORMSCANSTA_Click(sender, e)
                ElseIf ClassInfo.SSID > 0 Then
                    ShowFormModal(ModuleScanForm())
                    If Settings.ModuleCode.Trim = "11" Then Call LoadLVDataSCAF() Else Call LoadLVData()
                End If
            Case "Report"
                Select Case Settings.ModuleCode.Trim
                    Case "11" : ShowFormModal(New GenerateReportForm)
                    Case "12" : mnuREPORTSTA_Click(sender, e)
                    ' Labels "A" and "B" (paper schemes) open the scheme report form; everything
                    ' else opens the general report menu.
                    Case Else : ShowFormModal(If(ClassInfo.Label = "A" Or ClassInfo.Label = "B", CType(New ReportSchemeForm, Form), New ReportMenuForm))
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The checks run in order and the first match wins. For example, a Session module with
    ''' ScannerModel "Document - X", UseStdScan "0" and ClassType "S" reaches ScanForm8. A Class
    ''' module with the same model but UseStdScan "1" ends at ScanForm.
    ''' </summary>
    Private Function ModuleScanForm() As Form
        ' The grid forms (with review and edit) serve the document models unless UseStdScan is 1.
        Dim usePro As Boolean = Settings.UseStdScan <> "1" And Settings.ScannerModel.StartsWith("Document - ")
        Select Case Settings.ModuleCode.Trim
            Case "10" : Return New ScanForm2
            Case "11" : Return New ScanForm4
        End Select
        ' A session with a paper scheme, a virtual class with survey questions, and a session read by a
        ' scanner (not a document model) have their own forms.
        If ClassInfo.Label = "A" Or ClassInfo.Label = "B" Then Return New ScanSchemeForm
        If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then Return New ScanSurveyForm
        ' A Session module whose scanner is not a document model always gets ScanForm5, before
        ' ClassType is even checked.
        If Settings.ModuleType.Trim = "Session" And Not Settings.ScannerModel.StartsWith("Document - ") Then Return New ScanForm5
        If ClassInfo.ClassType = "S" Then
            If usePro Then Return New ScanForm8
            Return New StudentScanForm
        End If
        If usePro Then Return New ScanForm3
        Return New ScanForm
    End Function

    ''' <summary>
    ''' Modules "11" and "12" have their own tree loaders. Any other module hands the year from
    ''' cboYEAR to whichever controller its ModuleType uses: treeController, created in frmMain_Load
    ''' only for Class modules, or currentSession.
    ''' </summary>
    Public Sub LoadTVWContent()
        Select Case Settings.ModuleCode.Trim
            Case "11" : Call LoadTVWContentSCAF()
            Case "12" : Call LoadTVWContentSTA()
            Case Else
                If Settings.ModuleType.Trim = "Class" Then
                    treeController.sYear = cboYEAR.Text
                    treeController.loadTVForYear(tvwMAIN)
                Else
                    currentSession.sYear = cboYEAR.Text
                    currentSession.loadTVForYear(tvwMAIN)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Covers only the controller-driven modules; frmMain_Load calls the SCAF and STA header
    ''' loaders itself.
    ''' </summary>
    Private Sub LoadLVHeader()
        If Settings.ModuleType.Trim = "Class" Then
            treeController.loadLVHeaders(lvwMAIN, lvwSUBMAIN)
        Else
            currentSession.loadLVHeaders(lvwMAIN, lvwSUBMAIN)
        End If
    End Sub

    ''' <summary>
    ''' Shared by all settings menus. After the modal form closes, the tree is reloaded and the
    ''' owner node reselected only when IsFirstRun is set, and the tree is collapsed either way.
    ''' </summary>
    Private Sub ShowSettingForm(ByVal pFORM As Form)
        ShowFormModal(pFORM)
        If IsFirstRun Then
            Call LoadTVWContent()
            If ClassInfo.Owner <> "" Then ScanControl.SetNode(Me.tvwMAIN)
        End If
        Call CollapseNodes()
    End Sub

    Private Sub mnuSETTING_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowSettingForm(New SettingsForm)
    End Sub

    Private Sub mnuSETTINGNEASEI_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowSettingForm(New SettingsForm2)
    End Sub

    Private Sub mnuSETTINGSCAF_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowSettingForm(New SettingsForm3)
    End Sub

    Private Sub mnuSETTINGSurvey_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowSettingForm(New SettingsForm5)
    End Sub

    Private Sub mnuScannerEngine_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The scanner engine's paths ([STPLink83]) are kept in the module's program settings.
        Select Case Settings.ModuleCode.Trim
            ' Module "1" uses the survey settings form, and unlisted codes use the general one.
            Case "1" : mnuSETTINGSurvey_Click(sender, e)
            Case "10" : mnuSETTINGNEASEI_Click(sender, e)
            Case "11" : mnuSETTINGSCAF_Click(sender, e)
            Case "12" : mnuSETTINGSTA_Click(sender, e)
            Case Else : mnuSETTING_Click(sender, e)
        End Select
    End Sub

    Private Sub mnuARCHSETTING_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowFormModal(New ArchiveSettingsForm)
    End Sub

    Private Sub mnuCODEMAINT_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowFormModal(New CodeMaintenanceForm)
    End Sub

    Private Sub mnuFormReg_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowFormModal(New FormRegistration)
    End Sub

    Private Sub mnuCLASSLISTCONV_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowFormModal(New TgParamForm)
    End Sub

    Private Sub mnuSCANNERCFG_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowFormModal(New ScannerConfigForm)
    End Sub

    Private Sub mnuSCANNERDIAG_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs the diagnosis on a new mapper instance, with no form of its own.
        Call (New ScannerConfigMapper).ScannerDiagnose()
    End Sub

    Private Sub mnuCHANGEPWD_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowFormModal(New ChangePasswordForm)
    End Sub

    ''' <summary>
    ''' Reached from the toolbar, the grid menu and menuItem_Click. Module "12" uses its own delete
    ''' routine.
    ''' </summary>
    Private Sub mnuDELRECORD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDELETE.Click, DeleteMenuItem.Click
        If Settings.ModuleCode.Trim = "12" Then
            Call DeleteRecordSTA()
        Else
            Call DeleteRecord()
        End If
    End Sub

    Private Sub mnuDBINIT_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case Settings.ModuleCode.Trim
            Case "10" : Call InitialiseDBNEASEI()
            Case "11" : Call InitialiseDBSCAF()
            ' Module "12" reloads only its tree after a successful init.
            Case "12" : If PrintEngineInstance.dBInit Then Call LoadTVWContentSTA()
            Case Else : Call InitialiseDB()
        End Select
    End Sub

    Private Sub mnuAnsKeyScheme_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Needs a selected session, and the list is reloaded only when IsFirstRun is set after the
        ' form closes.
        If ClassInfo.SSID > 0 Then
            ShowFormModal(New AnswerKeySchemeForm)
            If IsFirstRun Then Call LoadLVData()
        End If
    End Sub

    Private Sub mnuSchemeSectPp2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The Tag names the paper; the form keeps the sections in SCHEME (P4SCHEME for P4).
        Dim FRM As New AnswerKeySectionForm2
        FRM.Tag = "PAPER 2"
        FRM.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same form as paper 2, with the P4 tag. Like mnuSchemeSectPp2_Click it calls ShowDialog
    ''' directly, so no IsFirstRun reload follows.
    ''' </summary>
    Private Sub mnuSchemeSectP4Pp2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim FRM As New AnswerKeySectionForm2
        FRM.Tag = "P4 - PAPER 2"
        FRM.ShowDialog()
    End Sub


End Class
