Imports System.IO
Imports ADODB

''' <summary>
''' Data-access helpers for the session, scan-data and answer-key tables. They use the shared
''' connection and state held in MainModule.
''' </summary>
Public Class ExamDatabase3

    ''' <summary>
    ''' Asks for confirmation, then empties all three tables and removes the .jpg files from the
    ''' image folder. Returns True only when the user chose Yes.
    ''' </summary>
    Public Function dBInit() As Boolean
        Dim ff As Boolean = False
        Dim oTables As String() = {"TSESSION", "SCANDATA", "ANSWERKEY"}

        Dim dRes As DialogResult = MessageBox.Show("The Function Will Delete All Data and Images From The Database." & vbCrLf & "Proceed ?", "Initialise Database", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

        If dRes = Windows.Forms.DialogResult.Yes Then
            With MainModule.MainDb
                For Each oTable As String In oTables
                    ' Each statement removes every row of one table. The tables are cleared in the
                    ' order they are listed.
                    .Execute("DELETE * FROM " & oTable)
                Next

                ' The Kill pattern is built by appending "*.jpg" directly to ImageFolder, so the
                ' folder setting must end with a path separator. Kill is reached only when the
                ' folder holds at least one file of any type.
                If IO.Directory.GetFiles(MainModule.Settings.ImageFolder).Length > 0 Then
                    Kill(MainModule.Settings.ImageFolder & "*.jpg")
                End If
            End With

            MessageBox.Show("All Data Deleted.", "Initialise Database", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ff = True
        End If
        Return ff
    End Function

    ''' <summary>
    ''' Loads the current session's answer key into the Questions arrays, which GetScore reads
    ''' later. ClassInfo.Total is used as the SSID.
    ''' </summary>
    Public Sub dBAssignAnsKey()
        Dim oRS As New Recordset
        Dim X As Short

        With MainModule.Questions
            ' Clears slots 1 to MaxQuestionsPerForm, so a question missing from the key keeps Id
            ' 0, an empty label and zero scores.
            For X = 1 To MainModule.Settings.MaxQuestionsPerForm
                .Ids(X) = 0
                .ScoreA(X) = 0
                .ScoreB(X) = 0
                .ScoreC(X) = 0
                .ScoreD(X) = 0
                .Pages = 0
                .Average = 0
                .LabelList(X) = ""
            Next

            ' Val turns the stored total into a number, so a non-numeric value queries SSID 0.
            If MainModule.RunQuery(oRS, "SELECT * FROM ANSWERKEY WHERE SSID = " & Val(MainModule.ClassInfo.Total) & " ORDER BY QuestionNo") Then

                While oRS.EOF = False
                    ' QuestionNo is used directly as the array index, so it must lie within the
                    ' bounds of the Questions arrays.
                    X = CShort(oRS.Fields("QuestionNo").Value)
                    .Ids(X) = X
                    .LabelList(X) = ""

                    If Not IsDBNull(oRS.Fields("Answer").Value) Then
                        .LabelList(X) = Trim(oRS.Fields("Answer").Value)
                    End If
                    ' The four columns map as follows: ScoreA is correct, ScoreB is wrong, ScoreC
                    ' is multiple and ScoreD is blank. GetScore chooses among them in that sense.
                    .ScoreA(X) = oRS.Fields("CorrectScore").Value
                    .ScoreB(X) = oRS.Fields("WrongScore").Value
                    .ScoreC(X) = oRS.Fields("MultipleScore").Value
                    .ScoreD(X) = oRS.Fields("BlankScore").Value
                    ' Average becomes the sum of the correct scores, which is the highest
                    ' attainable total. For example, 40 questions worth 2.5 each give 100.
                    .Average += oRS.Fields("CorrectScore").Value
                    oRS.MoveNext()
                End While
                ' Pages receives the recordset's RecordCount, meaning the number of key rows when
                ' the cursor supports counting.
                .Pages = oRS.RecordCount
            End If

            oRS.Close()
        End With
        oRS = Nothing
    End Sub


    ''' <summary>
    ''' Returns False and shows the error text when the delete throws. A RecNo that matches no row
    ''' still returns True.
    ''' </summary>
    Public Function dBDeleteRecord(pRecNo As Integer) As Boolean
        dBDeleteRecord = True

        Try
            MainModule.MainDb.Execute("DELETE FROM SCANDATA WHERE RecNo = " & CStr(pRecNo))
        Catch ex As Exception
            MessageBox.Show("Problem Deleting The Record !!!" & vbCrLf & vbCrLf & Err.Description, "Delete Record", MessageBoxButtons.OK, MessageBoxIcon.Information)
            dBDeleteRecord = False
        End Try
    End Function

    ''' <summary>
    ''' COUNT(*) yields one row, so Fields(0) is read without an EOF check. A null or zero count
    ''' means the session has no key rows.
    ''' </summary>
    Public Function AnsKeyExist(pSSID As Integer) As Boolean
        Dim oRS As New Recordset
        AnsKeyExist = True

        MainModule.RunQuery(oRS, "SELECT COUNT(*) FROM ANSWERKEY WHERE SSID = " & pSSID)

        If IsDBNull(oRS.Fields(0).Value) = True Or oRS.Fields(0).Value = 0 Then
            AnsKeyExist = False
        End If

        oRS.Close()
        oRS = Nothing
    End Function

    ''' <summary>
    ''' Copies the paper number, course title, course date and examiner of the current session into
    ''' ClassInfo, then builds a display title. When no row matches, ClassInfo keeps its previous
    ''' values.
    ''' </summary>
    Public Sub GetSSProperties()
        Dim oRS As New ADODB.Recordset
        Dim oSQL As String

        oSQL = "SELECT * FROM TSESSION WHERE SSID = " & MainModule.ClassInfo.Total
        oRS.Open(oSQL, MainModule.MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If oRS.EOF = False Then

            With MainModule.ClassInfo
                .Code = oRS.Fields("PaperNo").Value
                .Location = oRS.Fields("CourseTitle").Value
                .Schedule = oRS.Fields("CourseDate").Value
                .Contact = oRS.Fields("Examiner").Value
                ' Total is zero-padded to three digits. For example, Total 7, Location "Math" and
                ' Schedule "June" give "007-Math-June".
                .Title = Format(.Total, "000") & "-" & .Location & "-" & .Schedule
            End With
        End If

        oRS.Close()
        oRS = Nothing

    End Sub

    ''' <summary>
    ''' Scores one answer against the loaded key. An exact match earns ScoreA, a blank earns ScoreD,
    ''' "*" earns ScoreC, and anything else earns ScoreB.
    ''' </summary>
    Public Function GetScore(pQN As Integer, pANSWER As String) As Single
        GetScore = 0
        Dim oAns As String = pANSWER.Trim

        ' A lone dash counts as a blank answer.
        If oAns = "" Or oAns = "-" Then
            oAns = ""
        End If

        With MainModule.Questions
            ' The comparison is case-sensitive and runs before the blank test. So where a
            ' question's key label is empty, a blank answer earns the correct score.
            If oAns = .LabelList(pQN) Then
                GetScore = .ScoreA(pQN)
            ElseIf oAns = "" Then
                GetScore = .ScoreD(pQN)
            ElseIf oAns = "*" Then
                GetScore = .ScoreC(pQN)
            Else
                GetScore = .ScoreB(pQN)
            End If
        End With
    End Function

    ''' <summary>
    ''' The result is whatever RunQuery reports for a lookup of this SSID. The recordset is closed
    ''' in either case.
    ''' </summary>
    Public Function SSIDExist(pSSID As Integer) As Boolean
        SSIDExist = False
        Dim oRs As Recordset = New Recordset
        Dim oSQL As String = "SELECT * FROM TSESSION WHERE SSID = " & pSSID

        If MainModule.RunQuery(oRs, oSQL) = True Then
            SSIDExist = True
        End If

        oRs.Close()
        oRs = Nothing
    End Function

    Public Function EmployeeNoExist(pEMPNO As String) As Boolean
        EmployeeNoExist = False
        Dim oRs As Recordset = New Recordset
        ' Single quotes are doubled so the value stays inside the SQL string literal. The search
        ' is limited to the current session.
        Dim oSQL As String = "SELECT * FROM SCANDATA WHERE SSID = " & MainModule.ClassInfo.Total & " AND EmployeeNo = '" & Replace(pEMPNO, "'", "''") & "'"

        If MainModule.RunQuery(oRs, oSQL) = True Then
            EmployeeNoExist = True
        End If

        oRs.Close()
        oRs = Nothing
    End Function

    Public Function ForeignNoExist(pFOREIGNNO As String) As Boolean
        ForeignNoExist = False
        Dim oRs As Recordset = New Recordset
        ' Same lookup as EmployeeNoExist, but on the ForeignNo column.
        Dim oSQL As String = "SELECT * FROM SCANDATA WHERE SSID = " & MainModule.ClassInfo.Total & " AND ForeignNo = '" & Replace(pFOREIGNNO, "'", "''") & "'"

        If MainModule.RunQuery(oRs, oSQL) = True Then
            ForeignNoExist = True
        End If

        oRs.Close()
        oRs = Nothing
    End Function

    ''' <summary>
    ''' Maps a one-letter code to a course name. Any other code, including a lowercase letter, gives
    ''' an empty string.
    ''' </summary>
    Public Function CourseType(pTYPE As String) As String
        CourseType = ""

        If pTYPE = "T" Then
            CourseType = "Type"
        ElseIf pTYPE = "S" Then
            CourseType = "Special"
        ElseIf pTYPE = "B" Then
            CourseType = "Basic"
        End If
    End Function

    ''' <summary>
    ''' Indexes 1 and 2 return their own digit as text, 3 returns "Others", and anything else
    ''' returns an empty string.
    ''' </summary>
    Public Function PaperNoText(Index As Int16) As String
        PaperNoText = ""

        Select Case Index
            Case 1, 2
                PaperNoText = Index.ToString.Trim()
            Case 3
                PaperNoText = "Others"
        End Select
    End Function

End Class
