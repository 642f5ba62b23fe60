''' <summary>
''' Reads and maintains exam data through the connection MainDb, with most queries filtered by the
''' session number ClassInfo.SSID and the class type ClassInfo.ClassType. The two answer key loaders
''' fill 60 per-question slots in either Questions or Statistics, plus 10 per-section totals.
''' GetScore and MGetScore then grade a single answer against those slots, so the matching loader
''' has to run first for the same session. The other members each open a recordset, read one value
''' or an existence flag, and close it again. InitDatabase empties every exam table once the user
''' confirms.
''' </summary>
Public Class ExamDatabase
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; for example it's
    ''' becomes it''s. Every quoted text value in the queries below passes through this.
    ''' </summary>
    Private Function SqlText(ByVal pValue As String) As String
        Return Replace(pValue, "'", "''")
    End Function

    Public Sub AssignDBAnsKey()
        Dim objCmd As New ADODB.Recordset
        Dim strSQLStmt As String
        Dim intQn As Integer
        'get all answers
        strSQLStmt = "SELECT * FROM ANSWERKEY WHERE SSID = " & ClassInfo.SSID & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' ORDER BY QuestionNo"
        ' Cursor type 1 is a keyset cursor and lock type 3 is optimistic locking. The keyset
        ' cursor is what lets RecordCount return the real row count after the loop; a forward-only
        ' cursor would report -1.
        objCmd.Open(strSQLStmt, MainDb, 1, 3)
        'initialize database to false
        With Questions
            ' Clears all 60 slots first, so a question with no key row keeps an empty answer and
            ' zero scores. Pages and Average are also reset on every pass, which has the same
            ' effect as resetting them once.
            For intQn = 1 To 60
                .Ids(intQn) = 0
                .LabelList(intQn) = ""
                .ScoreA(intQn) = 0
                .ScoreB(intQn) = 0
                .ScoreC(intQn) = 0
                .Keys(intQn) = 0
                .ScoreD(intQn) = 0
                .Pages = 0
                .Average = 0
            Next intQn

            For intQn = 1 To 10
                .Buckets(intQn) = 0
            Next intQn
            'if not answer key found then quit
            If Not objCmd.EOF Then
                'Subscript use to store current q record
                'Store db into array
                Do Until objCmd.EOF
                    ' QuestionNo is used directly as the array index, so key rows are expected to
                    ' number questions 1 to 60, the range cleared above.
                    intQn = objCmd("QuestionNo").Value
                    .Ids(intQn) = intQn
                    ' A null Answer becomes an empty string. GetScore tests for a match before it
                    ' tests for a blank, so a blank student answer against an empty key answer
                    ' earns the correct score, not the blank score.
                    .LabelList(intQn) = IIf(IsDBNull(objCmd("Answer").Value), "", objCmd("Answer").Value)
                    .ScoreA(intQn) = objCmd("CorrectScore").Value
                    .ScoreB(intQn) = objCmd("WrongScore").Value
                    .ScoreC(intQn) = objCmd("MultipleScore").Value
                    .ScoreD(intQn) = objCmd("BlankScore").Value
                    .Keys(intQn) = objCmd("SECID").Value
                    ' Average ends up as the sum of CorrectScore over all key rows, which is the
                    ' maximum total. For example, three questions worth 2 each give 6.
                    .Average = .Average + .ScoreA(intQn)
                    ' SECID 0 means the question belongs to no section. Otherwise SECID indexes
                    ' Buckets and should fall in 1 to 10. For example, Q1 (SECID 2, score 1) and
                    ' Q2 (SECID 2, score 2) give Buckets(2) = 3.
                    If .Keys(intQn) > 0 Then
                        .Buckets(.Keys(intQn)) = .Buckets(.Keys(intQn)) + .ScoreA(intQn)
                    End If
                    objCmd.MoveNext()
                Loop
                'get the number of questions
                .Pages = objCmd.RecordCount()
            End If
        End With
        objCmd.Close()
        objCmd = Nothing
    End Sub

    ''' <summary>
    ''' Same load as AssignDBAnsKey, but for the session given by pSessionNo and into Statistics.
    ''' </summary>
    Public Sub MAssignDBAnsKey(ByVal pSessionNo As Integer)
        Dim objCmd As New ADODB.Recordset
        Dim strSQLStmt As String
        Dim intQn As Integer
        'get all answers
        strSQLStmt = "SELECT * FROM ANSWERKEY WHERE SSID = " & pSessionNo & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' ORDER BY QuestionNo"
        objCmd.Open(strSQLStmt, MainDb, 1, 3)
        'initialize database to false
        With Statistics
            For intQn = 1 To 60
                .Counts(intQn) = 0
                .Names(intQn) = ""
                .Means(intQn) = 0
                .Variances(intQn) = 0
                .StdDevs(intQn) = 0
                .Ranks(intQn) = 0
                .Ranges(intQn) = 0
                .Count = 0
                .Mean = 0
            Next intQn

            For intQn = 1 To 10
                .Percentiles(intQn) = 0
            Next intQn

            'if not answer key found then quit
            If Not objCmd.EOF Then
                'Subscript use to store current q record
                'Store db into array
                Do Until objCmd.EOF
                    intQn = objCmd("QuestionNo").Value
                    .Counts(intQn) = intQn
                    .Names(intQn) = IIf(IsDBNull(objCmd("Answer").Value), "", objCmd("Answer").Value)
                    .Means(intQn) = objCmd("CorrectScore").Value
                    .Variances(intQn) = objCmd("WrongScore").Value
                    .StdDevs(intQn) = objCmd("MultipleScore").Value
                    .Ranges(intQn) = objCmd("BlankScore").Value
                    .Ranks(intQn) = objCmd("SECID").Value
                    .Mean = .Mean + .Means(intQn)
                    If .Ranks(intQn) > 0 Then
                        .Percentiles(.Ranks(intQn)) = .Percentiles(.Ranks(intQn)) + .Means(intQn)
                    End If
                    objCmd.MoveNext()
                Loop
                'get the number of questions
                .Count = objCmd.RecordCount
            End If
        End With
        objCmd.Close()
        objCmd = Nothing
    End Sub

    Public Function GetSessionName() As String
        Dim objCmd As New ADODB.Recordset
        Dim strSQLStmt As String
        Dim strRet As String = ""
        ' ClassInfo.SSID is matched against SSID as the session number. An empty string is
        ' returned when no session is found.
        strSQLStmt = "SELECT Description FROM TSESSION WHERE SSID = " & ClassInfo.SSID & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
        objCmd.Open(strSQLStmt, MainDb, 1, 3)
        'if session found then read its description
        If Not objCmd.EOF Then
            ' The value is assigned as is, while GetScheme converts with ToString, which turns a
            ' DBNull into an empty string.
            strRet = objCmd("Description").Value
        End If
        objCmd.Close()
        objCmd = Nothing
        GetSessionName = strRet
    End Function

    Public Function GetScheme() As String
        Dim objCmd As New ADODB.Recordset
        Dim strSQLStmt As String
        Dim strRet As String = ""
        strSQLStmt = "SELECT Scheme FROM TSESSION WHERE SSID = " & ClassInfo.SSID & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
        objCmd.Open(strSQLStmt, MainDb, 1, 3)
        'if session found then read its scheme
        If Not objCmd.EOF Then
            strRet = objCmd("Scheme").Value.ToString()
        End If
        objCmd.Close()
        objCmd = Nothing
        GetScheme = strRet
    End Function

    Public Function GetScore(ByVal pintQn As Integer, ByVal pstrAnswer As String) As Single
        Dim sngRet As Single
        With Questions
            ' Checks run in a fixed order: an exact match with the key first, then blank, then "*"
            ' for multiple marks, and anything else counts as wrong. Only the student answer is
            ' trimmed. So key "B" and answer " B " give ScoreA, and answer "*" gives ScoreC unless
            ' the key itself is "*".
            If pstrAnswer.Trim = .LabelList(pintQn) Then
                sngRet = .ScoreA(pintQn)
            ElseIf pstrAnswer.Trim = "" Then
                sngRet = .ScoreD(pintQn)
            ElseIf pstrAnswer.Trim = "*" Then
                sngRet = .ScoreC(pintQn)
            Else
                sngRet = .ScoreB(pintQn)
            End If
        End With
        GetScore = sngRet
    End Function

    Public Function MGetScore(ByVal pintQn As Integer, ByVal pstrAnswer As String) As Single
        Dim sngRet As Single
        With Statistics
            ' Same decision order as GetScore, reading the Statistics slots filled by
            ' MAssignDBAnsKey.
            If pstrAnswer.Trim = .Names(pintQn) Then
                sngRet = .Means(pintQn)
            ElseIf pstrAnswer.Trim = "" Then
                sngRet = .Ranges(pintQn)
            ElseIf pstrAnswer.Trim = "*" Then
                sngRet = .StdDevs(pintQn)
            Else
                sngRet = .Variances(pintQn)
            End If
        End With
        MGetScore = sngRet
    End Function

    Public Sub InitDatabase()
        Dim strSQLStmt As String

        ' Chr(13) & Chr(10) puts a line break in the prompt. Nothing is deleted unless the user
        ' answers Yes. The six DELETE statements then run one after another, each as its own
        ' Execute call.
        If MessageBox.Show("The Function Will Delete All Data In The Database." & Chr(13) & Chr(10) & "Proceed ?", "Confirmation", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            'delete tSession
            strSQLStmt = "DELETE * FROM TSESSION"
            MainDb.Execute(strSQLStmt)
            'delete ScanForm
            strSQLStmt = "DELETE * FROM SCANFORM"
            MainDb.Execute(strSQLStmt)
            'delete StudList
            strSQLStmt = "DELETE * FROM STUDLIST"
            MainDb.Execute(strSQLStmt)
            'delete answerkey
            strSQLStmt = "DELETE * FROM ANSWERKEY"
            MainDb.Execute(strSQLStmt)
            'delete P3Scheme
            strSQLStmt = "DELETE * FROM SCHEME"
            MainDb.Execute(strSQLStmt)
            'delete P4Scheme
            strSQLStmt = "DELETE * FROM P4SCHEME"
            MainDb.Execute(strSQLStmt)

            MessageBox.Show("All Data Deleted.", "Message")
        End If
    End Sub

    Public Function StudListExist() As Boolean
        Dim objCmd As New ADODB.Recordset
        Dim strSQLStmt As String
        Dim bExist As Boolean = True
        'check if student list exist
        strSQLStmt = "SELECT COUNT(*) FROM STUDLIST WHERE ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
        objCmd.Open(strSQLStmt, MainDb, 1, 3)
        'if not exist  then quit
        If IsDBNull(objCmd(0).Value) Or objCmd(0).Value = 0 Then bExist = False
        objCmd.Close()
        objCmd = Nothing
        StudListExist = bExist
    End Function

    Public Function StudIDExist(ByVal pTable As String, ByVal pIndexNo As String, ByVal pYr As String, ByVal pLevel As String, ByVal pLanguage As String) As Boolean
        Dim objCmd As New ADODB.Recordset
        Dim strSQLStmt As String = ""

        ' Any error from here on jumps to ErrHandle. The success path returns before reaching that
        ' label. The handler shows two messages, and End then stops the whole application.
        On Error GoTo ErrHandle
        Dim bExist As Boolean = False
        'check if studid exist
        If (pTable = "STUDLIST") Then
            ' A STUDLIST match needs the year (converted with Val, so "3A" becomes 3), level,
            ' language, index number and class type. A SCANFORM match needs the current session
            ' and StudentNo. Any other table name leaves the statement empty, so Open fails and
            ' control goes to the handler.
            strSQLStmt = "SELECT * FROM " & pTable & " WHERE Yr = " & Val(pYr) & " AND StudLevel = '" & SqlText(pLevel) & "' AND LanguageCD = '" & SqlText(pLanguage) & "' AND StudIndexNo = '" & SqlText(pIndexNo) & "' AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
        ElseIf (pTable = "SCANFORM") Then
            strSQLStmt = "SELECT * FROM " & pTable & " WHERE SSID = " & ClassInfo.SSID & " AND StudentNo = '" & SqlText(pIndexNo) & "' AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
        End If

        objCmd.Open(strSQLStmt, MainDb, 1, 3)
        'if not exist  then quit
        If Not objCmd.EOF Then bExist = True
        objCmd.Close()
        objCmd = Nothing
        Return bExist
ErrHandle:
        MessageBox.Show("Error in #1 " & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        MessageBox.Show("Please check your Import Student Again", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End

    End Function

    Public Function GetStudNRIC(ByVal pIndexNo As String) As String
        Dim objCmd As New ADODB.Recordset
        Dim strSQLStmt As String
        Dim strRet As String = ""
        'check if studid exist
        With ClassInfo
            ' Student lookups take the year from ClassInfo.SubjectCode, the level from LevelCode
            ' and the language from Remarks. When no row matches, the result is an empty string.
            strSQLStmt = "SELECT * FROM STUDLIST WHERE StudIndexNo = '" & SqlText(pIndexNo) & "'" & " AND Yr = " & Val(.SubjectCode) & " AND StudLevel = '" & SqlText(.LevelCode) & "' AND LanguageCD = '" & SqlText(.Remarks) & "'" & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
        End With
        objCmd.Open(strSQLStmt, MainDb, 1, 3)
        'if not exist  then quit
        If Not objCmd.EOF Then
            strRet = objCmd("StudNRIC").Value.ToString.Trim
        End If
        objCmd.Close()
        objCmd = Nothing
        GetStudNRIC = strRet
    End Function

    Public Function GetStudName(ByVal pIndexNo As String) As String
        Dim objCmd As New ADODB.Recordset
        Dim strSQLStmt As String
        Dim strRet As String = ""
        'check if studid exist
        With ClassInfo
            ' Same filter as GetStudNRIC; the StudName column is returned trimmed.
            strSQLStmt = "SELECT * FROM STUDLIST WHERE StudIndexNo = '" & SqlText(pIndexNo) & "'" & " AND Yr = " & Val(.SubjectCode) & " AND StudLevel = '" & SqlText(.LevelCode) & "' AND LanguageCD = '" & SqlText(.Remarks) & "'" & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
        End With
        objCmd.Open(strSQLStmt, MainDb, 1, 3)
        'if not exist  then quit
        If Not objCmd.EOF Then
            strRet = objCmd("StudName").Value.ToString.Trim
        End If
        objCmd.Close()
        objCmd = Nothing
        GetStudName = strRet
    End Function

    Public Function GetStudClass(ByVal pIndexNo As String) As String
        Dim objCmd As New ADODB.Recordset
        Dim strSQLStmt As String
        Dim strRet As String = ""
        'check if studid exist
        With ClassInfo
            ' Same filter as GetStudNRIC; the StudClass column is returned trimmed.
            strSQLStmt = "SELECT * FROM STUDLIST WHERE StudIndexNo = '" & SqlText(pIndexNo) & "'" & " AND Yr = " & Val(.SubjectCode) & " AND StudLevel = '" & SqlText(.LevelCode) & "' AND LanguageCD = '" & SqlText(.Remarks) & "'" & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
        End With
        objCmd.Open(strSQLStmt, MainDb, 1, 3)
        'if not exist  then quit
        If Not objCmd.EOF Then
            strRet = objCmd("StudClass").Value.ToString.Trim
        End If
        objCmd.Close()
        objCmd = Nothing
        GetStudClass = strRet
    End Function

    Public Function QNExist(ByVal pintQn As Integer) As Boolean
        Dim objCmd As New ADODB.Recordset
        Dim strSQLStmt As String
        Dim bExist As Boolean = False
        'check if question exist
        strSQLStmt = "SELECT QuestionNo FROM ANSWERKEY WHERE SSID = " & ClassInfo.SSID & " AND QuestionNo = " & pintQn & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
        objCmd.Open(strSQLStmt, MainDb, 1, 3)
        'if not exist  then quit
        If objCmd.RecordCount > 0 Then bExist = True
        objCmd.Close()
        objCmd = Nothing
        QNExist = bExist
    End Function

    ' function to check whether the answerkey profile has been set
    Public Function AnsKeyExist() As Boolean
        Dim objCmd As New ADODB.Recordset
        Dim strSQLStmt As String
        Dim bExist As Boolean = True
        'check if answer key exist
        strSQLStmt = "SELECT COUNT(*) FROM ANSWERKEY WHERE SSID = " & ClassInfo.SSID & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
        objCmd.Open(strSQLStmt, MainDb, 1, 3)
        'if not exist  then quit
        If IsDBNull(objCmd(0).Value) Or objCmd(0).Value = 0 Then bExist = False
        objCmd.Close()
        objCmd = Nothing
        AnsKeyExist = bExist
    End Function

End Class
