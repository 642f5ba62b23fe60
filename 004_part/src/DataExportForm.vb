' Lets the user choose which exports to run for the current class session and where to put them,
' then runs each chosen export through one SessionExporter. On load, options are greyed out when
' there is no session (Seq 0), no answer key, or no student list for the class. Picking a folder
' writes straight into the shared Settings.DataFolder. Closing the form resets that setting from
' the INI "DataPath" entry, so a picked folder lasts only while the form is open.
Option Explicit On

Public Class DataExportForm

    Private Sub frmDataExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A Seq of 0 means no session data, so the whole response-data group is disabled.
        If (MainModule.ClassInfo.Seq = 0) Then
            With Me.ResponseDataGroup
                .Enabled = False
                .ForeColor = Color.Gray
                .BackColor = Color.Gainsboro
            End With
        End If

        If (Not MainModule.ScanControl.AnsKeyExist()) Then
            Me.AnswerKeyCheckBox.Enabled = False
            Me.AnswerKeyLabel.ForeColor = Color.Gray
        End If

        With MainModule.ClassInfo
            If (Not MainModule.ScanControl.StudentListExist(.SSID, .SubjectCode, .LevelCode, .StdSuffix, .ClassType)) Then
                Me.StudentListCheckBox.Enabled = False
                Me.StudentListLabel.ForeColor = Color.Gray
            End If
        End With

        Me.FolderTextBox.Text = MainModule.Settings.DataFolder

    End Sub


    Private Sub frmDataExport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Reloads the folder from the INI, discarding any folder picked on this form, and keeps
        ' the trailing separator that picFOLDER_Click also adds.
        MainModule.Settings.DataFolder = MainModule.EnsureTrailingSlash(MainModule.ReadIni("MAIN", "DataPath"))
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Lets a click on the label toggle its checkbox, but only while the checkbox is enabled, so
    ''' options disabled on load stay unchecked.
    ''' </summary>
    Private Sub lblSTUDLIST_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StudentListLabel.Click

        With Me.StudentListCheckBox
            If (.Enabled) Then
                If (.CheckState = CheckState.Checked) Then
                    .Checked = False
                Else
                    .Checked = True
                End If
            End If
        End With

    End Sub

    Private Sub lblANSKEY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnswerKeyLabel.Click

        With Me.AnswerKeyCheckBox
            If (.Enabled) Then
                If (.CheckState = CheckState.Checked) Then
                    .Checked = False
                Else
                    .Checked = True
                End If
            End If
        End With
    End Sub


    Private Sub btnEXPORT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportButton.Click
        Try
            MainModule.LogMessage("btnEXPORT~")
            Me.ExportStart()
        Catch ex As Exception
            ' Export errors, including a CShort overflow from a percentage above 32767, are logged
            ' and shown here rather than passed up.
            MainModule.LogMessage("btnEXPORT", ex, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        MainModule.LogMessage("DataExport:btnCLOSE~")
        Me.Close()
    End Sub

    Private Sub picFOLDER_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FolderPictureBox.Click
        Dim path As String = MainModule.PickFolder(MainModule.Settings.DataFolder).Trim

        ' A blank result, or a folder that FolderExists rejects, leaves both the text box and the
        ' setting unchanged.
        If (path <> "") Then
            If (MainModule.FolderExists(path)) Then

                Me.FolderTextBox.Text = path
                MainModule.Settings.DataFolder = MainModule.EnsureTrailingSlash(path)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs each checked export in a fixed order, one after another, and records its success in
    ''' slots 1 to 6 of Result; slot 0 is not used.
    ''' </summary>
    Private Sub ExportStart()
        Dim dx As New SessionExporter
        Dim Result(6) As Boolean

        Dim i As Short
        For i = 1 To 6
            Result(i) = False
        Next

        With dx
            If (Me.DataCheckBox.Checked) Then
                ' The second argument picks the export kind (0 data, 1 percentage, 2 score
                ' responses). Val reads the leading number, so "75%" gives 75 and non-numeric text
                ' gives 0.
                Result(1) = .ExportData(My.Forms.MainForm.lvwMAIN, 0, CShort(Val(PercentageTextBox.Text)), WithAnswerKeyCheckBox.Checked)
            End If

            If (Me.PercentageCheckBox.Checked) Then
                Result(2) = .ExportData(My.Forms.MainForm.lvwMAIN, 1, CShort(Val(PercentageTextBox.Text)), WithAnswerKeyCheckBox.Checked)
            End If

            If (Me.StudentListCheckBox.Checked) Then
                Result(3) = .ExportStudentList
            End If

            If (Me.AnswerKeyCheckBox.Checked) Then
                Result(4) = .ExportAnswerKey
            End If

            If (Me.ItemAnalysisCheckBox.Checked) Then
                Result(5) = .ExportIA(My.Forms.MainForm.lvwMAIN)
            End If

            If (Me.ScoreResponsesCheckBox.Checked) Then
                Result(6) = .ExportData(My.Forms.MainForm.lvwMAIN, 2, CShort(Val(PercentageTextBox.Text)), WithAnswerKeyCheckBox.Checked)
            End If

            ' The success message appears if at least one export returned True; if none did,
            ' nothing is shown.
            If (Result(1) Or Result(2) Or Result(3) Or Result(4) Or Result(5) Or Result(6)) Then
                MessageBox.Show("Data Export Completed.", "Data Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MainModule.LogMessage("MB:-Data Export Completed.")
            End If

        End With

        dx = Nothing

    End Sub

End Class
