' Lets the user tick which reports to export to Excel from the rows of MainForm.lvwMAIN. For the
' image report, the user can also tick individual entries. Load fills ReportCheckedList with one
' entry per list row and gives MainModule.ActiveClasses a new empty collection. Generate first
' checks that Excel is available. It then calls the ExamReportExporter methods for each ticked
' report. For the image report, it copies the ticked entries into ActiveClasses before the call.
' The image export runs only once that shared collection holds at least one entry.
Imports AppForms.Forms

''' <summary>
''' Exports the ticked reports to Excel from MainForm.lvwMAIN; the image report needs at
''' least one student ticked.
''' </summary>
Public Class ReportMenuForm2

    ''' <summary>
    ''' Disposing here frees the form's resources as soon as it closes, rather than waiting for the
    ''' caller to do it.
    ''' </summary>
    Private Sub frmRptMenu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every path through this handler finishes by writing a log line. A missing Excel installation
    ''' or a thrown exception is logged and never propagates to the caller.
    ''' </summary>
    Private Sub btnGENERATE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateButton.Click
        Dim rptANALY As New ExamReportExporter()
        Dim rptUTIL As New ExcelHelper()
        Try


            If rptUTIL.ExcelAppsExist = True Then
                ' Only the three Excel report boxes count in this test. If only the image box is
                ' ticked, the handler still stops with this message, so the image report can only
                ' run alongside at least one of the other three.
                If Not (ClassReportCheckBox.Checked Or ItemAnalysisCheckBox.Checked Or IndividualReportCheckBox.Checked) Then
                    MsgBox("Must select a report to proceed.", MsgBoxStyle.Information)
                    Exit Sub
                Else
                    With rptANALY
                        ' Reports run in a fixed order: class, item analysis, individual, then
                        ' image, all from the same MainForm.lvwMAIN list.
                        If ClassReportCheckBox.Checked Then .PrintClassRpt(MainForm.lvwMAIN)
                        If ItemAnalysisCheckBox.Checked Then .PrintIAReport(MainForm.lvwMAIN)
                        If IndividualReportCheckBox.Checked Then .PrintINDVRpt(MainForm.lvwMAIN)
                        If IndividualImageCheckBox.Checked = True Then
                            With ReportCheckedList
                                ' Entries are added in list order and trimmed, matching how Load
                                ' built them.
                                For n As Int32 = 0 To .Items.Count - 1
                                    If .GetItemChecked(n) Then
                                        MainModule.ActiveClasses.Add(ReportCheckedList.Items(n).Trim)
                                    End If
                                Next
                            End With
                            ' If the image box is ticked but no entry is, the image report is
                            ' skipped silently and "Report Generated." is still shown.
                            If MainModule.ActiveClasses.Count > 0 Then
                                .PrintINDIVImgRpt(MainForm.lvwMAIN)
                            End If
                        End If
                    End With
                    MsgBox("Report Generated.", MsgBoxStyle.Information)
                    rptANALY = Nothing
                End If

            Else
                MsgBox("Excel Application Not Installed !!!", MsgBoxStyle.Exclamation)
                MainModule.LogMessage("MB:-FRSTA:btngenerate.._Excel Application not installed !!!")
            End If
            rptUTIL = Nothing
            MainModule.LogMessage("+FRSTA:btngenerate_Click:x")
        Catch ex As Exception
            ' The exception is only logged, with its stack trace, and not rethrown. No success
            ' message appears in this case.
            MainModule.WriteSupportLog("FRSTA:btngenerate_Click " & ex.Message & ".." & ex.StackTrace.ToString)
            MainModule.LogMessage("FRSTA:btngenerate:  ", ex, True)
        End Try
    End Sub

    Private Sub frmRptMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Height = 135
        ' The entry list stays disabled until the image box is ticked (see
        ' chkINDVIMG_CheckedChanged).
        IndividualImageCheckBox.Enabled = False
        ReportCheckedList.Enabled = False
        MainModule.ActiveClasses = New Collection
        With MainForm.lvwMAIN
            ReportCheckedList.Items.Clear()
            For intLV As Integer = 0 To MainForm.lvwMAIN.Items.Count - 1
                ' Each list row is labelled by its column 1 text, falling back to column 2 when
                ' that is blank. For example, a row with ("", " Ann ") becomes "Ann". The list
                ' index therefore matches the lvwMAIN row index.
                If Not (.Items(intLV).SubItems(1).Text.Trim = "") Then
                    ReportCheckedList.Items.Add(.Items(intLV).SubItems(1).Text.Trim)
                Else
                    ReportCheckedList.Items.Add(.Items(intLV).SubItems(2).Text.Trim)
                End If
            Next
        End With
    End Sub

    Private Sub btnSELECTALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllButton.Click
        With ReportCheckedList
            For x As Short = 0 To .Items.Count - 1
                .SetItemChecked(x, True)
            Next
        End With
    End Sub

    Private Sub blnUNCHECKALL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UncheckAllButton.Click
        With ReportCheckedList
            For x As Short = 0 To .Items.Count - 1
                .SetItemChecked(x, False)
            Next
        End With
    End Sub

    Private Sub chkINDVIMG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndividualImageCheckBox.CheckedChanged
        ' The list and both bulk-select buttons are switched together, so they can only be used
        ' while the image report is ticked.
        If IndividualImageCheckBox.CheckState = CheckState.Checked Then
            ReportCheckedList.Enabled = True
            SelectAllButton.Enabled = True
            UncheckAllButton.Enabled = True
        Else
            ReportCheckedList.Enabled = False
            SelectAllButton.Enabled = False
            UncheckAllButton.Enabled = False
        End If
    End Sub


    Private Sub btnFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderButton.Click
        ' The trailing backslash is trimmed because "C:\Reports\" would end in \" inside the
        ' quotes, and Windows command-line parsing would read that as an escaped quote.
        Process.Start("explorer.exe", """" & MainModule.Settings.ReportFolder.TrimEnd("\"c) & """")
    End Sub
End Class
