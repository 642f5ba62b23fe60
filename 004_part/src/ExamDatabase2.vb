' Reads and writes exam data through ADODB: it clears the session tables, loads the answer key for
' the current subject session into the shared Questions structure, scores one answer against it,
' and looks up sessions, students and scanned records. Most queries filter on ClassInfo.Total as
' the session id, so that must be set first. dBAssignAnsKey must run before GetScore, which reads
' only the arrays it fills. Each lookup opens its own Recordset and closes it before returning.
Imports ADODB
Imports System.Windows.Forms

Public Class ExamDatabase2

    ''' <summary>
    ''' Deletes nothing unless the user answers Yes, and returns False in that case. Tables are
    ''' emptied in array order and Execute errors are not caught here, so a failure can leave
    ''' earlier tables already empty.
    ''' </summary>
    Public Function dBInit() As Boolean
        Dim tblNames() As String = New String() {"TSESSION", "SCANDATA", "ANSWERKEY", "STUDLIST"}
        dBInit = False
        'Show Warning Message
        If MessageBox.Show("The Function Will Delete All Data From The Database." & vbNewLine & _
                            "Proceed ?", "Initialise Database", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then


            With MainDb
                Dim intIndx As Short
                For intIndx = 0 To 3
                    .Execute("DELETE * FROM " & tblNames(intIndx))
                Next intIndx
            End With
            MessageBox.Show("All Data Deleted.", "Initialise Database", MessageBoxButtons.OK, MessageBoxIcon.Information)
            dBInit = True
        End If
    End Function

    ''' <summary>
    ''' Clears question slots 1 to 60, then fills one slot per ANSWERKEY row, using that row's
    ''' QuestionNo as the array index. Rows arrive sorted by QuestionNo.
    ''' </summary>
    Public Sub dBAssignAnsKey()
        Dim rsTemp As Recordset
        Dim intQuestNo As Short
        Dim CurrentForm As Integer = 1

        rsTemp = New Recordset

        ' Retrieve subjects
        RunQuery(rsTemp, "SELECT * FROM ANSWERKEY WHERE SSID = " & Val(ClassInfo.Total) & " ORDER BY QuestionNo")
        With Questions
            'load array with blanks
            For intQuestNo = 1 To 60
                .Ids(intQuestNo) = 0
                .ScoreA(intQuestNo) = 0
                .ScoreB(intQuestNo) = 0
                .ScoreC(intQuestNo) = 0
                .ScoreD(intQuestNo) = 0
                .Pages = 0
                .Minimum = 0
                .LabelList(intQuestNo) = ""
            Next intQuestNo

            Do While rsTemp.EOF = False
                intQuestNo = rsTemp.Fields("QuestionNo").Value
                ' Slots with no key row keep Ids at 0.
                .Ids(intQuestNo) = intQuestNo    'only used to check if a question is there
                .LabelList(intQuestNo) = ""
                If IsDBNull(rsTemp.Fields("Answer").Value) = False Then
                    .LabelList(intQuestNo) = Trim(rsTemp.Fields("Answer").Value)
                End If
                .ScoreA(intQuestNo) = rsTemp.Fields("CorrectScore").Value
                .ScoreB(intQuestNo) = rsTemp.Fields("WrongScore").Value
                .ScoreC(intQuestNo) = rsTemp.Fields("MultipleScore").Value
                .ScoreD(intQuestNo) = rsTemp.Fields("BlankScore").Value
                ' Minimum ends as the sum of all correct scores; for example, rows scoring 2, 2
                ' and 1 leave it at 5.
                .Minimum += rsTemp.Fields("CorrectScore").Value

                ' Issue TORRERO8CC-90: "Error in ans key for multiform"
                ' if there's more than one form for a TORRERO subject, only the
                ' first form's page value is kept
                If CurrentForm = 1 And rsTemp.Fields("FormPg1").Value.ToString.Trim <> "" Then
                    .Remark = rsTemp.Fields("FormPg1").Value.ToString
                    CurrentForm = CurrentForm + 1
                End If


                rsTemp.MoveNext()
            Loop

            ' Set from the recordset's row count once the loop has finished.
            .Pages = rsTemp.RecordCount
            .Maximum = ReportEngineInstance.GetPassMark
        End With
        rsTemp.Close()
        rsTemp = Nothing
    End Sub
    ''' <summary>
    ''' Returns True whenever Execute does not throw, including when no row has that RecNo.
    ''' </summary>
    Public Function dBDeleteRecord(ByVal pRecNo As Integer) As Boolean
        'delete a recordno from SCANDATA (actually dATA) table
        dBDeleteRecord = True
        Try
            With MainDb
                .Execute("DELETE FROM SCANDATA WHERE RecNo = " & pRecNo)
            End With
        Catch ex As Exception
            MessageBox.Show("Problem Deleting The Record !!!" + vbNewLine + vbNewLine + Err.Description, "Delete Record", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' COUNT(*) yields exactly one row, so the key is reported missing only when that count is null
    ''' or zero.
    ''' </summary>
    Public Function AnsKeyExist(ByVal pSSID As Integer) As Boolean
        'Returns true if Answer Key Exist else Returns false
        Dim RSTemp As Recordset

        RSTemp = New Recordset
        AnsKeyExist = True
        RunQuery(RSTemp, "SELECT COUNT(*) FROM ANSWERKEY WHERE SSID = " & pSSID)
        If IsDBNull(RSTemp.Fields(0).Value) = True Or RSTemp.Fields(0).Value = 0 Then
            AnsKeyExist = False
        End If
        RSTemp.Close()
        RSTemp = Nothing

    End Function

    ''' <summary>
    ''' Copies Description, RunNo and ExamDate into ClassInfo.Title, Description and Author; when no
    ''' session row matches, ClassInfo keeps its previous values.
    ''' </summary>
    Public Sub GetSSProperties()
        'Open To Get the properties for the selected subject session ID
        Dim rsTemp As Recordset
        Dim strSQL As String

        rsTemp = New Recordset

        ' Retrieve subjects session description from table
        strSQL = "SELECT * FROM TSESSION WHERE SSID = " & ClassInfo.Total
        rsTemp.Open(strSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        If rsTemp.EOF = False Then
            ClassInfo.Title = rsTemp.Fields("Description").Value
            ClassInfo.Description = rsTemp.Fields("RunNo").Value
            ClassInfo.Author = rsTemp.Fields("ExamDate").Value
        End If

        rsTemp.Close()
        rsTemp = Nothing

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: an exact match with the key first, then blank, then "*", and
    ''' anything else counts as wrong. Example: key "B" with answer " B " trims to "B" and earns
    ''' ScoreA. When a question's key label is "", a blank answer matches it first and earns ScoreA
    ''' rather than ScoreD.
    ''' </summary>
    Public Function GetScore(ByVal pQN As Integer, ByVal pANSWER As String) As Single
        'Get score for the selected QN
        Dim strAnswer As String

        'setup defaults
        GetScore = 0
        strAnswer = pANSWER.Trim
        ' A lone "-" is treated the same as no answer.
        If strAnswer = "" Or strAnswer = "-" Then strAnswer = ""

        With Questions
            If strAnswer = .LabelList(pQN) Then
                'This is Correct
                GetScore = .ScoreA(pQN)
                Exit Function
            ElseIf strAnswer = "" Then
                GetScore = .ScoreD(pQN)
                Exit Function
            ElseIf strAnswer = "*" Then
                GetScore = .ScoreC(pQN)
                Exit Function
            Else
                'This is Wrong Answer
                GetScore = .ScoreB(pQN)
            End If
        End With

    End Function

    ''' <summary>
    ''' Returns 0 when RunQuery reports no result for the session.
    ''' </summary>
    Private Function GetPassMark() As Integer
        'Return the passMArk for the selected Subject Session
        Dim rsTemp As Recordset

        GetPassMark = 0
        rsTemp = New Recordset
        If RunQuery(rsTemp, "SELECT * FROM TSESSION WHERE SSID = " & ClassInfo.Total) Then
            GetPassMark = rsTemp.Fields("PassMark").Value
        End If
        rsTemp.Close()
        rsTemp = Nothing

    End Function

    ''' <summary>
    ''' Single quotes in the NRIC are doubled so the value stays inside the SQL literal; returns ""
    ''' when RunQuery reports no match.
    ''' </summary>
    Public Function GetStudentName(ByVal pNRIC As String) As String
        Dim rsTemp As Recordset
        GetStudentName = ""
        rsTemp = New Recordset
        If RunQuery(rsTemp, "SELECT * FROM STUDLIST WHERE SSID = " & Val(ClassInfo.Total) & " AND NRIC = '" & Replace(pNRIC, "'", "''") & "'") Then
            GetStudentName = rsTemp.Fields("StudName").Value
        End If
        rsTemp.Close()
        rsTemp = Nothing


    End Function

    ''' <summary>
    ''' Existence is taken directly from RunQuery's result; the recordset is closed on both paths.
    ''' </summary>
    Public Function SSIDExist(ByVal pSSID As Integer) As Boolean
        'Returns true if the SSID EXIST ELSE Returns false
        Dim rsTemp As Recordset
        Dim strSQL As String

        SSIDExist = False

        rsTemp = New Recordset

        ' Retrieve ssid from table
        strSQL = "SELECT * FROM TSESSION WHERE SSID = " & pSSID
        If RunQuery(rsTemp, strSQL) = True Then
            SSIDExist = True
        End If
        rsTemp.Close()
        rsTemp = Nothing

    End Function

    ''' <summary>
    ''' Searches scanned records of the current session only, while NRICNoExistInStudList runs the
    ''' same check against STUDLIST.
    ''' </summary>
    Public Function NRICNoExist(ByVal pNRICNO As String) As Boolean
        'Returns true if EXISTS ELSE Returns false
        Dim rsTemp As Recordset
        Dim strSQL As String

        NRICNoExist = False

        rsTemp = New Recordset
        strSQL = "SELECT * FROM SCANDATA WHERE SSID = " & ClassInfo.Total & " AND NRIC = '" & Replace(pNRICNO, "'", "''") & "'"
        If RunQuery(rsTemp, strSQL) = True Then
            NRICNoExist = True
        End If
        rsTemp.Close()
        rsTemp = Nothing

    End Function

    Public Function NRICNoExistInStudList(ByVal pNRICNO As String) As Boolean
        'Returns true if EXISTS ELSE Returns false
        Dim rsTemp As Recordset
        Dim strSQL As String

        NRICNoExistInStudList = False

        rsTemp = New Recordset
        strSQL = "SELECT * FROM STUDLIST WHERE SSID = " & ClassInfo.Total & " AND NRIC = '" & Replace(pNRICNO, "'", "''") & "'"
        If RunQuery(rsTemp, strSQL) = True Then
            NRICNoExistInStudList = True
        End If
        rsTemp.Close()
        rsTemp = Nothing

    End Function

End Class
