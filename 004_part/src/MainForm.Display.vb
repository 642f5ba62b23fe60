' Handles the clipboard paste of copied scan rows and the layout and state of the main window:
' toolbar, drop-down menus, list sizes, the quick-guide panel and the image columns.
' PasteFromClipboard inserts each copied row into SCANFORM, copies its page images, then reloads
' the list through LoadLVData. RefreshDisplay updates the status bar, buttons and list-or-guide
' visibility, then calls SetClipImagesToPointer and SetGuide. LoadMenuToolbarButton builds the
' toolbar and drop-down menus from configuration tables, and ShowHideMenuItems later finds those
' menu items by the names set there. Status-bar, guide and delete actions go to treeController
' when the module type is "Class" and to currentSession otherwise.
Imports ADODB

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Pastes the rows held on the clipboard into the current session. A paste runs only when
    ''' copiedRecordKey is set, the clipboard text is not blank, hasCopyData is set and the text
    ''' length matches what was copied. A successful paste clears the clipboard and the copy state,
    ''' so the same rows can be pasted only once. A length mismatch clears only the copy state and
    ''' leaves the clipboard as it is. If copiedRecordKey is empty or the clipboard text is blank,
    ''' nothing happens and the copy state is kept.
    ''' </summary>
    Private Sub PasteFromClipboard()
        Dim strSQL As String = ""
        Dim strClipContentRows() As String
        Dim strClipContentCols() As String
        Dim strClipResponses As String = ""
        Dim strClipSchID As String = ""
        Dim strClipStudNoType As String = ""
        Dim strClipRoundNo As String = ""
        Dim strClipDateScanned As String = ""
        ' Indexes 1 and 2 hold the new names for page 1 and page 2; index 0 is never used.
        Dim strClipScannedFilenames(2) As String

        Dim strClipSaveToSessionYr As String = ""
        Dim strClipSaveToSessionLevel As String = ""
        Dim strClipSaveToSessionClass As String = ""
        Dim strRecSourceRef As String = ""

        If copiedRecordKey <> "" Then
            ' The key joins SubjectCode, LevelCode, StdSuffix and SSID padded to three digits
            ' (SSID 7 gives "007"). A match with copiedRecordKey blocks the paste.
            If copiedRecordKey = ClassInfo.SubjectCode.ToString + ClassInfo.LevelCode + ClassInfo.StdSuffix + Format(ClassInfo.SSID, "000") Then
                MsgBox("Paste Failed - Data Cannot Be Pasted Within The Same Session !!!", MsgBoxStyle.Exclamation)
                LogMessage("MB:-PasteFromClipboard: Paste Failed - Data Cannot Be Pasted Within The Same Session !!!")
                Exit Sub
            Else
                If Clipboard.GetText().Trim() <> "" Then
                    ' The rows come from the text copied earlier; its final row break leaves an
                    ' empty last element, which the row loop skips.
                    strClipContentRows = Clipboard.GetText().Split(vbNewLine)

                    ' The upper bound equals the number of row breaks, so the check adds one
                    ' character per break to copiedLength. Example: copiedLength 200 and three
                    ' breaks give an upper bound of 3, so the text must be exactly 203 characters
                    ' long.
                    If hasCopyData And Clipboard.GetText().Length = copiedLength + strClipContentRows.GetUpperBound(0) Then
                        'Starts:  Looping between each record row
                        For x As Int16 = 0 To strClipContentRows.GetUpperBound(0) - 1
                            ' The fixed cell layout is: 0 student ID, 1 round number, 4 onward the
                            ' answers, 124 and 125 the page images, 126 the scan date, 127 the
                            ' student number type, 129 the source reference.
                            strClipContentCols = strClipContentRows(x).Split(vbTab)
                            ' A list of fewer than 120 questions folds the later columns back
                            ' (setColIdxOffSet); the missing question cells are put back for this layout.
                            Dim ofs As Integer = ScanControl.setColIdxOffSet(126) - 126
                            ' ofs is zero or negative, and -ofs empty cells go in at index 124 +
                            ' ofs. Example: ofs -20 keeps the first 104 cells, inserts 20 blanks,
                            ' then appends the rest, so the cell that was at 104 is now at 124.
                            strClipContentCols = strClipContentCols.Take(124 + ofs).Concat(Enumerable.Repeat("", -ofs)).Concat(strClipContentCols.Skip(124 + ofs)).ToArray()
                            strClipSchID = strClipContentCols(0).Trim
                            strClipRoundNo = strClipContentCols(1)

                            For ctr As Int16 = 1 To 2
                                strClipScannedFilenames(ctr) = ""
                                ' Every non-empty image cell advances
                                ' Settings.Ticks, even when the four-character
                                ' branch does not use it, so generated names stay distinct.
                                If strClipContentCols(ctr + 123).Trim <> "" Then
                                    Settings.Ticks += 1
                                    ScanControl.SaveSystemControlSetting()
                                    ' Names whose first dash-separated part is four characters
                                    ' long keep their own file name. The extension is taken off,
                                    ' "-Copy-" and the student ID are added, and the extension
                                    ' goes back on the end. A name without a dash, or with a
                                    ' different first part, is replaced by a generated name.
                                    If strClipContentCols(ctr + 123).Trim.Split("-").Length > 1 Then
                                        If strClipContentCols(ctr + 123).Trim.Split("-").GetValue(0).ToString.Length = 4 Then
                                            Dim tmpSaveImgFilename As String
                                            Dim tmpSaveImgExt As String

                                            ' A backslash is put in front so that GetFileName also
                                            ' has a separator to work with when the cell holds a
                                            ' bare name.
                                            tmpSaveImgFilename = GetFileName("\" + strClipContentCols(ctr + 123).Trim)

                                            tmpSaveImgExt = GetFileExtension(tmpSaveImgFilename)
                                            strClipScannedFilenames(ctr) = tmpSaveImgFilename.Replace(tmpSaveImgExt, "") + "-Copy-" + strClipSchID + tmpSaveImgExt
                                        Else
                                            ' Example: SSID 7, counter 42 and a cell ending "P1"
                                            ' give "007" + "0000000042" + "P1" =
                                            ' "0070000000042P1". The generated name carries no
                                            ' extension.
                                            strClipScannedFilenames(ctr) = Format(Val(ClassInfo.SSID), "000") + Format(Settings.Ticks, "0000000000") + Microsoft.VisualBasic.Right(strClipContentCols(ctr + 123), 2).Trim
                                        End If
                                    Else
                                        strClipScannedFilenames(ctr) = Format(Val(ClassInfo.SSID), "000") + Format(Settings.Ticks, "0000000000") + Microsoft.VisualBasic.Right(strClipContentCols(ctr + 123), 2).Trim
                                    End If
                                End If
                            Next

                            ' The list shows the date day first and Jet reads #date# month first, so it goes in as year-month-day.
                            strClipDateScanned = Date.ParseExact(strClipContentCols(126), "dd/MM/yyyy HH:mm:ss", Nothing).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                            strClipStudNoType = strClipContentCols(127)

                            ' A blank response becomes a single space so each of the answers
                            ' keeps its position between separators; "A", "", "C" becomes "A| |C".
                            strClipResponses = ""
                            ' The answer range shrinks with ofs. Example: ofs 0 reads cells 4 to
                            ' 123, 120 answers; ofs -20 reads cells 4 to 103, 100 answers.
                            For indx As Integer = 4 To 123 + ofs
                                If strClipContentCols(indx).Trim = "" Then
                                    strClipResponses = strClipResponses + " " + "|"
                                Else
                                    strClipResponses = strClipResponses + strClipContentCols(indx) + "|"
                                End If
                            Next

                            strClipResponses = Microsoft.VisualBasic.Left(strClipResponses, strClipResponses.Length - 1) 'remove the last |

                            ' A non-blank reference cell must hold at least three "|"-separated
                            ' parts (year, level, class), because indexes 1 and 2 are read
                            ' directly.
                            If strClipContentCols(129).Trim <> "" Then
                                Dim iColClipRefInfoArray() As String = strClipContentCols(129).Split("|")
                                strClipSaveToSessionYr = iColClipRefInfoArray(0)
                                strClipSaveToSessionLevel = iColClipRefInfoArray(1)
                                strClipSaveToSessionClass = iColClipRefInfoArray(2)
                                strRecSourceRef = strClipContentCols(129)
                            Else
                                ' With no reference on the row, the target comes from the current
                                ' SubjectCode and the copyProjectNo, copyFormNo and copyKey values
                                ' held for the copy.
                                strClipSaveToSessionYr = ClassInfo.SubjectCode
                                strClipSaveToSessionLevel = copyProjectNo
                                strClipSaveToSessionClass = copyFormNo
                                strRecSourceRef = copyKey
                            End If

                            ' Text values have single quotes doubled, numbers go through Val, and
                            ' "#" is removed from the date before it is wrapped for Jet. The
                            ' values follow the column list in order: ClassType is always 'V', the
                            ' round-number cell fills FormNo, and ClassInfo.Pages fills RoundNo.
                            strSQL = "INSERT INTO SCANFORM " & _
                                     "(Yr,StudLevel,StudClass,SSID,StudentNo,StudentNoType,Responses,ClassType,FormPg1,FormPg2,FormNo,RecSourceRef,DateScanned,RoundNo) " & _
                                     "VALUES (" & Val(strClipSaveToSessionYr) & ",'" & Replace(strClipSaveToSessionLevel, "'", "''") & "','" & Replace(strClipSaveToSessionClass, "'", "''") & "'," & Val(ClassInfo.SSID) & ",'" & Replace(strClipSchID, "'", "''") & "','" & Replace(strClipStudNoType, "'", "''") & "','" & Replace(strClipResponses, "'", "''") & "','V','" & Replace(strClipScannedFilenames(1), "'", "''") & "','" & Replace(strClipScannedFilenames(2), "'", "''") & "'," & Val(strClipRoundNo) & ",'" & Replace(strRecSourceRef, "'", "''") & "',#" & Replace(strClipDateScanned, "#", "") & "#," & ClassInfo.Pages & ")"
                            MainDb.Execute(strSQL)

                            ' The images are copied after the row is inserted, and the copy
                            ' overwrites any file with the same name. A source file that does not
                            ' exist is skipped without a message.
                            For indx As Int16 = 1 To 2
                                If strClipContentCols(indx + 123).Trim <> "" Then
                                    ' A name with a dot after its first character is used as it
                                    ' stands. Otherwise ".jpg" is added to both source and target,
                                    ' which gives the extension-less generated names a file type.
                                    If strClipContentCols(indx + 123).Trim.IndexOf(".") > 0 Then
                                        If System.IO.File.Exists(Settings.ImageFolder & strClipContentCols(indx + 123).Trim) Then
                                            System.IO.File.Copy(Settings.ImageFolder & strClipContentCols(indx + 123).Trim, Settings.ImageFolder & strClipScannedFilenames(indx).Trim, True)
                                        End If
                                    Else
                                        If System.IO.File.Exists(Settings.ImageFolder & strClipContentCols(indx + 123).Trim & ".jpg") Then
                                            System.IO.File.Copy(Settings.ImageFolder & strClipContentCols(indx + 123).Trim & ".jpg", Settings.ImageFolder & strClipScannedFilenames(indx).Trim & ".jpg", True)
                                        End If
                                    End If

                                End If
                            Next

                        Next
                        'Ends:  Looping between each record row
                        If ClassInfo.LevelCode = "V" Then
                            ' The icon of the selected tree node depends on LevelCode: "V" gives
                            ' 2, "S" gives 9, and any other level gives 7.
                            tvwMAIN.SelectedNode.ImageIndex = 2
                        ElseIf ClassInfo.LevelCode = "S" Then
                            tvwMAIN.SelectedNode.ImageIndex = 9
                        Else
                            tvwMAIN.SelectedNode.ImageIndex = 7
                        End If

                        ' Reloads the list, so the inserted rows appear before the copy state is
                        ' cleared.
                        LoadLVData()

                        My.Computer.Clipboard.Clear()
                        hasCopyData = False
                        copiedRecordKey = ""
                        copiedLength = 0
                    Else
                        MsgBox("Paste Failed - Data In The Clipboard Are Of Different Format !!!", MsgBoxStyle.Exclamation)
                        LogMessage("MB:-PasteFromClipboard: Paste Failed - Data In The Clipboard Are Of Different Format !!!")
                        hasCopyData = False
                        copiedRecordKey = ""
                        copiedLength = 0
                    End If
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub DeleteRecord()
        ' Every module other than "Class" goes to currentSession, whether or not it is
        ' "Session".
        If Settings.ModuleType = "Class" Then
            treeController.deleteRecord(Me)
        Else
            If Settings.ModuleType = "Session" Then
                currentSession.deleteRecord(Me)
            Else
                currentSession.deleteRecord(Me)
            End If
        End If
    End Sub

    'to Show or Hide Main Menu Items
    Private Sub ShowHideMenuItems(ByVal pButton As ToolBarButton)
        Dim DMenuRs As Recordset = New Recordset
        Dim strSQL As String = ""

        Try
            ' Rows come back in orderindex order. The module code has its quotes doubled, and the
            ' Tag passes through Val, so a non-numeric tag becomes 0.
            strSQL = "SELECT toolbarid,mnuitemname,visible FROM PMNUDROPDOWN WHERE moduleid = '" & Replace(Settings.ModuleCode, "'", "''") & "' AND toolbarid = " & Val(pButton.Tag.ToString.Trim) & " ORDER BY orderindex "
            If RunConfigQuery(DMenuRs, strSQL) Then
                Do While Not DMenuRs.EOF
                    ' For this item only Enabled changes: it is off when Pages is 0. Its
                    ' Visible flag is never touched.
                    If DMenuRs.Fields("mnuitemname").Value.ToString.Trim = currentSession.ModifyMenuTag Then
                        If Questions.Pages = 0 Then
                            pButton.DropDownMenu.MenuItems(currentSession.ModifyMenuTag).Enabled = False
                        Else
                            pButton.DropDownMenu.MenuItems(currentSession.ModifyMenuTag).Enabled = True
                        End If
                    Else
                        ' The password-change item is hidden for non-admin users whatever its
                        ' visible column says. Admins get the configured value.
                        If (DMenuRs.Fields("mnuitemname").Value.ToString.Trim = "mnuChangePwd") And Not Settings.IsAdmin Then
                            pButton.DropDownMenu.MenuItems(DMenuRs.Fields("mnuitemname").Value.ToString).Visible = False
                        Else
                            pButton.DropDownMenu.MenuItems(DMenuRs.Fields("mnuitemname").Value.ToString).Visible = CBool(DMenuRs.Fields("visible").Value)
                        End If
                    End If
                    DMenuRs.MoveNext()
                Loop
            End If
            DMenuRs.Close()

        Catch e As Exception
            ' Any failure, such as a row naming an item that the menu lacks, ends the loop at that
            ' row. The error is written to both logs.
            WriteSupportLog("Menu items.." & e.Message)
            LogMessage("Menu items..", e, True)
        End Try
    End Sub
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call FormResize()
    End Sub

    ''' <summary>
    ''' Lays out the controls relative to the form size and the status bar. A minimized window is
    ''' left as it is, and the minimum width and height are enforced only in the Normal state.
    ''' </summary>
    Private Sub FormResize()
        Try
            If WindowState <> FormWindowState.Minimized Then
                If WindowState = FormWindowState.Normal Then
                    'set minimum width
                    If Width < MinFormWidth Then
                        Width = MinFormWidth
                    End If
                    'set minimum height
                    If Height < MinFormHeight Then
                        Height = MinFormHeight
                    End If
                End If

                tbrMAIN.Width = Width - ScrollMargin
                With lvwSUBMAIN
                    ' This Top is overridden below when radANSKEYSHOW is checked.
                    .Top = stbMAIN.Top - 115
                    .Width = Me.Width - .Left - 8
                End With

                With lvwMAIN
                    If radANSKEYSHOW.Checked = True Then
                        'set listview positions
                        _currentIndex = Settings.Retries

                        ' Offset by Settings.Retries: below 101 gives 115, 101 to
                        ' 139 gives 105, 140 to 154 gives 95, and 155 or more gives 85.
                        If _currentIndex >= 101 And _currentIndex < 140 Then
                            ' Example: stbMAIN.Top 600 and Retries 120 give lvwSUBMAIN.Top 495.
                            lvwSUBMAIN.Top = stbMAIN.Top - 105
                        ElseIf _currentIndex >= 140 And _currentIndex < 155 Then
                            lvwSUBMAIN.Top = stbMAIN.Top - 95
                        ElseIf _currentIndex >= 155 Then
                            lvwSUBMAIN.Top = stbMAIN.Top - 85
                        Else
                            lvwSUBMAIN.Top = stbMAIN.Top - 115
                        End If

                        If Settings.ModuleCode = "12" Then
                            ' Example: Height 800, stbMAIN height 22 and Top 100 give 800 - 22 -
                            ' 100 - 41 = 637. Other modules subtract 147 instead of 41.
                            lvwMAIN.Height = Me.Height - stbMAIN.Height - lvwMAIN.Top - 35 - 6
                            'set session name label in NEASEI mode
                            lblClassName.Location = New Point(Me.Width - 210, 28)
                        Else
                            lvwMAIN.Height = Me.Height - stbMAIN.Height - lvwMAIN.Top - 35 - 112
                        End If
                    Else
                        If radANSKEYHIDE.Checked Then
                            ' When neither option is checked, the list height is left unchanged.
                            .Height = stbMAIN.Top - 124
                        End If

                    End If

                    .Width = Me.Width - .Left - ListRightInset
                End With


                With NotesTextBox
                    ' NotesTextBox sits over lvwMAIN with the same left and top. RefreshDisplay
                    ' shows one of the two and hides the other.
                    .Left = lvwMAIN.Left
                    .Top = lvwMAIN.Top
                    ' The notes box gets the same height as the list has when the answer key is
                    ' hidden.
                    .Height = stbMAIN.Top - 124
                    .Width = Me.Width - .Left - 8
                End With

                If Settings.ModuleCode = "12" Then 'The NEASEI mode
                    tvwMAIN.Height = stbMAIN.Top - 105
                Else
                    ' Example: stbMAIN.Top 600 gives a tree height of 495 in module "12" and 360
                    ' in any other module.
                    tvwMAIN.Height = stbMAIN.Top - 240
                End If

                'Set Quick Guide's properties
                RowHeightLabel.Top = tvwMAIN.Bottom + 3
                RowHeightLabel.Height = 109

                pctGuide.Width = Me.Width - pctSchoolLogo.Width - 16
                pctGuide.Left = pctSchoolLogo.Width - 5

                tbrMAIN.Width = Me.Width - ScrollMargin

                'Position Logout Button
                Panel6.Left = Me.Width - 150

                'Position ResponseOption or VirtualPackOption Button
                ModePanel.Top = Panel7.Top
                ' The mode panel is placed to the right of the buttons in Panel7 by adding their
                ' widths, the check box's left, a 55-pixel gap and RoundPanel's width to Panel7's
                ' left.
                ModePanel.Left = Panel7.Left + btnMARKALL.Width + MergeButton.Width + HelpShowCheck.Width + ShowStudentNameCheck.Left + ShowStudentNameCheck.Width + 55 + RoundPanel.Width
            End If
        Catch er As Exception
            WriteSupportLog("frmMain FormResize, " & er.Message & ".." & er.StackTrace.ToString)
            LogMessage("frmMain FormResize, ", er, True)
        End Try

    End Sub

    ''' <summary>
    ''' Brings the status bar, buttons and main panel up to date for the selected ClassInfo. The
    ''' order of the steps matters: the visibility set here decides whether SetClipImagesToPointer
    ''' and SetGuide then run against the list or the guide.
    ''' </summary>
    Public Sub RefreshDisplay()
        Try
            With ClassInfo
                If Settings.ModuleType = "Class" Then
                    treeController.refreshStatusBar(stbMAIN)
                Else
                    If Settings.ModuleType = "Session" Then
                        currentSession.refreshStatusBar(stbMAIN)
                    Else
                        currentSession.refreshStatusBar(stbMAIN)
                    End If
                End If

                ' Export and import are enabled first, and only the "S" branch turns them off
                ' again.
                btnSSEXPORT.Enabled = True
                SsImportButton.Enabled = True

                ' Merge is enabled only for class type "C" when Flag is neither 0 nor 8. A "C"
                ' class with Flag 0 or 8 falls through to the last branch, which disables merge.
                If .ClassType = "C" And .Flag <> 0 And (.Flag <> 8) Then
                    MergeButton.Enabled = True
                    MergeButton.Font = New Drawing.Font("Arial", 8, FontStyle.Bold)
                    NotesTextBox.Visible = False
                    lvwMAIN.Visible = True
                    lvwSUBMAIN.Visible = True
                ElseIf .ClassType = "S" Then
                    MergeButton.Enabled = False
                    MergeButton.Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
                    btnSSEXPORT.Enabled = False
                    SsImportButton.Enabled = False
                    If .Flag = 0 Then
                        If HelpShowCheck.Checked Then
                            Dim localFilename As String
                            ' The guide picture reaches the rich text box by way of the clipboard.
                            ' ReadOnly is switched off for the paste and back on afterwards. The
                            ' following Clipboard.Clear also discards any rows held for
                            ' PasteFromClipboard, so a later paste finds a blank clipboard.
                            NotesTextBox.ReadOnly = False
                            localFilename = Settings.IconPath + "EVirtual_1Page_Quick Guide.png"
                            Clipboard.SetImage(New System.Drawing.Bitmap(localFilename))
                            Dim format As DataFormats.Format = DataFormats.GetFormat(DataFormats.Bitmap)
                            NotesTextBox.Clear()

                            If NotesTextBox.CanPaste(format) Then
                                NotesTextBox.Paste(format)
                            End If
                            Clipboard.Clear()

                            NotesTextBox.Visible = True
                            NotesTextBox.ReadOnly = True
                            lvwMAIN.Visible = False
                            lvwSUBMAIN.Visible = False
                        Else
                            NotesTextBox.Visible = False
                            lvwMAIN.Visible = True
                            lvwSUBMAIN.Visible = True
                        End If
                    Else
                        NotesTextBox.Visible = False
                        lvwMAIN.Visible = True
                        lvwSUBMAIN.Visible = True
                    End If

                Else
                    ' With Flag 0 and the help box checked, the guide replaces the lists. Only
                    ' types "C" and "V" load a picture, so any other type shows the notes box with
                    ' whatever it already held.
                    If .Flag = 0 Then
                        If HelpShowCheck.Checked Then
                            Dim localFilename As String
                            localFilename = ""
                            If .ClassType = "C" Then
                                NotesTextBox.ReadOnly = False
                                localFilename = Settings.IconPath + "Std_1Page_Quick Guide.png"
                                Clipboard.SetImage(New System.Drawing.Bitmap(localFilename))
                                Dim format As DataFormats.Format = DataFormats.GetFormat(DataFormats.Bitmap)
                                NotesTextBox.Clear()

                                If NotesTextBox.CanPaste(format) Then
                                    NotesTextBox.Paste(format)
                                End If
                                Clipboard.Clear()
                            ElseIf .ClassType = "V" Then
                                NotesTextBox.ReadOnly = False
                                localFilename = Settings.IconPath + "Virtual_1Page_Quick Guide.png"
                                Clipboard.SetImage(New System.Drawing.Bitmap(localFilename))
                                Dim format As DataFormats.Format = DataFormats.GetFormat(DataFormats.Bitmap)
                                NotesTextBox.Clear()

                                If NotesTextBox.CanPaste(format) Then
                                    NotesTextBox.Paste(format)
                                End If
                                Clipboard.Clear()
                            End If
                            NotesTextBox.Visible = True
                            NotesTextBox.ReadOnly = True
                            lvwMAIN.Visible = False
                            lvwSUBMAIN.Visible = False
                        Else
                            NotesTextBox.Visible = False
                            lvwMAIN.Visible = True
                            lvwSUBMAIN.Visible = True
                        End If
                    Else
                        NotesTextBox.Visible = False
                        lvwMAIN.Visible = True
                        lvwSUBMAIN.Visible = True
                    End If
                    MergeButton.Enabled = False
                    MergeButton.Font = New Drawing.Font("Arial", 8, FontStyle.Regular)
                End If
            End With


            SetClipImagesToPointer()

            SetGuide()

        Catch ex As Exception
            WriteSupportLog("frmMain RefreshDisplay, " + ex.Message + ".." + ex.StackTrace.ToString)
            LogMessage("frmMain RefreshDisplay, ", ex, True)
        End Try
    End Sub


    Private Sub SetGuide()
        Try
            If Settings.ModuleType = "Class" Then
                treeController.setGuideLabel(tvwMAIN, RowHeightLabel)
            Else
                If Settings.ModuleType = "Session" Then
                    currentSession.setGuideLabel(tvwMAIN, RowHeightLabel)
                Else
                    currentSession.setGuideLabel(tvwMAIN, RowHeightLabel)
                End If
            End If
        Catch ex As Exception
            WriteSupportLog("frmMain SetGuide, " + ex.Message + ".." + ex.StackTrace.ToString)
            LogMessage("frmMain SetGuide, ", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the focused row's cells from the setColIdxOffSet(127) column to the
    ''' setColIdxOffSet(128) column into ClassInfo.ExtraKeys, starting at index 0. With no focused
    ''' item, the null reference is caught and logged, and ExtraKeys keeps its old values.
    ''' </summary>
    Private Sub SetClipImagesToPointer()
        Dim liItem As ListViewItem
        Dim intItemIdx As Integer

        Try
            With lvwMAIN
                If .Items.Count > 0 Then
                    liItem = .FocusedItem
                    Dim intColIdxResponses As Integer = ScanControl.setColIdxOffSet(127)
                    Dim intColIdxFormPg2 As Integer = ScanControl.setColIdxOffSet(128)
                    ' The guard checks only the first column, so a row that ends between the two
                    ' columns raises an error partway through. That error is caught and logged,
                    ' and the earlier entries are left already written.
                    If liItem.SubItems.Count > intColIdxResponses Then
                        intItemIdx = 0
                        For idx As Int16 = intColIdxResponses To intColIdxFormPg2
                            ClassInfo.ExtraKeys(intItemIdx) = liItem.SubItems(idx).Text.Trim
                            intItemIdx += 1
                        Next
                    End If
                End If
                liItem = Nothing
            End With

        Catch ex As Exception
            WriteSupportLog("frmMain SetClipImagesToPointer, " + ex.Message + ".." + ex.StackTrace.ToString)
            LogMessage("frmMain SetClipImagesToPointer, ", ex, True)
        End Try
    End Sub


    ''' <summary>
    ''' Works like SetClipImagesToPointer, but reads the columns one position earlier (offsets 126
    ''' and 127). Its log text is the same, so the logs cannot tell the two apart.
    ''' </summary>
    Private Sub SetClipImagesToPointerNEASEI()
        Dim liItem As ListViewItem
        Dim intItemIdx As Integer

        Try
            With lvwMAIN
                If .Items.Count > 0 Then
                    liItem = .FocusedItem
                    Dim intColIdxResponses As Integer = ScanControl.setColIdxOffSet(126)
                    Dim intColIdxFormPg2 As Integer = ScanControl.setColIdxOffSet(127)
                    If liItem.SubItems.Count > intColIdxResponses Then
                        intItemIdx = 0
                        For idx As Int16 = intColIdxResponses To intColIdxFormPg2
                            ClassInfo.ExtraKeys(intItemIdx) = liItem.SubItems(idx).Text.Trim
                            intItemIdx += 1
                        Next
                    End If
                End If
                liItem = Nothing
            End With

        Catch ex As Exception
            WriteSupportLog("frmMain SetClipImagesToPointer, " + ex.Message + ".." + ex.StackTrace.ToString)
            LogMessage("frmMain SetClipImagesToPointer, ", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' The loop runs once: column 36 of the focused row goes into ExtraKeys(1). There is no error
    ''' handler here, so a missing focused item or column reaches the caller.
    ''' </summary>
    Private Sub SetClipImagesToPointerSCAF()
        Dim liItem As ListViewItem
        Dim idx As Int16
        With lvwMAIN
            If .Items.Count > 0 Then
                liItem = .FocusedItem
                idx = 36
                Do While idx <= 36
                    ClassInfo.ExtraKeys(idx - 35) = liItem.SubItems(idx).Text.Trim
                    idx += 1
                Loop
                liItem = Nothing
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets the width of the two image columns and whether page viewing is available, based on the
    ''' scanner model in the INI file. The column indexes come from setColIdxOffSet(127) and (128).
    ''' </summary>
    Public Sub SetImageFeature()
        Dim intImgColIdx1 As Integer = 0
        Dim intImgColIdx2 As Integer = 0
        Try
            intImgColIdx1 = ScanControl.setColIdxOffSet(127)
            intImgColIdx2 = ScanControl.setColIdxOffSet(128)
            With lvwMAIN.Columns

                If ReadIni("SCANNER", "Model") = "iNSIGHT 20" Or ReadIni("SCANNER", "Model") = "iNSIGHT 4ES" Then
                    btnPAGEVIEW.Enabled = True
                    ShowImageMenuItem.Enabled = True

                    ' In debug mode a column that is not yet marked stays hidden. In any other
                    ' case the column takes its width from Answers.Codes at the same index and is
                    ' marked, so once marked it stays visible in debug mode as well.
                    If IsDebugMode = True And Answers.IsMarked(intImgColIdx1) = False Then
                        .Item(intImgColIdx1).Width = 0
                    Else
                        .Item(intImgColIdx1).Width = Answers.Codes(intImgColIdx1)
                        Answers.IsMarked(intImgColIdx1) = True
                    End If

                    If IsDebugMode = True And Answers.IsMarked(intImgColIdx2) = False Then
                        .Item(intImgColIdx2).Width = 0
                    Else
                        .Item(intImgColIdx2).Width = Answers.Codes(intImgColIdx2)
                        Answers.IsMarked(intImgColIdx2) = True
                    End If
                Else
                    ' For other models both image columns are hidden. The marks are cleared at
                    ' offsets 125 and 126, which are different indexes from the two columns whose
                    ' widths are set.
                    .Item(intImgColIdx1).Width = 0
                    .Item(intImgColIdx2).Width = 0
                    Answers.IsMarked(ScanControl.setColIdxOffSet(125)) = False
                    Answers.IsMarked(ScanControl.setColIdxOffSet(126)) = False

                    ' The two document models still allow page viewing even though the image
                    ' columns are hidden.
                    If ReadIni("SCANNER", "Model") = "Document - Import" Or ReadIni("SCANNER", "Model") = "Document - Scan" Then
                        btnPAGEVIEW.Enabled = True
                        ShowImageMenuItem.Enabled = True
                    Else
                        btnPAGEVIEW.Enabled = False
                        ShowImageMenuItem.Enabled = False
                    End If
                End If
            End With
        Catch ex As Exception
            WriteSupportLog("frmMain SetImageFeature, " + ex.Message + ".." + ex.StackTrace.ToString)
            LogMessage("frmMain SetImageFeature, ", ex, True)
        End Try
    End Sub


    ''' <summary>
    ''' Builds tbrMAIN from the PTOOLBAR rows for the module, ordered by orderindex and then
    ''' grouporderindex. Each drop-down button gets a context menu filled from the PMNUDROPDOWN rows
    ''' for its toolbar id. A separator and an Exit button are always added last. Each call appends
    ''' buttons and adds another ButtonClick handler, so calling it twice would double the buttons
    ''' and run tbrMAIN_ButtonClick twice per click.
    ''' </summary>
    Private Sub LoadMenuToolbarButton()
        Dim DManagerRs As Recordset = New Recordset
        Dim DMenuRs As Recordset
        Dim strSQL As String = ""
        Dim currentMnuDropdown As New System.Windows.Forms.ContextMenu
        Dim currentTbButton As System.Windows.Forms.ToolBarButton
        Dim toolbarid As Integer = 0

        Try

            'Loading tbrMAIN buttons
            strSQL = "SELECT * FROM PTOOLBAR WHERE moduleid in ('" & Replace(Settings.ModuleCode, "'", "''") & "') ORDER BY orderindex,grouporderindex "
            If RunConfigQuery(DManagerRs, strSQL) Then
                Do While Not DManagerRs.EOF
                    currentTbButton = New System.Windows.Forms.ToolBarButton

                    currentTbButton.Name = DManagerRs.Fields("tbname").Value.ToString
                    currentTbButton.Text = DManagerRs.Fields("tbtext").Value.ToString
                    currentTbButton.Visible = Convert.ToBoolean(DManagerRs.Fields("visible").Value)
                    ' The stored tbstyle must be a ToolBarButtonStyle number. The drop-down test
                    ' below relies on it.
                    currentTbButton.Style = CInt(DManagerRs.Fields("tbstyle").Value)
                    currentTbButton.ImageIndex = Val(DManagerRs.Fields("imageindex").Value.ToString)
                    ' ShowHideMenuItems reads this Tag back through Val to find the button's menu
                    ' rows.
                    currentTbButton.Tag = DManagerRs.Fields("toolbarid").Value.ToString
                    currentTbButton.Enabled = Convert.ToBoolean(DManagerRs.Fields("enabled").Value)
                    currentTbButton.ToolTipText = DManagerRs.Fields("ToolTipText").Value.ToString

                    If currentTbButton.Style = ToolBarButtonStyle.DropDownButton Then
                        toolbarid = Val(DManagerRs.Fields("toolbarid").Value.ToString)
                        strSQL = "SELECT * FROM PMNUDROPDOWN WHERE moduleid = '" & Replace(Settings.ModuleCode, "'", "''") & "' AND toolbarid = " & toolbarid & " ORDER BY orderindex "
                        DMenuRs = New Recordset
                        currentMnuDropdown = New System.Windows.Forms.ContextMenu
                        If RunConfigQuery(DMenuRs, strSQL) Then
                            Dim currentMenuItem As MenuItem
                            Do While Not DMenuRs.EOF
                                currentMenuItem = New MenuItem
                                ' The name and the Tag both come from mnuitemname, so
                                ' ShowHideMenuItems and menuItem_Click can identify the item by
                                ' that value.
                                currentMenuItem.Name = DMenuRs.Fields("mnuitemname").Value.ToString
                                currentMenuItem.Text = DMenuRs.Fields("itemtext").Value.ToString
                                currentMenuItem.Visible = CBool(DMenuRs.Fields("visible").Value)
                                currentMenuItem.Index = Val(DMenuRs.Fields("orderindex").Value.ToString)
                                currentMenuItem.Enabled = CBool(DMenuRs.Fields("enabled").Value)
                                currentMenuItem.Tag = DMenuRs.Fields("mnuitemname").Value
                                AddHandler currentMenuItem.Click, AddressOf menuItem_Click 'add the handler
                                currentMnuDropdown.MenuItems.Add(currentMenuItem)
                                DMenuRs.MoveNext()
                            Loop
                        End If
                        ' A drop-down button gets a new menu even when its query fails, which
                        ' leaves it with an empty menu.
                        currentTbButton.DropDownMenu = currentMnuDropdown
                        If DMenuRs IsNot Nothing Then
                            DMenuRs.Close()
                            DMenuRs = Nothing
                        End If
                    End If
                    Me.tbrMAIN.Buttons.Add(currentTbButton)
                    DManagerRs.MoveNext()
                Loop
            End If

            ' The separator and Exit button do not come from PTOOLBAR, so they are added in every
            ' module even when the toolbar query returns no rows.
            currentTbButton = New System.Windows.Forms.ToolBarButton
            currentTbButton.Name = "ExitSeparator"
            currentTbButton.Text = "-"
            currentTbButton.Visible = True
            currentTbButton.Style = ToolBarButtonStyle.Separator
            currentTbButton.Tag = "-"
            currentTbButton.Enabled = True
            Me.tbrMAIN.Buttons.Add(currentTbButton)

            currentTbButton = New System.Windows.Forms.ToolBarButton
            currentTbButton.Name = "ExitToolbarButton"
            currentTbButton.Text = "Exit"
            currentTbButton.Visible = True
            currentTbButton.Style = ToolBarButtonStyle.PushButton
            currentTbButton.ImageIndex = ExitButtonImageIndex
            currentTbButton.Tag = "Exit"
            currentTbButton.Enabled = True
            Me.tbrMAIN.Buttons.Add(currentTbButton)

            AddHandler tbrMAIN.ButtonClick, AddressOf tbrMAIN_ButtonClick 'add the handler

            DManagerRs.Close()
            DManagerRs = Nothing

        Catch ex As Exception
            WriteSupportLog("frmMain LoadMenuToolbarButton, " + ex.Message + ".." + ex.StackTrace.ToString)
            LogMessage("frmMain LoadMenuToolbarButton, ", ex, True)
        End Try

    End Sub

End Class
