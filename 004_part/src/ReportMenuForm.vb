' Lists the reports available to the current module in a checkbox grid and starts generation of a
' selected one. On load, LoadGVRptTitles fills SectionGrid from RPTCTRL joined to PMODULERPT,
' filtering rows by MainModule.ClassInfo and the scanner model in the INI file, and fonts are then
' sized from MainModule.Settings.Retries. Row 0 of the grid is a Select All row; column 0 selects
' a report and column 4 is the flag later passed as printPreview, and the CellValueChanged and
' dirty-state handlers keep the two columns consistent. Print checks for Excel through
' ExcelHelper, then PrintStart hands column 3 of the chosen row to SessionController or
' ClassTreeController depending on Settings.ModuleType.
Imports ADODB

Public Class ReportMenuForm
    ''' <summary>
    ''' Used both to filter the by-level reports through LoadClassList and to generate reports when
    ''' the module type is not Session; ofmRptMenu is set to this form before each generateRpt call.
    ''' </summary>
    Friend WithEvents ClassReport As ClassTreeController = New ClassTreeController()
    ''' <summary>
    ''' Generates reports only in Session modules; ReportForm is pointed at this form just before
    ''' each generateRpt call.
    ''' </summary>
    Friend WithEvents SectionReport As SessionController = New SessionController()
    ''' <summary>
    ''' Copy of Settings.Retries, read only to pick the font tier in Load.
    ''' </summary>
    Dim ClassNo As Integer

    Private Sub frmRptMenu_Load(sender As Object, e As EventArgs) Handles Me.Load

        MainModule.WriteDebugLog("FR~ " & MainModule.ClassInfo.SubjectCode & " L" & MainModule.ClassInfo.LevelCode & " Class:" & MainModule.ClassInfo.StdSuffix & " " & MainModule.ClassInfo.ClassSuffix & "   ~")
        ' The grid is filled first because the styling loop below indexes its rows.
        LoadGVRptTitles()
        ClassNo = MainModule.Settings.Retries

        ' Higher values get smaller fonts: 120 gives grid 12 and buttons 10, 150 gives 10 and 8,
        ' 200 gives 9 and 7, and anything up to 100 falls to the Else with 13 and 11.
        If ClassNo >= 101 And ClassNo < 140 Then
            SectionGrid.Font = New System.Drawing.Font("Calibri", 12.0)
            SelectAllButton.Font = New Font("Calibri", 10, FontStyle.Bold)
            UncheckAllButton.Font = New Font("Calibri", 10, FontStyle.Bold)
            OpenFolderButton.Font = New Font("Calibri", 10, FontStyle.Bold)
            PrintButton.Font = New Font("Calibri", 10, FontStyle.Bold)
        ElseIf ClassNo >= 140 And ClassNo < 155 Then
            SectionGrid.Font = New System.Drawing.Font("Calibri", 10.0)
            SelectAllButton.Font = New Font("Calibri", 8, FontStyle.Bold)
            UncheckAllButton.Font = New Font("Calibri", 8, FontStyle.Bold)
            OpenFolderButton.Font = New Font("Calibri", 8, FontStyle.Bold)
            PrintButton.Font = New Font("Calibri", 8, FontStyle.Bold)
        ElseIf ClassNo >= 155 Then
            SectionGrid.Font = New System.Drawing.Font("Calibri", 9.0)
            SelectAllButton.Font = New Font("Calibri", 7, FontStyle.Bold)
            UncheckAllButton.Font = New Font("Calibri", 7, FontStyle.Bold)
            OpenFolderButton.Font = New Font("Calibri", 7, FontStyle.Bold)
            PrintButton.Font = New Font("Calibri", 7, FontStyle.Bold)
        Else
            SectionGrid.Font = New System.Drawing.Font("Calibri", 13.0)
            SelectAllButton.Font = New Font("Calibri", 11, FontStyle.Bold)
            UncheckAllButton.Font = New Font("Calibri", 11, FontStyle.Bold)
            OpenFolderButton.Font = New Font("Calibri", 11, FontStyle.Bold)
            PrintButton.Font = New Font("Calibri", 11, FontStyle.Bold)
        End If

        ' Shades the check cell of rows 0 to 4, starting with the Select All row added by
        ' LoadGVRptTitles.
        For Row As Int16 = 0 To 4
            SectionGrid(Row, 0).Style.BackColor = Color.Gray
        Next

        MainModule.WriteDebugLog("")

    End Sub

    Private Sub frmRptMenu_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        Try
            MainModule.WriteDebugLog("frmRptMenu_FormClosed ")
            Me.Dispose()
        Catch ex As Exception
            MainModule.LogMessage("frmRptMenu_FormClosed: EXERROR:  ")
            MainModule.LogMessage("", ex, True)
        End Try

    End Sub

    Private Sub btnPRINT_Click(sender As Object, e As EventArgs) Handles PrintButton.Click

        Dim msExcel As New ExcelHelper

        Try
            MainModule.WriteDebugLog("+FR:btnPRINT_Click~")
            ' PrintStart runs only when ExcelAppsExist reports true; otherwise the user is told
            ' and nothing is generated.
            If msExcel.ExcelAppsExist() = True Then
                ' This inner Try shows generation errors to the user in a message box, while the
                ' outer one only writes them to the logs.
                Try
                    msExcel = Nothing
                    MainModule.WriteDebugLog("+FR:PrintStart //")
                    PrintStart()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    MainModule.LogMessage("MB: FR:generatebtn..btnprint..", ex, True)
                End Try
            Else
                MsgBox("Excel Application Not Installed !!!", MsgBoxStyle.Exclamation)
                MainModule.LogMessage("MB:-FR:generatebtn..btnPRINT_Excel Application not installed !!!")
            End If

            msExcel = Nothing
            MainModule.WriteDebugLog("+FR:btnPRINT_Click:x")
        Catch ex As Exception
            MainModule.WriteSupportLog("FR:btnPRINT_Click " & ex.Message & ".." & ex.StackTrace.ToString)
            MainModule.LogMessage("FR:btnPRINT:  ", ex, True)
        End Try

    End Sub

    Private Sub PrintStart()

        Dim strRptTitle As String = ""
        Dim printPreview As Boolean = True

        Try
            MainModule.WriteDebugLog("+FR:PrintStart()~")

            ' Every checked row is logged with its column 4 flag, even though the Session branch
            ' below generates only one of them.
            For Row As Integer = 1 To SectionGrid.RowCount - 1
                If SectionGrid.Item(0, Row).Value = True Then
                    MainModule.LogMessage("FR:PrintStart^:" & SectionGrid.Item(3, Row).Value & " Print " & If(SectionGrid.Item(4, Row).Value = True, "Yes", "No"))
                End If
            Next

            ' Only an exact, case-sensitive match on the trimmed module type takes the Session
            ' path.
            If MainModule.Settings.ModuleType.Trim = "Session" Then
                ' Row 0 is the Select All row, which names no report, so the search starts at row 1.
                For Row As Integer = 1 To SectionGrid.RowCount - 1
                    ' The first checked row wins and the loop stops there; if no row is checked,
                    ' the empty title and printPreview True set above are what generateRpt
                    ' receives.
                    If SectionGrid.Item(0, Row).Value = True Then
                        ' Column 3 holds RptProcName from RPTCTRL, not the display name in column
                        ' 1.
                        strRptTitle = SectionGrid.Item(3, Row).Value
                        If SectionGrid.Item(4, Row).Value = True Then
                            printPreview = True
                        Else
                            printPreview = False
                        End If

                        Exit For
                    End If
                Next

                SectionReport.ReportForm = Me
                MainModule.WriteDebugLog("+FR:GenerateRpt //if")
                SectionReport.generateRpt(strRptTitle, printPreview)
            Else
                ' The grid is not searched on this path, so ClassReport receives the initial empty
                ' title and printPreview True.
                ClassReport.ofmRptMenu = Me
                MainModule.WriteDebugLog("+FR:GenerateRpt //else")
                ClassReport.generateRpt(strRptTitle, printPreview)
            End If
        Catch ex As Exception
            MainModule.WriteSupportLog("FR:PrintStart " & ex.Message & ".." & ex.StackTrace.ToString)
            MainModule.LogMessage("FR:PrintStart ", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Fills ReportListView from every RPTCTRL row in DisplayOrder, without the module join used by
    ''' LoadGVRptTitles. SType has two entries here, so RptType must be 0 or 1; any other value
    ''' throws IndexOutOfRangeException, which the Catch logs and leaves the list partly filled.
    ''' </summary>
    Private Sub LoadLVRptTitles()

        Try
            Dim rs_RPTCTRL As Recordset
            Dim SType() As String = {"STANDARD", "ADD-ON"}

            rs_RPTCTRL = New Recordset

            If MainModule.RunConfigQuery(rs_RPTCTRL, "SELECT * FROM RPTCTRL ORDER BY DisplayOrder") Then
                With ReportListView.Items
                    .Clear()
                    Do While Not rs_RPTCTRL.EOF

                        ' Section Score Report is listed only when GetTotSection returns a nonzero
                        ' count for the current class keys.
                        If rs_RPTCTRL.Fields("RptName").Value = "Section Score Report" Then
                            If MainModule.ScanControl.GetTotSection(MainModule.ClassInfo.SSID, Val(MainModule.ClassInfo.SubjectCode), MainModule.ClassInfo.LevelCode, MainModule.ClassInfo.StdSuffix, Val(MainModule.ClassInfo.KeyOne), Val(MainModule.ClassInfo.KeyTwo), MainModule.ClassInfo.ClassType) = 0 Then
                                rs_RPTCTRL.MoveNext()
                            Else
                                .Add(rs_RPTCTRL.Fields("RptName").Value & "")
                                ' The newest item is the last one, so its subitems get the type
                                ' label and procedure name.
                                With ReportListView.Items(ReportListView.Items.Count - 1).SubItems
                                    .Add(SType(rs_RPTCTRL.Fields("RptType").Value))
                                    .Add(rs_RPTCTRL.Fields("RptProcName").Value)
                                End With
                                rs_RPTCTRL.MoveNext()
                            End If
                        Else
                            .Add(rs_RPTCTRL.Fields("RptName").Value & "")
                            With ReportListView.Items(ReportListView.Items.Count - 1).SubItems
                                .Add(SType(rs_RPTCTRL.Fields("RptType").Value))
                                .Add(rs_RPTCTRL.Fields("RptProcName").Value)
                            End With
                            rs_RPTCTRL.MoveNext()

                        End If

                    Loop
                    ' On an empty result Items(0) throws, which lands in the Catch and is logged.
                    ReportListView.Items(0).Selected = True
                End With
            End If

            rs_RPTCTRL.Close()
            rs_RPTCTRL = Nothing

        Catch ex As Exception
            MainModule.LogMessage("frmRptMenu: LoadLVRptTitles: ExERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try

    End Sub

    Private Sub btnOpenFolder_Click_1(sender As Object, e As EventArgs) Handles OpenFolderButton.Click

        MainModule.LogMessage("FR:btnOpenFolder~")
        MainModule.BackupRoot = "OpenFolder explorer"
        ' Quoting keeps a folder path with spaces as one argument; the trailing backslash is
        ' removed so it does not sit directly before the closing quote, where a backslash-quote
        ' pair can be read as an escaped quote.
        System.Diagnostics.Process.Start("explorer.exe", """" & MainModule.Settings.ReportFolder.TrimEnd("\"c) & """")

    End Sub


    ''' <summary>
    ''' Rebuilds SectionGrid with the reports linked to Settings.ModuleCode in PMODULERPT. Each kept
    ''' row gets its name in column 1, type label in column 2 and RptProcName in column 3; columns 0
    ''' and 4 are left for the user. Skipped rows only advance the recordset, so every branch must
    ''' call MoveNext or the loop never ends.
    ''' </summary>
    Private Sub LoadGVRptTitles()

        Try
            Dim rs_RPTCTRL As ADODB.Recordset
            Dim SType() As String = {"STANDARD", "ADD-ON", "MODULAR"}
            Dim strSQL As String = ""
            Dim Row As Integer

            rs_RPTCTRL = New ADODB.Recordset

            strSQL = "SELECT A.* FROM RPTCTRL A INNER JOIN PMODULERPT B ON A.RPTPROCNAME=B.RPTPROCNAME "
            ' Doubling single quotes keeps a quote inside the module code from ending the SQL
            ' string literal.
            strSQL = strSQL & "WHERE B.MODULEID='" & Replace(MainModule.Settings.ModuleCode, "'", "''") & "' "
            strSQL = strSQL & "ORDER BY DisplayOrder "

            If MainModule.RunConfigQuery(rs_RPTCTRL, strSQL) Then
                With SectionGrid.Rows
                    .Clear()
                    ' Adds the blank Select All row first, so report rows always start at index 1,
                    ' which PrintStart and the change handler rely on.
                    Row = .Add()

                    ' Classes of type V with KeyOne above zero are limited to the three
                    ' item-analysis and scan-data reports, and no other filters apply on this
                    ' path.
                    If MainModule.ClassInfo.ClassType = "V" And MainModule.ClassInfo.KeyOne > 0 Then
                        Do While Not rs_RPTCTRL.EOF()
                            If rs_RPTCTRL.Fields("RptName").Value = "Item Analysis Report" Or rs_RPTCTRL.Fields("RptName").Value = "Item Analysis Percentage Report" Or rs_RPTCTRL.Fields("RptName").Value = "Scan Data Report" Then
                                Row = .Add()
                                SectionGrid(1, Row).Value = rs_RPTCTRL.Fields("RptName").Value
                                ' RptType indexes SType directly, so 0, 1 and 2 map to STANDARD,
                                ' ADD-ON and MODULAR; any other value throws and is caught below
                                ' with the grid partly filled.
                                SectionGrid(2, Row).Value = SType(rs_RPTCTRL.Fields("RptType").Value)
                                SectionGrid(3, Row).Value = rs_RPTCTRL.Fields("RptProcName").Value
                                rs_RPTCTRL.MoveNext()
                            Else
                                rs_RPTCTRL.MoveNext()
                            End If
                        Loop
                    Else
                        Do While Not rs_RPTCTRL.EOF
                            If rs_RPTCTRL.Fields("RptName").Value = "Section Score Report" Then
                                ' Same rule as the list view: Section Score Report is dropped when
                                ' GetTotSection returns 0.
                                If MainModule.ScanControl.GetTotSection(MainModule.ClassInfo.SSID, Val(MainModule.ClassInfo.SubjectCode), MainModule.ClassInfo.LevelCode, MainModule.ClassInfo.StdSuffix, Val(MainModule.ClassInfo.KeyOne), Val(MainModule.ClassInfo.KeyTwo), MainModule.ClassInfo.ClassType) = 0 Then
                                    rs_RPTCTRL.MoveNext()
                                Else
                                    Row = .Add()
                                    SectionGrid(1, Row).Value = rs_RPTCTRL.Fields("RptName").Value
                                    SectionGrid(2, Row).Value = SType(rs_RPTCTRL.Fields("RptType").Value)
                                    SectionGrid(3, Row).Value = rs_RPTCTRL.Fields("RptProcName").Value
                                    rs_RPTCTRL.MoveNext()
                                End If
                            ElseIf rs_RPTCTRL.Fields("RptName").Value = "Item Analysis By Level Report" Or rs_RPTCTRL.Fields("RptName").Value = "Class Report By Level" Then
                                ' Both by-level reports need class type C and a LoadClassList
                                ' result other than 1; for any other class type they are skipped.
                                If MainModule.ClassInfo.ClassType = "C" Then
                                    If ClassReport.LoadClassList() = 1 Then
                                        rs_RPTCTRL.MoveNext()
                                    Else
                                        Row = .Add()
                                        SectionGrid(1, Row).Value = rs_RPTCTRL.Fields("RptName").Value
                                        SectionGrid(2, Row).Value = SType(rs_RPTCTRL.Fields("RptType").Value)
                                        SectionGrid(3, Row).Value = rs_RPTCTRL.Fields("RptProcName").Value
                                        rs_RPTCTRL.MoveNext()
                                    End If
                                Else
                                    rs_RPTCTRL.MoveNext()
                                End If
                            ElseIf rs_RPTCTRL.Fields("RptName").Value = "Individual Report With Image" Then
                                ' The INI value is read again for each comparison, so four reads
                                ' happen for this report name; the report is kept only for the
                                ' four listed model names.
                                If MainModule.ReadIni("SCANNER", "Model") = "iNSIGHT 20" Or MainModule.ReadIni("SCANNER", "Model") = "iNSIGHT 4ES" Or MainModule.ReadIni("SCANNER", "Model") = "Document - Import" Or MainModule.ReadIni("SCANNER", "Model") = "Document - Scan" Then
                                    Row = .Add()
                                    SectionGrid(1, Row).Value = rs_RPTCTRL.Fields("RptName").Value
                                    SectionGrid(2, Row).Value = SType(rs_RPTCTRL.Fields("RptType").Value)
                                    SectionGrid(3, Row).Value = rs_RPTCTRL.Fields("RptProcName").Value
                                    rs_RPTCTRL.MoveNext()
                                Else
                                    rs_RPTCTRL.MoveNext()
                                End If
                            Else
                                ' Report names not matched above are always added.
                                Row = .Add()
                                SectionGrid(1, Row).Value = rs_RPTCTRL.Fields("RptName").Value
                                SectionGrid(2, Row).Value = SType(rs_RPTCTRL.Fields("RptType").Value)
                                SectionGrid(3, Row).Value = rs_RPTCTRL.Fields("RptProcName").Value
                                rs_RPTCTRL.MoveNext()

                            End If
                        Loop
                    End If
                End With
            End If

            rs_RPTCTRL.Close()
            rs_RPTCTRL = Nothing
        Catch ex As Exception
            MainModule.LogMessage("frmRptMenu: LoadGVRptTitles: ExERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try

    End Sub

    Private Sub dgvSection_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles SectionGrid.CellValueChanged

        ' Row 0 already holds the value it passes on, and Mono's grid raises this event again for a
        ' value set unchanged, so the loops start at row 1.
        Try
            ' Only columns 0 and 4 have rules; values set in code here raise this event again, so
            ' one click can cascade through several rows.
            If e.ColumnIndex = 0 And e.RowIndex >= 0 Then
                If e.RowIndex = 0 Then
                    ' Checking Select All sets column 0 on each row; each set re-enters the
                    ' handler for that row and the branch below turns its column 4 on as well.
                    ' Example: a grid with three reports ends with all three checked in both
                    ' columns.
                    If CType(SectionGrid.Item(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell).Value = True Then
                        For ctr As Int16 = 1 To SectionGrid.Rows.Count - 1
                            SectionGrid(0, ctr).Value = True
                        Next
                    Else
                        For ctr As Int16 = 1 To SectionGrid.Rows.Count - 1
                            SectionGrid(0, ctr).Value = False
                        Next
                        ' Clearing row 0 column 4 re-enters the handler through the column 4
                        ' branch, which clears column 4 on every report row.
                        SectionGrid(4, 0).Value = False
                    End If
                Else
                    ' A report row's column 4 follows its column 0, so selecting a report turns
                    ' its flag on and deselecting turns it off.
                    If CType(SectionGrid.Item(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell).Value = True Then
                        SectionGrid(4, e.RowIndex).Value = True
                    Else
                        SectionGrid(4, e.RowIndex).Value = False
                    End If
                End If

            ElseIf e.ColumnIndex = 4 And e.RowIndex >= 0 Then
                If e.RowIndex = 0 Then
                    If CType(SectionGrid.Item(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell).Value = True Then
                        For ctr As Int16 = 1 To SectionGrid.Rows.Count - 1
                            ' While Select All is checked every row is flagged; otherwise only
                            ' rows already selected in column 0 get the flag.
                            If SectionGrid(0, e.RowIndex).Value = True Then
                                SectionGrid(4, ctr).Value = True
                            ElseIf SectionGrid(0, ctr).Value = True Then
                                SectionGrid(4, ctr).Value = True
                            End If
                        Next
                    Else
                        For ctr As Int16 = 1 To SectionGrid.Rows.Count - 1
                            SectionGrid(4, ctr).Value = False
                        Next
                    End If
                Else
                    If CType(SectionGrid.Item(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell).Value = True Then
                        ' Column 4 cannot stay on for a row that is not selected, so the tick is
                        ' reverted straight away.
                        If SectionGrid(0, e.RowIndex).Value = False Then
                            SectionGrid(4, e.RowIndex).Value = False
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MainModule.LogMessage("frmRptMenu: CellValueChanged: ExERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try

    End Sub

    Private Sub dgvSection_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles SectionGrid.CurrentCellDirtyStateChanged
        Try
            ' Committing at once makes a checkbox click raise CellValueChanged immediately instead
            ' of only when the cell loses focus.
            If SectionGrid.IsCurrentCellDirty Then
                SectionGrid.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            MainModule.LogMessage("frmRptMenu: dgvSection_CurrentCellDirtyStateChanged: ExERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try
    End Sub

    Private Sub btnCheckAll_Click(sender As Object, e As EventArgs) Handles SelectAllButton.Click
        Try
            ' Includes row 0, and every assignment also raises CellValueChanged, so the cascades
            ' above run for each row.
            For Row As Int16 = 0 To SectionGrid.Rows.Count - 1
                SectionGrid(0, Row).Value = True
                SectionGrid(4, Row).Value = True
            Next
        Catch ex As Exception
            MainModule.LogMessage("frmRptMenu: btnCheckAll_Click: ExERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try
    End Sub

    Private Sub btnUnCheckAll_Click(sender As Object, e As EventArgs) Handles UncheckAllButton.Click
        Try
            ' Clearing row 0 here also runs the Select All branch, which clears the remaining rows
            ' and their column 4 flags again.
            For Row As Int16 = 0 To SectionGrid.Rows.Count - 1
                SectionGrid(0, Row).Value = False
                SectionGrid(4, Row).Value = False
            Next
        Catch ex As Exception
            MainModule.LogMessage("frmRptMenu: btnUnCheckAll_Click: ExERROR: ")
            MainModule.LogMessage("", ex, True)
        End Try
    End Sub

End Class
