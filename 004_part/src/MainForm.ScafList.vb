' Fills and sizes the main form's scaffold list view and session tree from the ADODB database, and
' copies selected rows to the clipboard. LoadLVHeaderSCAF lays out 26 columns and records their
' widths in Answers.Codes and Answers.IsMarked. AdjustColumnWidthSCAF and ResetColumnWidthSCAF
' later read those widths to show or hide columns by ClassInfo.Level. LoadLVDataSCAF fills rows
' from SCANDATA for ClassInfo.SSID in the same column order, then RefreshDisplaySCAF copies the
' focused row into ClassInfo and the status bar. The header must be laid out before data is loaded
' or widths adjusted, since those routines index columns up to 25. LoadLVData and ResetColumnWidth
' hand their work to treeController or currentSession according to Settings.ModuleType.
Imports System.IO
Imports ADODB

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "LEGACY CODE SCAFFOLD LIST ITEMS FUNCTIONS"

    ''' <summary>
    ''' The column order here is what LoadLVDataSCAF and CopyDataToClipboard rely on: 0 holds the
    ''' item text, 1 S/No., 2 Form No., 3 a hidden index column, 4 the scan date, 5 to 24 the twenty
    ''' responses, and 25 the hidden RecNo.
    ''' </summary>
    Private Sub LoadLVHeaderSCAF()
        Dim axCols As System.Windows.Forms.ListView.ColumnHeaderCollection

        lvwMAIN.Visible = False

        columnSorter = New ListViewColumnSorter

        lvwMAIN.ListViewItemSorter = columnSorter

        axCols = lvwMAIN.Columns

        axCols.Clear()

        ' Zero-width columns stay in the collection so that subitem indexes line up, but they are
        ' not visible.
        axCols.Add("-", 0, HorizontalAlignment.Left)
        '------------------------------------------------------------------
        axCols.Add("  S/No.", 68, HorizontalAlignment.Left)
        axCols.Add("Form No.", 68, HorizontalAlignment.Left)
        axCols.Add("-", 0, HorizontalAlignment.Left)
        axCols.Add("Date Scanned", 162, HorizontalAlignment.Center)
        '------------------------------------------------------------------
        axCols.Add("Proj No.", 68, HorizontalAlignment.Left)
        axCols.Add("Request Date", 120, HorizontalAlignment.Center)
        axCols.Add("Trade-DORTAVAN", 120, HorizontalAlignment.Center)
        axCols.Add("Trade-Contractors", 150, HorizontalAlignment.Center)
        axCols.Add("Zone", 90, HorizontalAlignment.Center)
        axCols.Add("Request for", 150, HorizontalAlignment.Center)
        axCols.Add("Type of Work", 150, HorizontalAlignment.Center)
        axCols.Add("Type of Phase", 150, HorizontalAlignment.Center)
        axCols.Add("Rework Type", 150, HorizontalAlignment.Center)
        axCols.Add("Rework Caused by DORTAVAN", 200, HorizontalAlignment.Center)
        axCols.Add("Contractors", 150, HorizontalAlignment.Center)
        axCols.Add("MTO Request Date", 150, HorizontalAlignment.Center)
        axCols.Add("Estimated Planks", 150, HorizontalAlignment.Center)
        axCols.Add("Estimated Toe board", 150, HorizontalAlignment.Center)
        axCols.Add("Materials by Contractors", 180, HorizontalAlignment.Center)
        axCols.Add("Scaffold done by Contractors", 220, HorizontalAlignment.Center)
        axCols.Add("Type of Scaffold", 150, HorizontalAlignment.Center)
        axCols.Add("Excess Planks", 150, HorizontalAlignment.Center)
        axCols.Add("Excess Toe Board", 150, HorizontalAlignment.Center)
        axCols.Add("Completion Date", 150, HorizontalAlignment.Center)

        axCols.Add("RecNo", 0, HorizontalAlignment.Left)

        '----------------------------- set last saved
        With Answers
            ' Saves every column's starting width in Answers.Codes and marks it shown, so both
            ' arrays need at least 26 slots. The adjust and reset routines restore widths from
            ' here, so columns 0, 3 and 25 come back at width 0.
            For nIndex As Short = 0 To lvwMAIN.Columns.Count - 1
                .Codes(nIndex) = lvwMAIN.Columns.Item(nIndex).Width
                .IsMarked(nIndex) = True
            Next
        End With

        lvwMAIN.Visible = True
    End Sub
    ''' <summary>
    ''' Rebuilds the session tree as one SESSION root whose children are TSESSION rows, and empties
    ''' the list view so no rows from a former session remain.
    ''' </summary>
    Private Sub LoadTVWContentSCAF()
        Dim rs As Recordset = New Recordset
        Dim cc As String = ""

        lvwMAIN.Items.Clear()

        columnSorter = New ListViewColumnSorter

        lvwMAIN.ListViewItemSorter = columnSorter

        '--------------------------------------------
        With tvwMAIN
            .Visible = False

            With .Nodes
                .Clear()
                .Add(New TreeNode("SESSION", 2, 2))

                .Item(0).ForeColor = Color.BlueViolet
            End With

            .Visible = True
        End With
        '--------------------------------------------

        For nIndex As Integer = 0 To tvwMAIN.Nodes.Count - 1
            ' The tree has just one root at this point, so this runs once with nIndex 0 and
            ' queries TSESSION once.
            rs = New Recordset

            ' Categories other than A and S see only sessions whose UserID matches the login user,
            ' with single quotes doubled to fit inside the SQL string literal. Categories A and S
            ' see every session.
            If Settings.UserCategory <> "A" And Settings.UserCategory <> "S" Then
                cc = "SELECT SSID,Description,Location,UserID " & _
                                     "FROM TSESSION WHERE UserID = '" & Replace(Settings.LoginUser, "'", "''") & "' " & _
                                     "ORDER BY SSID"
            Else
                cc = "SELECT SSID,Description,Location,UserID " & _
                                    "FROM TSESSION " & _
                                    "ORDER BY SSID"
            End If

            If RunQuery(rs, cc) Then
                Do Until rs.EOF
                    With tvwMAIN.Nodes(nIndex).Nodes

                        If Settings.UserCategory <> "A" And Settings.UserCategory <> "S" Then
                            ' SSIDs up to 999 are padded to three digits, so SSID 5 with
                            ' description D and location L shows as 005-D-L. Larger ones print as
                            ' stored, for example 1200-D-L.
                            If Val(rs.Fields(0).Value) <= 999 Then
                                Call .Add(New TreeNode(Format(rs.Fields(0).Value, "000") & _
                                                       "-" & rs.Fields(1).Value & _
                                                       "-" & rs.Fields(2).Value, 0, 1))
                            Else
                                Call .Add(New TreeNode(rs.Fields(0).Value & _
                                                      "-" & rs.Fields(1).Value & _
                                                      "-" & rs.Fields(2).Value, 0, 1))
                            End If
                        Else
                            ' Users of category A or S also see the owning UserID in brackets, for
                            ' example 005-D-L [U].
                            If Val(rs.Fields(0).Value) <= 999 Then
                                Call .Add(New TreeNode(Format(rs.Fields(0).Value, "000") & _
                                                                   "-" & rs.Fields(1).Value & _
                                                                   "-" & rs.Fields(2).Value & " [" & _
                                                                   rs.Fields(3).Value & "]", 0, 1))
                            Else
                                Call .Add(New TreeNode(rs.Fields(0).Value & _
                                                                   "-" & rs.Fields(1).Value & _
                                                                   "-" & rs.Fields(2).Value & " [" & _
                                                                   rs.Fields(3).Value & "]", 0, 1))
                            End If
                        End If

                        ' Scrolling to the newest node also expands the root, so each session
                        ' appears under SESSION.
                        .Item(.Count - 1).EnsureVisible()
                    End With

                    rs.MoveNext()
                Loop
            End If

            rs.Close()
        Next

        rs = Nothing
    End Sub
    ''' <summary>
    ''' Shows the session in panel 0 and copies the focused row into ClassInfo: SubItems(1), the
    ''' S/No., goes to Notes; SubItems(2), the Form No., goes to Term; the item text goes to
    ''' ClassName; and the row count goes to Seq. It relies on some row having focus whenever the
    ''' list has rows, which LoadLVDataSCAF arranges on row 0.
    ''' </summary>
    Private Sub RefreshDisplaySCAF()
        With ClassInfo
            stbMAIN.Panels(0).Text = ""
            ' An SSID of 0 or less leaves panel 0 blank, while SSID 12 shows as 012.
            If .SSID > 0 Then
                stbMAIN.Panels(0).Text = " SESSION : " & Format(.SSID, "000") & " - " & .ClassSuffix & " - " & .Target
            End If

            ' These defaults remain when the list is empty and are overwritten below when rows
            ' exist.
            stbMAIN.Panels(1).Text = "S/No. : "
            stbMAIN.Panels(2).Text = "Record Count : 0"

            If lvwMAIN.Items.Count > 0 Then
                .Notes = lvwMAIN.FocusedItem.SubItems(1).Text
                .Term = lvwMAIN.FocusedItem.SubItems(2).Text
                .ClassName = lvwMAIN.FocusedItem.Text
                .Seq = lvwMAIN.Items.Count

                stbMAIN.Panels(1).Text = "S/No. : " & .Notes & "-Form No. : " & .Term
                stbMAIN.Panels(2).Text = "Record Count : " & lvwMAIN.Items.Count
            End If
        End With
    End Sub
    ''' <summary>
    ''' Columns 0 to 4 keep their saved width only if they are still marked. The level columns from
    ''' 5 onward show only up to ClassInfo.Level.
    ''' </summary>
    Private Sub AdjustColumnWidthSCAF()
        Dim axCols As System.Windows.Forms.ListView.ColumnHeaderCollection

        lvwMAIN.Visible = False

        axCols = lvwMAIN.Columns

        With Answers
            'auto adjust to set columns width to be displayed
            For nIndex As Short = 0 To 4
                axCols.Item(nIndex).Width = 0

                If .IsMarked(nIndex) Then
                    axCols.Item(nIndex).Width = .Codes(nIndex)

                End If
            Next

            ' Column nIndex + 4 maps level 1 to column 5. With Level 3, columns 5, 6 and 7 get
            ' their saved widths, and later columns up to 4 + HeaderCount are hidden and unmarked.
            ' A HeaderCount above 21 would reach past column 25.
            For nIndex As Short = 1 To Settings.HeaderCount
                axCols.Item(nIndex + 4).Width = 0
                .IsMarked(nIndex + 4) = False

                If nIndex <= ClassInfo.Level Then
                    axCols.Item(nIndex + 4).Width = .Codes(nIndex + 4)
                    .IsMarked(nIndex + 4) = True
                End If
            Next
        End With

        axCols = Nothing

        lvwMAIN.Visible = True
    End Sub

    ''' <summary>
    ''' Loads every SCANDATA row of the current session in SNo order into the list, one item per row
    ''' with subitems in the order set by LoadLVHeaderSCAF. It then selects the first row and
    ''' refreshes the status bar.
    ''' </summary>
    Private Sub LoadLVDataSCAF()
        Dim rsTemp As New Recordset

        ' ClassInfo.SSID is the session ID and is concatenated unquoted, so it must be numeric.
        Dim sSQL As String = "SELECT * FROM SCANDATA WHERE SSID = " & ClassInfo.SSID & " ORDER BY SNo"
        Dim saResponse() As String

        lvwMAIN.Visible = False

        With lvwMAIN.Items
            .Clear()

            columnSorter = New ListViewColumnSorter

            lvwMAIN.ListViewItemSorter = columnSorter

            ' The list is shown again before rows are added, so rows are drawn as they load.
            lvwMAIN.Visible = True

            ' The recordset stays open until after RefreshDisplaySCAF has run at the end.
            rsTemp.Open(sSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            If rsTemp.EOF = False Then
                Do While rsTemp.EOF = False
                    ' The item text has two lines: year and session, then the serial number. For
                    ' example, SSID 7 and SNo 42 give the year followed by -007, a line break, and
                    ' S/No.000042.
                    Call .Add(rsTemp.Fields("Yr").Value & "-" & _
                              Format(rsTemp.Fields("SSID").Value, "000") & vbCrLf & _
                              "S/No." & Format(rsTemp.Fields("SNo").Value, "000000"), 0)

                    With .Item(.Count - 1).SubItems

                        ' Subitem 1, the S/No. column, repeats the six-digit serial number that
                        ' RefreshDisplaySCAF reads back.
                        Call .Add(Format(rsTemp.Fields("SNo").Value, "000000") & "")

                        If IsDBNull(rsTemp.Fields("FormNo").Value) = False Or Trim(rsTemp.Fields("FormNo").Value & "") <> "" Then
                            .Add(rsTemp.Fields("FormNo").Value & "")
                        Else
                            ' This branch is reached only when FormNo is null, which shows 0. An
                            ' empty stored string stays empty.
                            .Add(0)
                        End If

                        If IsDBNull(rsTemp.Fields("IndexNo").Value) = False Or Trim(rsTemp.Fields("IndexNo").Value & "") <> "" Then
                            .Add(rsTemp.Fields("IndexNo").Value & "")
                        Else
                            .Add("")
                        End If

                        ' Subitem 4 shows the scan time as day/month/year with a 24-hour clock.
                        Call .Add(Format(rsTemp.Fields("DateScanned").Value, "dd/MM/yyyy HH:mm:ss") & "")

                        '------------------------ responses
                        If IsDBNull(rsTemp.Fields("Responses").Value) = False Or Trim(rsTemp.Fields("Responses").Value & "") <> "" Then
                            ' Expects 20 pipe-separated fields. Missing fields are added as
                            ' blanks, and fields past the twentieth are dropped.
                            saResponse = Split(rsTemp.Fields("Responses").Value, "|", -1, CompareMethod.Text) 'responses, separated by |

                            'insert responses into listview subitems
                            For nIndex As Short = 0 To 19
                                ' A stored value such as a|b|c fills columns 5, 6 and 7 and leaves
                                ' 8 to 24 blank, which keeps RecNo at column 25.
                                If nIndex <= UBound(saResponse) Then
                                    Call .Add(saResponse(nIndex) & "")
                                Else
                                    Call .Add("")
                                End If
                            Next
                        Else
                            'assign blanks to listview subitems
                            For nIndex As Short = 0 To 19
                                ' A null Responses value still adds twenty blanks, so RecNo stays
                                ' at column 25.
                                Call .Add("")
                            Next
                        End If

                        ' Subitem 25 holds the record number in the hidden RecNo column.
                        Call .Add(rsTemp.Fields("RecNo").Value)
                    End With

                    rsTemp.MoveNext()
                Loop

                ' Selecting and focusing row 0 gives RefreshDisplaySCAF a FocusedItem to read.
                .Item(0).Selected = True
                .Item(0).Focused = True

                SetColorView()
            Else
                ' With no rows, the row-related ClassInfo fields are cleared so that later code
                ' does not act on values from a former row.
                With ClassInfo
                    .Notes = ""
                    .Term = ""
                    .Caption = ""
                    .ClassName = ""
                    .Seq = 0

                    .ExtraKeys(0) = ""
                    .Options(0) = ""
                    .Options(1) = ""
                    .Options(2) = ""
                    .Options(3) = ""
                    .Options(4) = ""
                End With
            End If
        End With

        ' This runs in both cases, so the status bar shows a count of 0 for an empty session.
        Call RefreshDisplaySCAF()

        Call rsTemp.Close()

        rsTemp = Nothing
    End Sub
    ''' <summary>
    ''' Unlike AdjustColumnWidthSCAF, this marks columns 0 to 4 again and restores their saved
    ''' widths whatever was hidden before. It then applies the same level rule to columns 5 onward.
    ''' </summary>
    Private Sub ResetColumnWidthSCAF()
        Dim axCols As System.Windows.Forms.ListView.ColumnHeaderCollection
        lvwMAIN.Visible = False

        axCols = lvwMAIN.Columns

        With Answers
            '------------- auto adjust to set columns width to be displayed
            For nIndex As Short = 0 To 4
                axCols.Item(nIndex).Width = .Codes(nIndex)
                .IsMarked(nIndex) = True
            Next

            For nIndex As Short = 1 To Settings.HeaderCount
                If nIndex <= ClassInfo.Level Then
                    axCols.Item(nIndex + 4).Width = .Codes(nIndex + 4)
                    .IsMarked(nIndex + 4) = True
                Else
                    axCols.Item(nIndex + 4).Width = 0
                    .IsMarked(nIndex + 4) = False
                End If
            Next

            ' Only under one application title does the RecNo column 25 keep its saved width;
            ' under any other title it is hidden and unmarked.
            If Settings.AppTitle <> "iNSIGHT 20" Then
                axCols.Item(25).Width = 0
                .IsMarked(25) = False
            End If
        End With

        axCols = Nothing

        lvwMAIN.Visible = True
    End Sub
    ''' <summary>
    ''' Hands the column reset to the module object named by Settings.ModuleType after trimming it.
    ''' Any other value resets nothing.
    ''' </summary>
    Public Sub ResetColumnWidth()
        'clear all Columns widths

        Try
            lvwMAIN.Visible = False
            lvwSUBMAIN.Visible = False

            ' The inner Try logs a failure from the module object and carries on, so both lists
            ' are made visible again.
            Try 'get the number of Columns
                If Settings.ModuleType.Trim = "Class" Then
                    treeController.ResetColumnWidth(Me)
                ElseIf Settings.ModuleType.Trim = "Session" Then
                    currentSession.ResetColumnWidth(Me)
                End If
            Catch ex As Exception
                WriteSupportLog("Reset column width error.." + ex.Message + ".." + ex.StackTrace)

                LogMessage("Reset column width error..", ex, True)
            End Try

            lvwMAIN.Visible = True
            lvwSUBMAIN.Visible = True 'display this screen anyway
        Catch ex As Exception
            WriteSupportLog("frmMain ResetColumnWidth, " + ex.Message + ".." + ex.StackTrace.ToString)

            LogMessage("frmMain ResetColumnWidth, ", ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike ResetColumnWidth, ModuleType is compared here without trimming, so a value with
    ''' spaces around Class is loaded through currentSession.
    ''' </summary>
    Public Sub LoadLVData()
        Try
            ' Any AppName other than "Class" loads through currentSession. The year is set
            ' before loading.
            If Settings.ModuleType = "Class" Then
                treeController.sYear = cboYEAR.Text
                treeController.loadLVData(Me)
            ElseIf Settings.ModuleType = "Session" Then
                currentSession.sYear = cboYEAR.Text
                currentSession.loadLVData(Me)
            Else
                currentSession.sYear = cboYEAR.Text
                currentSession.loadLVData(Me)
            End If
        Catch ex As Exception
            WriteSupportLog("frmMain LoadLVData, " + ex.Message + ".." + ex.StackTrace.ToString)

            LogMessage("frmMain LoadLVData, ", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Fills RowComboBox and ColumnComboBox from the CODES table sorted by description. Each list
    ''' is led by a 0 - ALL entry and is left on that entry.
    ''' </summary>
    Private Sub LoadCBFilterLists()
        Dim rsTemp As Recordset = New Recordset                         ' Recordset for CODES table
        Dim aCB() As Object = {RowComboBox, ColumnComboBox}
        Dim sCode As String = " - "

        Try
            ' If the query fails, both lists keep their old entries.
            If RunQuery(rsTemp, "SELECT * FROM CODES ORDER BY Description") Then
                For nIndex As Short = 0 To 1
                    Call aCB(nIndex).Items.Clear()
                    Call aCB(nIndex).Items.Add("0  - ALL")
                Next

                Do Until rsTemp.EOF     ' Loop through CODES table
                    sCode = " - "

                    ' A one-character code gets an extra space so that entries line up, for
                    ' example 5  - Name against 12 - Name.
                    If rsTemp.Fields("CodeNo").Value.ToString.Trim.Length = 1 Then sCode = "  - "

                    ' CodeType picks the list: 1 goes to RowComboBox and 2 to ColumnComboBox. Any
                    ' other type gives a bad index, which the Catch logs, leaving the lists partly
                    ' filled.
                    Call aCB(rsTemp.Fields("CodeType").Value - 1).items.Add(rsTemp.Fields("CodeNo").Value & sCode & rsTemp.Fields("Description").Value)

                    rsTemp.MoveNext()

                Loop

                For nIndex As Short = 0 To 1
                    aCB(nIndex).SelectedIndex = 0
                Next
            End If

            rsTemp.Close()          ' Close and remove CODES recordset
            rsTemp = Nothing
        Catch ex As Exception
            ' Closes the recordset only if it is still open, since the error may have come before
            ' it was opened or after it was closed.
            If rsTemp IsNot Nothing AndAlso rsTemp.State = ObjectStateEnum.adStateOpen Then rsTemp.Close()

            WriteSupportLog("frmMain LoadCBFilterLists, " + ex.Message + ".." + ex.StackTrace.ToString)

            LogMessage("frmMain LoadCBFilterLists, ", ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Resets the copy state and builds the keys that describe the copied record. It then writes
    ''' the selected rows to a temporary work file and moves that text onto the clipboard before
    ''' deleting the file.
    ''' </summary>
    Private Sub CopyDataToClipboard()
        Dim gtextbox As New RichTextBox 'textbox to copy the text to the clipboard
        Dim fs2 As StreamWriter
        Dim s As String = Settings.TempFolder & "DSWORK.$$$"
        Dim rowread As String = ""

        ' hasCopyData, copiedRecordKey and copiedLength start cleared, so an empty list leaves
        ' them at False, empty and 0.
        hasCopyData = False

        copiedRecordKey = ""
        copiedLength = 0
        copyProjectNo = ClassInfo.LevelCode

        copyFormNo = ClassInfo.StdSuffix

        ' Type C keys on StdSuffix, while types V and S key on SSID. Any other type keeps the
        ' previous copyKey.
        If ClassInfo.ClassType = "C" Then
            copyKey = ClassInfo.SubjectCode & "|" & ClassInfo.LevelCode & "|" & ClassInfo.StdSuffix
        Else
            If ClassInfo.ClassType = "V" Or ClassInfo.ClassType = "S" Then
                copyKey = ClassInfo.SubjectCode & "|" & ClassInfo.LevelCode & "|" & ClassInfo.SSID
            End If
        End If

        If lvwMAIN.Items.Count > 0 Then
            ' The session number is padded to three digits, e.g. SSID 7 ends the key with "007".
            copiedRecordKey = ClassInfo.SubjectCode.ToString & ClassInfo.LevelCode & ClassInfo.StdSuffix & Format(Val(ClassInfo.SSID), "000")

            ' This is set whenever the list has rows, even if none is selected.
            hasCopyData = True

            'write the selected lines to the work file
            fs2 = File.CreateText(s)

            With fs2
                For nIndex As Integer = 0 To lvwMAIN.Items.Count - 1
                    rowread = ""

                    If lvwMAIN.Items(nIndex).Selected Then
                        ' Each row starts at subitem 3, so the item text, S/No. and Form No. are
                        ' left out. Every cell, including the last, is trimmed and followed by a
                        ' tab.
                        For nIdx As Integer = 3 To lvwMAIN.Columns.Count - 1
                            rowread = rowread + lvwMAIN.Items(nIndex).SubItems(nIdx).Text.Trim + vbTab

                        Next

                        Call .WriteLine(rowread)
                    End If
                Next
            End With

            Call fs2.Close()
        End If

        fs2 = Nothing

        'alternative way since export to clipboard does not work
        My.Computer.Clipboard.Clear()

        If File.Exists(s) Then
            ' The rich text box loads and selects the file's text, but the clipboard text is built
            ' from the file itself.
            gtextbox.LoadFile(s, RichTextBoxStreamType.PlainText)

            gtextbox.SelectAll()

            ' The length counts the line breaks between rows as well as the cell text. The
            ' clipboard gets the rows as the Windows rich text box copies them: each one, the last
            ' too, ends in CR LF (Mono's box drops the last break and copies LF alone).
            copiedLength = File.ReadAllText(s).Replace(vbCr, "").Length
            ' Line breaks become CR LF whatever the file held. One row with cells X and Y gives X,
            ' tab, Y, tab, CR LF, and copiedLength above counts that row as 5 characters.
            My.Computer.Clipboard.SetText(File.ReadAllText(s).Replace(vbCr, "").Replace(vbLf, vbCrLf))

            ' The work file is removed so that the next copy starts without it.
            File.Delete(s)
        End If

        gtextbox = Nothing
    End Sub
#End Region

End Class
