' A report form for the session held in MainModule.ClassInfo. On load it shows the session, works
' out paper numbers for the current scheme and the opposite one, and fills the merge-session list
' and the class list. Every query goes through OpenQuery, which binds values to the ? placeholders
' in order. The radio handlers only show or hide the session group, or reload the merge sessions.
' Generate passes the chosen class, merge session and merge paper to a DbConnectionSettings
' object, and the checked radios decide which of its print methods run.
Option Explicit On
Imports ADODB
Imports System.Windows.Forms

Public Class ReportSchemeForm

    Private Sub frmReportScheme_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mergeScheme As String
        Try
            With MainModule.ClassInfo
                SessionTextBox.Text = Format(.SSID, "000") + "-" + .LevelCode + "-" + .Remarks + " (" + .SubjectCode + ")"
                ' Label "A" gives paper "2", "B" gives "3", and any other label leaves the box
                ' blank.
                If .Label = "A" Then
                    PaperTextBox.Text = "2"
                ElseIf .Label = "B" Then
                    PaperTextBox.Text = "3"
                Else
                    PaperTextBox.Text = ""
                End If

                ClassRadio.Checked = True
                MergeClassRadio.Checked = False
                SessionGroup.Visible = False

                ' The merge scheme is the opposite of the current label. Current "A" shows paper
                ' "2", gets merge scheme "B" and merge paper "3".
                If MainModule.ClassInfo.Label = "A" Then
                    mergeScheme = "B"
                ElseIf MainModule.ClassInfo.Label = "B" Then
                    mergeScheme = "A"
                Else
                    mergeScheme = ""
                End If

                If mergeScheme = "A" Then
                    MergePaperTextBox.Text = "2"
                ElseIf mergeScheme = "B" Then
                    MergePaperTextBox.Text = "3"
                Else
                    MergePaperTextBox.Text = ""
                End If

                ' An unrecognised label leaves the merge-session list unloaded.
                If mergeScheme <> "" Then Call LoadMergeClasses(mergeScheme)

            End With

            Call LoadCBClass()

        Catch ex As Exception
            ' A failure here, including one inside LoadCBClass, is logged and the form still
            ' opens.
            MainModule.LogMessage("FRS:", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Values are appended as parameters in argument order, so they must match the ? placeholders
    ''' one for one. Nothing and strings bind as adVarWChar, and every other value binds as
    ''' adInteger. The recordset opens keyset and optimistic (1, 3), and the caller must close it.
    ''' </summary>
    Friend Function OpenQuery(ByVal sSql As String, ByVal ParamArray values() As Object) As Recordset
        Dim cmd As New Command
        cmd.ActiveConnection = MainModule.MainDb
        cmd.CommandText = sSql
        For Each value As Object In values
            ' CStr(Nothing) gives an empty string, which is still sent with size 1 because of
            ' Math.Max.
            If value Is Nothing OrElse TypeOf value Is String Then
                Dim text As String = CStr(value)
                cmd.Parameters.Append(cmd.CreateParameter(, DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Len(text)), text))
            Else
                cmd.Parameters.Append(cmd.CreateParameter(, DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , value))
            End If
        Next
        Dim rs As New Recordset
        rs.Open(cmd, , 1, 3)
        Return rs
    End Function

    Private Sub LoadCBClass()
        Dim rs As Recordset
        Dim sSql As String
        sSql = "SELECT DISTINCT StudClass FROM SCANFORM WHERE SSID = ? AND ClassType = ? ORDER BY StudClass"
        rs = OpenQuery(sSql, MainModule.ClassInfo.SSID, MainModule.ClassInfo.ClassType)

        ' With no rows the combo keeps its old items and no selection is set.
        If Not rs.EOF Then
            ClassComboBox.Items.Clear()
            ' The "<ALL> ...." entry is selected first, and its text is what PrintReport passes on
            ' as the class.
            ClassComboBox.Items.Add("<ALL> ....")
            While Not rs.EOF
                ClassComboBox.Items.Add(rs.Fields("StudClass").Value.ToString)
                rs.MoveNext()
            End While
            ClassComboBox.SelectedIndex = 0
        End If
        rs.Close()
        rs = Nothing
    End Sub

    Private Sub LoadMergeClasses(ByVal SelScheme As String)
        Dim rs As Recordset
        Dim sSql As String
        sSql = "SELECT DISTINCT SSID FROM TSESSION WHERE Yr = ? AND StudLevel = ? AND LanguageCD = ? AND Scheme = ? AND ClassType = ? ORDER BY SSID "
        rs = OpenQuery(sSql, MainModule.ClassInfo.SubjectCode, MainModule.ClassInfo.LevelCode, MainModule.ClassInfo.Remarks, SelScheme, MainModule.ClassInfo.ClassType)

        ' Each SSID returned costs one extra SCANFORM query in SessionNoExist.
        If Not rs.EOF Then
            SelectedSessionComboBox.Items.Clear()
            While Not rs.EOF
                If SessionNoExist(rs.Fields("SSID").Value) Then
                    ' Entries use the same format as SessionTextBox. For example, SSID 7 shows as
                    ' "007-" followed by the level, remarks and subject.
                    SelectedSessionComboBox.Items.Add(Format(rs.Fields("SSID").Value, "000") + "-" + MainModule.ClassInfo.LevelCode + "-" + MainModule.ClassInfo.Remarks + " (" + MainModule.ClassInfo.SubjectCode + ")")
                End If
                rs.MoveNext()
            End While
            If SelectedSessionComboBox.Items.Count > 0 Then SelectedSessionComboBox.SelectedIndex = 0
        End If
        rs.Close()
        rs = Nothing
    End Sub

    ''' <summary>
    ''' Returns True when at least one SCANFORM row exists for the session and the current class
    ''' type. The SSID is bound here as text, not as an integer.
    ''' </summary>
    Private Function SessionNoExist(ByVal pSessionNo As String) As Boolean
        Dim rs As Recordset
        Dim sSql As String
        Dim found As Boolean = False

        sSql = "SELECT * FROM SCANFORM WHERE SSID = ? AND ClassType = ? "
        rs = OpenQuery(sSql, pSessionNo, MainModule.ClassInfo.ClassType)
        If Not rs.EOF Then
            found = True
        End If
        rs.Close()
        rs = Nothing

        Return found
    End Function

    Private Sub PrintReport()
        Dim pReport As New DbConnectionSettings
        Try
            ' A blank class shows a message and prints nothing. Each radio is tested separately,
            ' so every checked option runs its own print method.
            If ClassComboBox.Text.Trim <> "" Then
                If ClassRadio.Checked = True Then pReport.PrintClassReport(Me, ClassComboBox.Text)
                If MergeClassRadio.Checked = True Then
                    ' The merge class report needs a merge session. Without one, the form shows a
                    ' message, disposes the printer object and leaves early.
                    If SelectedSessionComboBox.Text <> "" Then
                        pReport.PrintMergeClassReport(Me, ClassComboBox.Text, SelectedSessionComboBox.Text, MergePaperTextBox.Text)
                    Else
                        MessageBox.Show("Merge Session Not Selected !!!")
                        MainModule.LogMessage("FRS:PR: Merge Session Not Selected !!!")
                        pReport.Dispose() : pReport = Nothing : Exit Sub
                    End If
                End If
                ' The individual reports are written to Settings.ReportFolder.
                If IndividualStudentRadio.Checked = True Then pReport.PrintIndividualStudReport(Me, Settings.ReportFolder, ClassComboBox.Text)
                If MergeIndividualStudentRadio.Checked = True Then pReport.PrintMergeIndividualStudReport(Me, Settings.ReportFolder, ClassComboBox.Text, SelectedSessionComboBox.Text, MergePaperTextBox.Text)
                If IndividualDataRadio.Checked = True Then pReport.PrintIndividualReport(Me, Settings.ReportFolder, ClassComboBox.Text)
            Else
                MessageBox.Show("Student Class Not Selected !!!") : MainModule.LogMessage("MB:-FRS:PR: Student Class Not Selected !!!")
            End If

        Catch ex As Exception
            ' After an error the progress label is cleared so no stale status stays on screen.
            MessageBox.Show("Generate Report Error !!!" & ex.Message)
            MainModule.LogMessage("FRS:PR", ex, True)
            ProgressMessageLabel.Text = ""
        End Try
        ' Reached after success or after a caught error, so the printer object is disposed on both
        ' paths.
        pReport.Dispose() : pReport = Nothing
    End Sub

    Private Sub optClass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassRadio.CheckedChanged
        SessionGroup.Visible = False
    End Sub

    Private Sub optMergeClass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeClassRadio.CheckedChanged
        SessionGroup.Visible = True
        ' Paper "2" maps back to scheme "A" and anything else to "B", which reverses the mapping
        ' done on load. The merge list is rebuilt on every CheckedChanged.
        If MergePaperTextBox.Text <> "" Then LoadMergeClasses(If(MergePaperTextBox.Text = "2", "A", "B"))
    End Sub

    Private Sub optIndvStudRpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndividualStudentRadio.CheckedChanged
        SessionGroup.Visible = False
    End Sub

    Private Sub optMIndvStudRpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeIndividualStudentRadio.CheckedChanged
        SessionGroup.Visible = True
    End Sub

    Private Sub optIndvDRpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndividualDataRadio.CheckedChanged
        SessionGroup.Visible = False
    End Sub

    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateButton.Click
        PrintReport()
    End Sub

    Private Sub btnFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderButton.Click
        MainModule.BackupRoot = "OpenFolder explorer"
        ' The trailing backslash is trimmed and the path is quoted, so explorer gets one argument
        ' even when the folder name has spaces.
        System.Diagnostics.Process.Start("explorer.exe", """" & MainModule.Settings.ReportFolder.TrimEnd("\"c) & """")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
End Class
