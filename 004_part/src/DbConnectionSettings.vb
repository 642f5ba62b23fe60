Imports System.IO
Imports ADODB

''' <summary>
''' The connection of the report viewers to rptSch.MDB beside the program, whose PIndividual and
''' PTitle tables they show, and the report scheme's reports: each writes its title and one row a
''' student into those tables and opens the viewer through ReportPrinter (IndividualReportForm2, or
''' MergeIndividualReportForm for a merge). The individual reports also save their rows in pFolder.
''' </summary>
Public Class DbConnectionSettings
    Implements IDisposable

    Public Property ConnectionString As String = ""

    Public Function getDBConnString() As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & MainModule.EnsureTrailingSlash(Application.StartupPath) & "rptSch.MDB"
    End Function

    Public Sub PrintClassReport(ByVal pForm As ReportSchemeForm, ByVal pClass As String)
        If FillReport(pForm, "Class Report", pClass, "", "", True) Then ShowReport("Class Report", True)
    End Sub

    Public Sub PrintMergeClassReport(ByVal pForm As ReportSchemeForm, ByVal pClass As String, ByVal pSession As String, ByVal pPaper As String)
        If FillReport(pForm, "Merge Class Report", pClass, pSession, pPaper, True) Then ShowReport("Merge Class Report", False)
    End Sub

    Public Sub PrintIndividualStudReport(ByVal pForm As ReportSchemeForm, ByVal pFolder As String, ByVal pClass As String)
        If FillReport(pForm, "Individual Student Report", pClass, "", "", True, pFolder) Then ShowReport("Individual Student Report", True)
    End Sub

    Public Sub PrintMergeIndividualStudReport(ByVal pForm As ReportSchemeForm, ByVal pFolder As String, ByVal pClass As String, ByVal pSession As String, ByVal pPaper As String)
        If FillReport(pForm, "Merge Individual Student Report", pClass, pSession, pPaper, True, pFolder) Then ShowReport("Merge Individual Student Report", False)
    End Sub

    ''' <summary>
    ''' The Individual Data Report: the answers as scanned, not marked against the key.
    ''' </summary>
    Public Sub PrintIndividualReport(ByVal pForm As ReportSchemeForm, ByVal pFolder As String, ByVal pClass As String)
        If FillReport(pForm, "Individual Data Report", pClass, "", "", False, pFolder) Then ShowReport("Individual Data Report", True)
    End Sub

    Private Sub ShowReport(ByVal pTitle As String, ByVal pIndividual As Boolean)
        Dim oPrinter As New ReportPrinter
        oPrinter.PrintReport("", pTitle, pIndividual)
    End Sub

    ''' <summary>
    ''' Writes the title and, for each student of the class ("&lt;ALL&gt;" for every class) scanned in
    ''' the current session, the marks against the session's answer key and the answers into
    ''' rptSch.MDB: a right answer as it is, a wrong one as "answer(key)X" ("[]" for blank), "-" where
    ''' the key is blank. A merge session (its SSID the first three characters of pSession) adds its
    ''' marks and answers after this paper's, for the same students. With pFolder the rows are also
    ''' saved there as a tab-separated file.
    ''' </summary>
    Private Function FillReport(ByVal pForm As ReportSchemeForm, ByVal pTitle As String, ByVal pClass As String, ByVal pSession As String, _
                                ByVal pPaper As String, ByVal pMarked As Boolean, Optional ByVal pFolder As String = "") As Boolean
        Dim oDS As New ReportScheduleDataSet
        Dim oROW As DataRow
        Dim oRows As New Dictionary(Of String, DataRow)
        Dim oScores As New Dictionary(Of String, Single)
        Dim aSessions As New List(Of Integer)
        Dim sClass As String = IIf(pClass.StartsWith("<ALL>"), "", pClass)
        Dim nSSID As Integer = MainModule.ClassInfo.SSID
        Dim sngMax As Single = 0
        Dim nCol As Integer = 0
        Dim sTitle As String = pTitle & " - " & pForm.SessionTextBox.Text & " Paper " & pForm.PaperTextBox.Text

        pForm.ProgressMessageLabel.Text = "Generating " & pTitle & ", Please Wait .... "
        pForm.ProgressMessageLabel.Refresh()
        aSessions.Add(nSSID)
        If pSession <> "" Then
            aSessions.Add(Val(Left(pSession, 3)))
            sTitle = sTitle & " + " & pSession & " Paper " & pPaper
        End If
        Try
            For Each nSession As Integer In aSessions
                ' The answer key and GetScore act on ClassInfo's session.
                MainModule.ClassInfo.SSID = nSession
                MainModule.ScanControl.dBAssignAnsKey()
                Dim oDone As New List(Of String)
                Dim rs As Recordset = pForm.OpenQuery("SELECT * FROM SCANFORM WHERE SSID = ? AND ClassType = ? AND (StudClass = ? OR ? = '') ORDER BY StudentNo", _
                                                      nSession, MainModule.ClassInfo.ClassType, sClass, sClass)
                Do While Not rs.EOF
                    Dim sStudNo As String = rs.Fields("StudentNo").Value.ToString
                    Dim arrReps() As String = rs.Fields("Responses").Value.ToString.Split("|")
                    If nSession = nSSID And Not oRows.ContainsKey(sStudNo) Then
                        Dim sName As String = MainModule.ScanControl.GetStudentName(sStudNo, "I", MainModule.ClassInfo.SubjectCode & "|" & MainModule.ClassInfo.ClassType)
                        oROW = oDS.PIndividual.NewRow
                        oROW("IdentityNo") = sStudNo
                        oROW("IdentityName") = sStudNo & " - " & sName
                        oROW("StudentName") = sName
                        oROW("Title") = MainModule.ClassInfo.LevelCode & "-" & rs.Fields("StudClass").Value.ToString & " (" & MainModule.ClassInfo.SubjectCode & ")"
                        oDS.PIndividual.Rows.Add(oROW)
                        oRows(sStudNo) = oROW
                        oScores(sStudNo) = 0
                    End If
                    ' A student scanned twice in a session counts once.
                    If oRows.ContainsKey(sStudNo) And Not oDone.Contains(sStudNo) Then
                        oDone.Add(sStudNo)
                        oROW = oRows(sStudNo)
                        For t As Integer = 1 To MainModule.Questions.Pages
                            Dim sResp As String = If(t <= arrReps.Length, arrReps(t - 1).Trim, "")
                            Dim sKey As String = MainModule.Questions.LabelList(t).Trim
                            oScores(sStudNo) += MainModule.ScanControl.GetScore(t, sResp)
                            If Not oDS.PIndividual.Columns.Contains(Format(nCol + t, "00")) Then Continue For
                            If Not pMarked Then
                                oROW(Format(nCol + t, "00")) = sResp
                            ElseIf sKey = "" Then
                                oROW(Format(nCol + t, "00")) = "-"
                            ElseIf sResp <> "" And sKey.Contains(sResp) Then
                                oROW(Format(nCol + t, "00")) = sResp
                            Else
                                oROW(Format(nCol + t, "00")) = IIf(sResp = "", "[]", sResp) & "(" & sKey & ")X"
                            End If
                        Next
                    End If
                    rs.MoveNext()
                Loop
                rs.Close()
                sngMax += MainModule.Questions.Average
                nCol += MainModule.Questions.Pages
            Next
            For Each oROW In oDS.PIndividual.Rows
                oROW("Marks") = Format(oScores(oROW("IdentityNo")), "0.00") & " / " & sngMax
            Next
            oROW = oDS.PTitle.NewRow
            oROW("Title") = sTitle
            oDS.PTitle.Rows.Add(oROW)

            Dim adoCONN As New Connection
            adoCONN.Open(IIf(ConnectionString.Trim = "", getDBConnString(), ConnectionString))
            adoCONN.Execute("DELETE FROM PTitle")
            adoCONN.Execute("DELETE FROM PIndividual")
            For Each oTable As DataTable In oDS.Tables
                For Each oROW In oTable.Rows
                    dBInsertRptSch(adoCONN, oROW)
                Next
            Next
            adoCONN.Close()
            If pFolder <> "" Then SaveReport(MainModule.EnsureTrailingSlash(pFolder) & sTitle.Replace("/", "-") & " - " & IIf(sClass = "", "ALL", sClass) & ".dif", sTitle, oDS.PIndividual)
            FillReport = True
        Finally
            ' The current session's key is loaded again after a merge session's.
            If MainModule.ClassInfo.SSID <> nSSID Then
                MainModule.ClassInfo.SSID = nSSID
                MainModule.ScanControl.dBAssignAnsKey()
            End If
            pForm.ProgressMessageLabel.Text = ""
        End Try
    End Function

    ''' <summary>
    ''' Inserts a row of the report data set into the same table of rptSch.MDB, the values as parameters.
    ''' </summary>
    Private Sub dBInsertRptSch(ByVal pCONN As Connection, ByVal pROW As DataRow)
        Dim cmd As New Command
        Dim sCols As String = "", sMarks As String = ""
        cmd.ActiveConnection = pCONN
        For Each C As DataColumn In pROW.Table.Columns
            sCols &= IIf(sCols = "", "[", ",[") & C.ColumnName & "]"
            sMarks &= IIf(sMarks = "", "?", ",?")
            cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Len(pROW(C) & "")), pROW(C) & ""))
        Next
        cmd.CommandText = "INSERT INTO " & pROW.Table.TableName & " (" & sCols & ") VALUES (" & sMarks & ")"
        cmd.Execute()
    End Sub

    ''' <summary>
    ''' The report's title, then a header line and one line a student, tab-separated.
    ''' </summary>
    Private Sub SaveReport(ByVal pFile As String, ByVal pTitle As String, ByVal pTable As DataTable)
        Using stw As StreamWriter = File.CreateText(pFile)
            stw.WriteLine(pTitle)
            stw.WriteLine(String.Join(vbTab, pTable.Columns.Cast(Of DataColumn).Select(Function(C) C.ColumnName)))
            For Each oROW As DataRow In pTable.Rows
                stw.WriteLine(String.Join(vbTab, oROW.ItemArray.Select(Function(V) V & "")))
            Next
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
