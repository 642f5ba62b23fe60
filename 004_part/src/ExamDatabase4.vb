' Gives the scanning program its database access through ADO recordsets over the shared MainDb
' connection, with a few WinForms prompts and controls. Most methods build SQL filters from the
' current context in ClassInfo and Settings (class type C, S or V or Session mode, a year or
' academic-year key, and round scanning), run them through RunQuery or Recordset.Open, and return
' a flag, count or value. dBAssignAnsKey loads ANSWERKEY rows into the shared Questions object,
' which GetScore, DataTally and GetResponse2 read afterwards. LoadStudentList fills
' ClassInfo.Entries, which the Student* properties search through GetStudentDetails. DataTally
' checks the rows shown in a ListView against the other scan round in SCANFORM. Text values go
' through SqlText before they are placed in quotes, and numbers go through Val.
Imports ADODB
Imports System.IO
Imports System.Text.RegularExpressions

Public Class ExamDatabase4
    ''' <summary>
    ''' These four fields hold the result of the last GetStudentDetails call. Each property getter
    ''' refills all four before it returns one of them, so a value stored through a setter lasts
    ''' only until the next read of any property.
    ''' </summary>
    Private mStudentNRIC As String 'local copy
    Private mStudentRegNo As String 'local copy
    Private mStudentIndexNo As String 'local copy
    Private mStudentName As String 'local copy

    ''' <summary>
    ''' This is the class's default indexed property. Reading it runs GetStudentDetails against
    ''' ClassInfo.Entries and returns the matched entry's NRIC part. When nothing matches, it
    ''' returns pStudID if pIDType is "N" and "" for any other type. The setter ignores the three
    ''' index arguments and only stores the value.
    ''' </summary>
    Default Public Property StudentNRIC(ByVal pStudID As String, ByVal pIDType As String, ByVal pClass As String) As String
        Get
            GetStudentDetails(pStudID, pIDType, pClass)
            Return mStudentNRIC
        End Get
        Set(ByVal Value As String)
            mStudentNRIC = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading this looks up the student the same way as StudentNRIC and returns the RegNo part of
    ''' the matched entry. When nothing matches, it returns pStudID for type "R" and "" otherwise.
    ''' The setter ignores the index arguments.
    ''' </summary>
    Public Property StudentRegNo(ByVal pStudID As String, ByVal pIDType As String, ByVal pClass As String) As String
        Get
            GetStudentDetails(pStudID, pIDType, pClass)
            Return mStudentRegNo
        End Get
        Set(ByVal Value As String)
            mStudentRegNo = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading this gives the IndexNo part of the matched entry. When nothing matches, it returns
    ''' pStudID for type "I" and "" otherwise. The setter ignores the index arguments.
    ''' </summary>
    Public Property StudentIndexNo(ByVal pStudID As String, ByVal pIDType As String, ByVal pClass As String) As String
        Get
            GetStudentDetails(pStudID, pIDType, pClass)
            Return mStudentIndexNo
        End Get
        Set(ByVal Value As String)
            mStudentIndexNo = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading this gives the Name part of the matched entry. When no entry matches, it is always
    ''' "", because GetStudentDetails never presets the name from pStudID.
    ''' </summary>
    Public Property StudentName(ByVal pStudID As String, ByVal pIDType As String, ByVal pClass As String) As String
        Get
            GetStudentDetails(pStudID, pIDType, pClass)
            Return mStudentName
        End Get
        Set(ByVal Value As String)
            mStudentName = Value
        End Set
    End Property

    ''' <summary>
    ''' Asks the user first. On Yes it empties the five core tables, deletes the jpg and png files
    ''' in the image folder and in its AnswerKey subfolder, and empties SCHEME and P4SCHEME when
    ''' they exist. It returns True only when the user said Yes and every step finished. If a step
    ''' throws, the deletions already made stay in place and the result is False.
    ''' </summary>
    Public Function dBInit() As Boolean
        ' lst(4) gives five slots, indexes 0 to 4, one for each table emptied in the loop below.
        Dim lst(4) As String
        Dim mHasDetleted As Boolean = False
        lst(0) = "SCANFORM"
        lst(1) = "ANSWERKEY"
        lst(2) = "STUDLIST"
        lst(3) = "STUDCLASS"
        lst(4) = "TSESSION"
        Try
            LogMessage("MB:-The Function Will Delete All Data and Images From The Database. Proceed ?")
            If MessageBox.Show("The Function Will Delete All Data and Images From The Database." & vbCrLf & _
                               "Proceed ?", "Initialise Database", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                LogMessage("MB:->>Yes")
                ' The tables are emptied in list order. An exception on any table skips the
                ' remaining tables and every file step.
                For lngX As Short = 0 To lst.GetUpperBound(0)
                    MainDb.Execute("DELETE * FROM " & lst(lngX))
                Next
                ' The count check only decides whether to search at all. The *.jpg and *.png
                ' patterns then pick the files, so other file types in the folder are kept.
                If Directory.GetFiles(Settings.ImageFolder).Length > 0 Then
                    Dim astrADesigns As String() = {"*.jpg", "*.png"}
                    For temp1 As Short = 0 To astrADesigns.GetUpperBound(0)
                        Dim Filename = Directory.GetFiles(EnsureTrailingSlash(Settings.ImageFolder), astrADesigns(temp1).ToString)
                        For Each delfile1 As String In Filename
                            ' The file is checked again just before deletion, so a file removed
                            ' after the listing is skipped without an exception.
                            If File.Exists(delfile1) Then
                                File.Delete(delfile1)
                            End If
                        Next
                    Next
                End If
                ' These two tables are emptied only when the ADOX catalog lists them, because a
                ' DELETE on a table that does not exist would throw and end the method with False.
                If IsExistingTable("SCHEME") = True Then
                    MainDb.Execute("DELETE * FROM SCHEME")
                End If
                If IsExistingTable("P4SCHEME") = True Then
                    MainDb.Execute("DELETE * FROM P4SCHEME")
                End If

                ' Directory.Exists is tested first because Directory.GetFiles throws on a folder
                ' that does not exist. A missing AnswerKey folder simply skips this part.
                If Directory.Exists(EnsureTrailingSlash(Settings.ImageFolder) & "AnswerKey") Then
                    If Directory.GetFiles(EnsureTrailingSlash(Settings.ImageFolder) & "AnswerKey").Length > 0 Then
                        Dim astrADesigns As String() = {"*.jpg", "*.png"}
                        For temp2 As Short = 0 To astrADesigns.GetUpperBound(0)
                            Dim aFiles As String()
                            ' EnsureTrailingSlash is applied twice: once to join the base folder
                            ' with "AnswerKey", and once so the search path itself ends in a
                            ' separator.
                            aFiles = Directory.GetFiles(EnsureTrailingSlash(EnsureTrailingSlash(Settings.ImageFolder) & "AnswerKey"), astrADesigns(temp2).ToString)
                            For Each delfile2 As String In aFiles
                                If File.Exists(delfile2) Then
                                    File.Delete(delfile2)
                                End If
                            Next
                        Next
                    End If
                End If
                MessageBox.Show("All Data Deleted.", "Initialise Database", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                LogMessage("MB:-dBInit: All Data Deleted.")
                ' The flag is set only after every delete and the final message, so True means the
                ' whole run completed.
                mHasDetleted = True
            Else
                LogMessage("MB:->>No")
            End If
            Return mHasDetleted
        Catch ex As Exception
            WriteSupportLog("W8 dBInit, " & ex.Message & ".." & ex.StackTrace.ToString())
            LogMessage("clsTORRERO8: 1 dBInit: EXERROR:  ")
            LogMessage("", ex, True)
            Return mHasDetleted
        End Try
    End Function

    ''' <summary>
    ''' Clears Questions and loads the answer key for the current context, ordered by QuestionNo.
    ''' Each row goes into the slot given by its QuestionNo. Afterwards, Columns counts the
    ''' questions that have an answer, Average holds the sum of their correct scores, IsActive is
    ''' True if any question is blank, Buckets(1 to 10) hold the correct-score total for each
    ''' section, Remark holds the first non-blank FormPg1, and Pages holds the row count or the
    ''' session's survey total.
    ''' </summary>
    Public Sub dBAssignAnsKey()
        Dim rsTMP As New Recordset
        Dim intX As Short
        Dim strSubField As String = "", strSubValue As String = ""
        Dim IsIntegar As Boolean = True

        Try
            ' This year-key choice is repeated in many methods here. When YearKeyField is
            ' "txtAcademicYr", the filter uses AcademicYr with ClassInfo.Room as quoted text.
            ' Otherwise it uses Yr with ClassInfo.SubjectCode as a number. The pair is only used
            ' when Settings.OperatedByYear is set.
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strSubField = "AcademicYr"
                If ClassInfo.Room IsNot Nothing Then strSubValue = ClassInfo.Room.Trim
                IsIntegar = False
            Else
                strSubField = "Yr"
                strSubValue = ClassInfo.SubjectCode.Trim
            End If
            Dim strSQL As String = ""
            ' The branches are tested in order. Flag 0 with type C filters by year, type and
            ' session only. Type S adds StudLevel. Session mode uses session and type plus the
            ' optional year key. Every other case filters by year, type and session, and adds
            ' level and class when the type is C, which covers type C with a nonzero Flag.
            If ClassInfo.Flag = 0 And ClassInfo.ClassType = "C" Then
                strSQL = "SELECT * FROM ANSWERKEY WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & ClassInfo.SSID & " "
            ElseIf ClassInfo.ClassType = "S" Then
                strSQL = "SELECT * FROM ANSWERKEY WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & ClassInfo.SSID & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' "
            ElseIf Settings.ModuleType.Trim = "Session" Then
                strSQL = "SELECT * FROM ANSWERKEY WHERE SSID = " & ClassInfo.SSID & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
                ' Val makes the plain year an unquoted number, while an academic year goes in
                ' quotes. For example, SubjectCode "15" gives "AND Yr = 15", and Room "AY1" gives
                ' "AND AcademicYr = 'AY1'".
                If Settings.OperatedByYear Then strSQL = strSQL & "AND " & strSubField & " = " & IIf(IsIntegar, Val(strSubValue), "'" & SqlText(strSubValue) & "'") & " "
            Else
                strSQL = "SELECT * FROM ANSWERKEY WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & ClassInfo.SSID & " "
                If ClassInfo.ClassType = "C" Then strSQL = strSQL & "AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "' "
            End If
            ' Every branch above ends with a space, so ORDER BY can be appended directly.
            strSQL = strSQL & "ORDER BY QuestionNo"
            ' Questions is shared state. GetScore, DataTally and GetResponse2 read what this
            ' method leaves in it, so it has to run before them for the same context.
            With Questions
                Dim bTotSurveyQnNotSet As Boolean = False
                Dim sTotalSurveyQn As String = "0"
                ' Only for survey type V: bTotSurveyQnNotSet becomes True when the session's
                ' SurveyQn is above zero. In that case Pages is replaced by that total after the
                ' load.
                If ClassInfo.ClassType.ToUpper = "V" Then
                    sTotalSurveyQn = ScanControl.GetTotalSurveyQn(ClassInfo.SubjectCode, ClassInfo.SSID, ClassInfo.ClassType)
                    If Val(sTotalSurveyQn) > 0 Then bTotSurveyQnNotSet = True
                End If

                ' Slots 1 to MaxQuestionsPerForm are reset first, so a question missing from the
                ' key keeps Ids 0, blank text and zero scores. Index 0 is not used.
                For intX = 1 To Settings.MaxQuestionsPerForm
                    .Ids(intX) = 0
                    .ScoreA(intX) = 0
                    .ScoreB(intX) = 0
                    .ScoreC(intX) = 0
                    .ScoreD(intX) = 0
                    .LabelList(intX) = ""
                    .Keys(intX) = ""
                    .Notes(intX) = ""
                Next intX
                ' Ten buckets are cleared because only section ids 1 to 10 are added up below.
                For intX = 1 To 10
                    .Buckets(intX) = 0
                Next intX
                ' The summary fields are reset too, because the loop only adds to Average and
                ' Columns and only fills Title and Remark when they are empty.
                .Pages = 0
                .Columns = 0
                .Average = 0
                .Title = ""
                .IsActive = False
                .Remark = ""
                WriteDebugLog("+ clsTORRERO8: dbAssignAnskey: ")
                If RunQuery(rsTMP, strSQL) = True Then
                    Dim intX2 As Integer = 1
                    Do While Not rsTMP.EOF
                        'set Formguid
                        If intX2 = 1 And rsTMP.Fields("FormPg1").Value.ToString().Trim() <> "" Then
                            .Remark = rsTMP.Fields("FormPg1").Value.ToString()
                            intX2 += 1
                        End If
                        ' QuestionNo chooses the slot, and Ids records which slots hold a
                        ' question. With keys for questions 1, 2 and 5, Ids(3) and Ids(4) stay 0.
                        intX = rsTMP!QuestionNo.Value
                        .Ids(intX) = intX
                        .LabelList(intX) = ""
                        If Not IsDBNull(rsTMP!Answer.Value) Then 'Handles Blank QN
                            .LabelList(intX) = rsTMP!Answer.Value.ToString().Trim()
                        End If
                        If Not IsDBNull(rsTMP!SECID.Value) Then
                            .Keys(intX) = rsTMP!SECID.Value.ToString().Trim()
                        End If
                        If Not IsDBNull(rsTMP!SECName.Value) Then
                            .Notes(intX) = rsTMP!SECName.Value.ToString().Trim()
                        End If
                        ' ScoreA holds the correct score, ScoreB the wrong score, ScoreC the
                        ' multiple-mark score and ScoreD the blank score. GetScore picks among
                        ' them in that sense.
                        .ScoreA(intX) = rsTMP!CorrectScore.Value
                        .ScoreB(intX) = rsTMP!WrongScore.Value
                        .ScoreC(intX) = rsTMP!MultipleScore.Value
                        .ScoreD(intX) = rsTMP!BlankScore.Value
                        ' Only answered questions count toward Columns and Average, and Average is
                        ' a running sum, not a mean. For example, answers "A", "" and "C" with
                        ' correct scores 2, 2 and 3 give Columns 2, Average 5 and IsActive True.
                        If .LabelList(intX).Trim <> "" Then
                            .Average += rsTMP!CorrectScore.Value
                            .Columns += 1
                        Else
                            .IsActive = True
                        End If
                        ' Title comes from the first row's DateScanned in dd/MM/yyyy HH:mm:ss
                        ' form. If that row has a null date, the current time is used. Later rows
                        ' never change it.
                        If .Title = "" Then
                            If IsDBNull(rsTMP!DateScanned.Value) Then
                                .Title = Format(Now, "dd/MM/yyyy HH:mm:ss")
                            Else
                                .Title = Format(rsTMP!DateScanned.Value, "dd/MM/yyyy HH:mm:ss")
                            End If
                        End If
                        'Calculate total score per section
                        If Val(.Keys(intX)) > 0 And Val(.Keys(intX)) < 11 Then
                            .Buckets(.Keys(intX)) = .Buckets(.Keys(intX)) + .ScoreA(intX)
                        End If
                        rsTMP.MoveNext()
                    Loop
                End If
                ' Pages is set from RecordCount, whatever RunQuery returned. For a key with
                ' questions 1, 2 and 3 it is 3.
                .Pages = rsTMP.RecordCount

                'Override this value if surveyQn has been set for the session.
                If bTotSurveyQnNotSet And rsTMP.RecordCount > 0 Then
                    .Pages = Val(sTotalSurveyQn)
                End If

                rsTMP.Close()
                rsTMP = Nothing
            End With
        Catch ex As Exception
            WriteSupportLog("W8 dBAssignAnsKey, " & ex.Message & ".." & ex.StackTrace.ToString())
            LogMessage("clsTORRERO8: 1 dBAssignAnsKey: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Scans the 1-based Collection in order for an item whose trimmed text equals the trimmed key,
    ''' and stops at the first match. An empty collection returns False without looping. If an
    ''' exception is caught, the function ends without a Return and gives the default False.
    ''' </summary>
    Public Function FoundDuplicate(ByRef pRS As Collection, ByVal pKEY As String) As Boolean
        Dim blnFound As Boolean = False
        Try
            Dim intX As Integer, bytCNT As Integer
            If pRS.Count > 0 Then
                bytCNT = pRS.Count
                For intX = 1 To bytCNT
                    If pRS.Item(intX).ToString.Trim = pKEY.Trim Then
                        blnFound = True
                        Exit For
                    End If
                Next
            End If
            Return blnFound
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 FoundDuplicate: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Counts ANSWERKEY rows for the current year, type and session, and for type C also the level
    ''' and class. It returns False when the count is null or zero and True otherwise.
    ''' </summary>
    Public Function AnsKeyExist() As Boolean
        Dim rsTMP As New Recordset
        Dim strSQL As String, blnIsANSKEY As Boolean = True
        strSQL = "SELECT COUNT(*) FROM ANSWERKEY WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & Val(ClassInfo.SSID) & " "
        Try
            If ClassInfo.ClassType = "C" Then
                strSQL = strSQL & "AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "'"
            End If
            WriteDebugLog("+ clsTORRERO8: AnsKeyExist: ")
            RunQuery(rsTMP, strSQL)
            ' COUNT(*) always yields a number, so in practice the zero test decides the result.
            If IsDBNull(rsTMP.Fields(0).Value) Or rsTMP.Fields(0).Value = 0 Then blnIsANSKEY = False
            rsTMP.Close()
            rsTMP = Nothing
            Return blnIsANSKEY
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 AnsKeyExist: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' The branch is chosen by ClassInfo.ClassType, but the filter values come from the parameters.
    ''' Type C matches year, type, level and class. Type S matches year, type, level and session.
    ''' Session mode matches type and session plus the optional year key. Any other case matches
    ''' year, type and session. The result follows RunQuery's return value.
    ''' </summary>
    Public Function StudentListExist(ByVal pSSID As Integer, _
                                     ByVal pYEAR As String, _
                                     ByVal pSTUDLEVEL As String, _
                                     ByVal pSTUDCLASS As String, _
                                     ByVal pCLASSTYPE As String) As Boolean
        Dim rsTMP As New Recordset, strSQL As String = ""
        Dim mStudListExist As Boolean = False

        Dim strSubField As String = "", strSubValue As String = ""
        Dim IsIntegar As Boolean = True

        Try
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strSubField = "AcademicYr"
                If ClassInfo.Room IsNot Nothing Then strSubValue = ClassInfo.Room.Trim
                IsIntegar = False
            Else
                strSubField = "Yr"
                strSubValue = ClassInfo.SubjectCode.Trim
            End If

            If ClassInfo.ClassType = "C" Then
                strSQL = "SELECT * FROM STUDLIST WHERE Yr = " & Val(pYEAR) & " AND ClassType = '" & SqlText(pCLASSTYPE) & "' AND StudLevel = '" & SqlText(pSTUDLEVEL) & "' AND StudClass = '" & SqlText(pSTUDCLASS) & "'"
            ElseIf ClassInfo.ClassType = "S" Then
                strSQL = "SELECT * FROM STUDLIST WHERE Yr = " & Val(pYEAR) & " AND ClassType = '" & SqlText(pCLASSTYPE) & "' AND StudLevel = '" & SqlText(pSTUDLEVEL) & "' AND SSID = " & Val(pSSID)
            ElseIf Settings.ModuleType.Trim = "Session" Then
                strSQL = "SELECT * FROM STUDLIST WHERE ClassType = '" & SqlText(pCLASSTYPE) & "' AND SSID = " & Val(pSSID) & " "
                If Settings.OperatedByYear Then strSQL = strSQL & "AND " & strSubField & " = " & IIf(IsIntegar, Val(strSubValue), "'" & SqlText(strSubValue) & "'") & " "
            Else
                strSQL = "SELECT * FROM STUDLIST WHERE Yr = " & Val(pYEAR) & " AND ClassType = '" & SqlText(pCLASSTYPE) & "' AND SSID = " & Val(pSSID)
            End If

            WriteDebugLog("+ clsTORRERO8: StudenyListExist: ")
            If RunQuery(rsTMP, strSQL) = True Then
                mStudListExist = True
                ' The recordset is closed only when the query succeeded. After a False result it
                ' is just released.
                rsTMP.Close()
            End If
            rsTMP = Nothing
            Return mStudListExist
        Catch ex As Exception
            WriteSupportLog("W8 StudentListExist, " & ex.Message & ".." & ex.StackTrace.ToString())
            LogMessage("clsTORRERO8: 1 StudentListExist: ExERROR: ")
            LogMessage("", ex, True)
            Return mStudListExist
        End Try
    End Function

    ''' <summary>
    ''' Scores one response against the key loaded in Questions. A non-empty answer found in the key
    ''' text gets ScoreA, an empty or "-" answer gets ScoreD, "*" gets ScoreC, and anything else
    ''' gets ScoreB. Because the test is Contains, with key "AC" the answers "A", "C" and "AC" all
    ''' score as correct, but "CA" does not.
    ''' </summary>
    Public Function GetScore(ByVal pQN As Integer, ByVal pANSWER As String) As Single
        Dim mScore As Single = 0
        Dim aANS As String = pANSWER.Trim
        Try
            ' "-" is treated the same as no mark, so both fall to the blank score.
            If aANS = "" Or aANS = "-" Then aANS = ""
            With Questions
                ' The aANS <> "" test is needed because every string contains the empty string.
                ' Without it, a blank answer would always score as correct.
                If .LabelList(pQN).ToString.Contains(aANS) And aANS <> "" Then
                    mScore = .ScoreA(pQN)
                ElseIf aANS = "" Then
                    mScore = .ScoreD(pQN)
                ElseIf aANS = "*" Then
                    mScore = .ScoreC(pQN)
                Else
                    mScore = .ScoreB(pQN)
                End If
            End With
            Return mScore
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetScore: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Deletes one SCANFORM row by RecNo. Val turns the text into a number, so text that is not a
    ''' number becomes 0. The result is True unless Execute throws, so a RecNo with no matching row
    ''' still returns True.
    ''' </summary>
    Public Function dBDeleteRecord(ByVal pRECNO As String) As Boolean
        Dim mHasDeleted As Boolean = True
        Try
            MainDb.Execute("DELETE FROM SCANFORM WHERE RecNo = " & Val(pRECNO))
        Catch ex As Exception
            ' Err.Description here carries the text of the exception just caught, and it is shown
            ' to the user and logged.
            MessageBox.Show("Problem Deleting The Record !!!" & vbCrLf & vbCrLf & Err.Description, "Delete Record", MessageBoxButtons.OK, MessageBoxIcon.Information)
            LogMessage("MB:-clsTORRERO8: 1 dBDeleteRecord: Problem Deleting The Record !!!" & Err.Description, ex, True)
            mHasDeleted = False
        End Try
        Return mHasDeleted
    End Function

    ''' <summary>
    ''' Deletes the SCANFORM rows whose StudentNo equals ClassInfo.Year within the current session
    ''' and type. The delete is narrowed by the year key when OperatedByYear is set, and by RoundNo
    ''' when RoundScan is set. True means Execute did not throw, not that any rows were removed.
    ''' </summary>
    Public Function dBDeleteRecord() As Boolean
        Dim strSQL As String
        Dim mHasDeleted As Boolean
        Dim strSubField As String = "", strSubValue As String = ""
        Dim IsIntegar As Boolean = True
        Try
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strSubField = "AcademicYr"
                If ClassInfo.Room IsNot Nothing Then strSubValue = ClassInfo.Room.Trim
                IsIntegar = False
            Else
                strSubField = "Yr"
                strSubValue = ClassInfo.SubjectCode.Trim
            End If
            mHasDeleted = False
            With ClassInfo
                strSQL = "DELETE FROM SCANFORM WHERE StudentNo = '" & SqlText(.Year) & "' AND SSID = " & ClassInfo.SSID & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
                If Settings.OperatedByYear Then
                    strSQL = strSQL & "AND " & strSubField & " = " & IIf(IsIntegar, Val(strSubValue), "'" & SqlText(strSubValue) & "'") & " "
                End If
                ' With round scanning on, only the copy from the round held in ClassInfo.Pages is
                ' removed. The round-tally methods below use ClassInfo.Pages as the current round
                ' number in the same way.
                If Settings.RoundScan Then
                    strSQL = strSQL & "AND RoundNo = " & Val(ClassInfo.Pages)
                End If
            End With

            MainDb.Execute(strSQL)

            mHasDeleted = True
        Catch ex As Exception
            MessageBox.Show("Problem Deleting The Record !!!" & vbCrLf & vbCrLf & Err.Description, "Delete Record", MessageBoxButtons.OK, MessageBoxIcon.Information)
            LogMessage("Problem Deleting The Record !!!" & Err.Description, ex, True)
            mHasDeleted = False
        End Try
        Return mHasDeleted
    End Function

    ''' <summary>
    ''' Seeds Settings.Ticks from SYSCTRL.ImageSNo. A zero value, or one whose first four digits are
    ''' below the current year, restarts at year times 1,000,000: the current year followed by six
    ''' zeros. Otherwise it goes on from the value SaveSystemControlSetting kept.
    ''' </summary>
    Public Sub GetSystemControlSetting()
        ' Only the ImageSNo of the first SYSCTRL row is read. Close runs whatever RunQuery
        ' returned.
        Dim rsTMP As New Recordset
        Dim CurrY As Integer = Today.Year
        Try
            WriteDebugLog("+ clsTORRERO8: GetSystemControlSetting: " & vbCrLf)
            If RunQuery(rsTMP, "SELECT * FROM SYSCTRL") = True Then
                With Settings
                    .Ticks = rsTMP.Fields("ImageSNo").Value
                    If .Ticks = 0 Then
                        .Ticks = CurrY * 1000000
                    ElseIf Val(Left(.Ticks, 4)) < CurrY Then
                        .Ticks = CurrY * 1000000
                    End If
                End With
            End If
            rsTMP.Close()
            rsTMP = Nothing
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetSystemControlSetting: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps Settings.Ticks in SYSCTRL.ImageSNo, so the next start goes on from it.
    ''' </summary>
    Public Sub SaveSystemControlSetting()
        Try
            ' Ticks is bound as a parameter instead of being spliced into the SQL text. The UPDATE
            ' has no WHERE clause, so it writes every SYSCTRL row.
            Dim cmd As New Command With {.ActiveConnection = MainDb, .CommandText = "UPDATE SYSCTRL SET ImageSNo = ?"}
            ' adInteger with size 4 is a 32-bit value, so Ticks has to stay at or below
            ' 2,147,483,647 to be stored.
            cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, Settings.Ticks))
            cmd.Execute()
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 SaveSystemControlSetting: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Looks for a TSESSION row matching the parameters, and the filter grows with the type. V uses
    ''' year, type and session. C adds level, class, subject and test. S adds level. Any other type
    ''' uses year, type and session. Subject and Test are written in quotes, so they are compared as
    ''' text. The result follows RunQuery.
    ''' </summary>
    Public Function SessionExist(ByVal pSSID As Short, _
                                 ByVal pYEAR As Short, _
                                 ByVal pSTUDLEVEL As String, _
                                 ByVal pSTUDCLASS As String, _
                                 ByVal pSUBJECT As Short, _
                                 ByVal pTEST As Short, _
                                 ByVal pCLASSTYPE As String) As Boolean
        Dim rsTMP As New Recordset, strSQL As String = ""
        Dim mSessionExist As Boolean = False

        Try
            If pCLASSTYPE = "V" Then
                strSQL = "SELECT Yr,SSID,ClassType FROM TSESSION WHERE Yr = " & pYEAR & " AND ClassType = '" & SqlText(pCLASSTYPE) & "' AND SSID = " & pSSID
            ElseIf pCLASSTYPE = "C" Then
                strSQL = "SELECT * FROM TSESSION WHERE Yr = " & pYEAR & " AND ClassType = '" & SqlText(pCLASSTYPE) & "' AND SSID = " & pSSID & " AND StudLevel = '" & SqlText(pSTUDLEVEL) & "' AND StudClass = '" & SqlText(pSTUDCLASS) & "' AND Subject = '" & pSUBJECT & "' AND Test = '" & pTEST & "' "
            ElseIf pCLASSTYPE = "S" Then
                strSQL = "SELECT * FROM TSESSION WHERE Yr = " & pYEAR & " AND ClassType = '" & SqlText(pCLASSTYPE) & "' AND SSID = " & pSSID & " AND StudLevel = '" & SqlText(pSTUDLEVEL) & "' "
            Else
                strSQL = "SELECT * FROM TSESSION WHERE Yr = " & pYEAR & " AND ClassType = '" & SqlText(pCLASSTYPE) & "' AND SSID = " & pSSID & " "
            End If
            WriteDebugLog("+ clsTORRERO8: SessionExist")
            If RunQuery(rsTMP, strSQL) = True Then mSessionExist = True
            rsTMP.Close()
            rsTMP = Nothing
            Return mSessionExist
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 SessionExist: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Looks for SCANFORM rows in session pSSID for year pYEAR. A level other than "V" adds level
    ''' and class, plus ClassType "C" or "S" when pClassType is one of those. Level "V" filters
    ''' StudLevel "V" instead, and adds ClassType "V" only when pClassType is also "V".
    ''' </summary>
    Public Function ScanDataExist(ByVal pSSID As Short, _
                                  ByVal pYEAR As String, _
                                  ByVal pSTUDLEVEL As String, _
                                  ByVal pSTUDCLASS As String, _
                                  ByVal pClassType As String) As Boolean
        Dim rsTMP As New Recordset, strSQL As String
        Dim mScanDataExist As Boolean = False
        ' The base filter is built before Try, and both branches below append to it with a leading
        ' AND.
        strSQL = "SELECT * FROM SCANFORM WHERE SSID = " & pSSID & " AND Yr = " & Val(pYEAR) & " "
        Try
            If pSTUDLEVEL <> "V" Then
                strSQL = strSQL & "AND StudLevel = '" & SqlText(pSTUDLEVEL) & "' AND StudClass = '" & SqlText(pSTUDCLASS) & "' "
                If pClassType = "C" Then
                    strSQL = strSQL & " AND ClassType = 'C'"
                ElseIf pClassType = "S" Then
                    strSQL = strSQL & " AND ClassType = 'S'"
                End If
            Else
                strSQL = strSQL & "AND StudLevel = 'V'"
                If pClassType = "V" Then
                    strSQL = strSQL & " AND ClassType = 'V'"
                End If
            End If

            If RunQuery(rsTMP, strSQL) = True Then
                mScanDataExist = True
            End If
            rsTMP.Close()
            rsTMP = Nothing
            Return mScanDataExist
        Catch ex As Exception
            LogMessage("clsTORRERO8:1  ScanDataExist(5): EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Session-wide check: it looks for SCANFORM rows in pSSID with type pClassType. When
    ''' OperatedByYear is set it also filters by the year key taken from ClassInfo.
    ''' </summary>
    Public Function ScanDataExist(ByVal pSSID As Short, _
                                  ByVal pYEAR As String, _
                                  ByVal pClassType As String) As Boolean
        Dim rsTMP As New Recordset
        Dim mScanDataExist As Boolean = False
        Dim strSubField As String = "", strSubValue As String = ""
        Dim IsIntegar As Boolean = True
        Try
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strSubField = "AcademicYr"
                If ClassInfo.Room IsNot Nothing Then strSubValue = ClassInfo.Room.Trim
                IsIntegar = False
            Else
                strSubField = "Yr"
                strSubValue = ClassInfo.SubjectCode.Trim
            End If

            Dim strSQL As String = "SELECT * FROM SCANFORM WHERE SSID = " & pSSID & " "
            If Settings.OperatedByYear Then strSQL = strSQL & "AND " & strSubField & " = " & IIf(IsIntegar, Val(strSubValue), "'" & SqlText(strSubValue) & "'") & " "
            strSQL = strSQL & "AND ClassType = '" & SqlText(pClassType) & "' "
            If RunQuery(rsTMP, strSQL) = True Then
                mScanDataExist = True
            End If
            rsTMP.Close()
            rsTMP = Nothing
            Return mScanDataExist
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 ScanDataExist(3Arg): EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Checks SCANFORM for pSTUDNO within the current context. Type C matches year, type, level,
    ''' class and session. Type V matches year, type and session, and needs an empty RecSourceRef.
    ''' Session mode matches type, session and StudentNo, adds the year key when OperatedByYear is
    ''' set, and adds the current round when RoundScan is set.
    ''' </summary>
    Public Function StudentNoExist(ByVal pSTUDNO As String) As Boolean
        Dim rsTMP As New Recordset, strSQL As String = ""
        Dim mStudNoExist As Boolean = False

        Dim strSubField As String = "", strSubValue As String = ""
        Dim IsIntegar As Boolean = True

        Try
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strSubField = "AcademicYr"
                If ClassInfo.Room IsNot Nothing Then strSubValue = ClassInfo.Room.Trim
                IsIntegar = False
            Else
                strSubField = "Yr"
                strSubValue = ClassInfo.SubjectCode.Trim
            End If
            If ClassInfo.ClassType = "C" Then
                strSQL = "SELECT * FROM SCANFORM WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "' AND SSID = " & ClassInfo.SSID & " AND StudentNo = '" & SqlText(pSTUDNO) & "'"
            ElseIf ClassInfo.ClassType = "V" Then
                strSQL = "SELECT * FROM SCANFORM WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & ClassInfo.SSID & " AND RecSourceRef = ''" & _
                         "AND StudentNo = '" & SqlText(pSTUDNO) & "'"
            ElseIf Settings.ModuleType.Trim = "Session" Then
                strSQL = "SELECT * FROM SCANFORM WHERE ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & ClassInfo.SSID & " AND StudentNo = '" & SqlText(pSTUDNO) & "' "
                If Settings.OperatedByYear Then strSQL = strSQL & "AND " & strSubField & " = " & IIf(IsIntegar, Val(strSubValue), "'" & SqlText(strSubValue) & "'") & " "
                ' With round scanning, the same student may appear once per round, so the current
                ' round in ClassInfo.Pages narrows the match.
                If Settings.RoundScan Then strSQL = strSQL & "AND RoundNo = " & Val(ClassInfo.Pages) & " "
            End If

            WriteDebugLog("+ clsTORRERO8: StudentNoExist: ")
            If RunQuery(rsTMP, strSQL) = True Then mStudNoExist = True
            rsTMP.Close()
            rsTMP = Nothing
            Return mStudNoExist
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 StudentNoExist: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Looks up a student number in STUDLIST for the current context. The column depends on
    ''' pSTUDNOTYPE: "N" uses StudNRIC, "R" StudRegNo and "I" StudIndexNo, and the ID is trimmed
    ''' first. Type C filters by year, type, level and class without the session. Type V and Session
    ''' mode use the session, with Session mode adding Yr only when OperatedByYear is set.
    ''' </summary>
    Public Function StudentNoExistInStudList(ByVal pSTUDNO As String, _
                                             ByVal pSTUDNOTYPE As String) As Boolean
        Dim rsTMP As New Recordset, strSQL As String = ""
        Dim mStudNoExist As Boolean = False
        Try
            If ClassInfo.ClassType = "C" Then
                strSQL = "SELECT * FROM STUDLIST WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "' "
            ElseIf ClassInfo.ClassType = "V" Then
                strSQL = "SELECT * FROM STUDLIST WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & ClassInfo.SSID & " "
            ElseIf Settings.ModuleType.Trim = "Session" Then
                strSQL = "SELECT * FROM STUDLIST WHERE ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & ClassInfo.SSID & " "
                If Settings.OperatedByYear Then strSQL = strSQL & "AND Yr = " & Val(ClassInfo.SubjectCode) & " "
            End If

            If pSTUDNOTYPE = "N" Then
                strSQL = strSQL & "AND StudNRIC = '" & SqlText(pSTUDNO.Trim) & "'"
            ElseIf pSTUDNOTYPE = "R" Then
                strSQL = strSQL & "AND StudRegNo = '" & SqlText(pSTUDNO.Trim) & "'"
            ElseIf pSTUDNOTYPE = "I" Then
                strSQL = strSQL & "AND StudIndexNo = '" & SqlText(pSTUDNO.Trim) & "'"
            End If
            WriteDebugLog("+ clsTORRERO8: StudentNoExistInEStudList:2arg " & vbCrLf)
            If RunQuery(rsTMP, strSQL) = True Then mStudNoExist = True
            rsTMP.Close()
            rsTMP = Nothing
            Return mStudNoExist
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 StudentNoExistInStudList(2Arg): EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Variant for type S that takes the class as a parameter. It filters by year, type, level,
    ''' pStudClass and session from ClassInfo, then adds the ID column chosen by pSTUDNOTYPE as in
    ''' StudentNoExistInStudList.
    ''' </summary>
    Public Function StudentNoExistInEStudList(ByVal pSTUDNO As String, _
                                              ByVal pSTUDNOTYPE As String, _
                                              ByVal pStudClass As String) As Boolean
        Dim rsTMP As New Recordset, strSQL As String = ""
        Dim mStudNoExist As Boolean = False
        Try
            If ClassInfo.ClassType = "S" Then
                WriteDebugLog("+ %%%%%%%%%%%%%    clsTORRERO8: StudentNoExistInEStudList: STUDNO: " & pSTUDNO & "  STUDNOTYPE:  " & _
                              pSTUDNOTYPE & "   Class: " & pStudClass & "   Year: " & Val(ClassInfo.SubjectCode) & "  ClassType" & ClassInfo.ClassType & _
                              " Level:  " & ClassInfo.LevelCode & "  SessionNo: " & ClassInfo.SSID & "%%%%%%%%%%%%%%%" & vbCrLf)
                strSQL = "SELECT * FROM STUDLIST WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(pStudClass) & "' AND SSID = " & ClassInfo.SSID & " "
            End If
            If pSTUDNOTYPE = "N" Then
                strSQL = strSQL & "AND StudNRIC = '" & SqlText(pSTUDNO.Trim) & "'"
            ElseIf pSTUDNOTYPE = "R" Then
                strSQL = strSQL & "AND StudRegNo = '" & SqlText(pSTUDNO.Trim) & "'"
            ElseIf pSTUDNOTYPE = "I" Then
                strSQL = strSQL & "AND StudIndexNo = '" & SqlText(pSTUDNO.Trim) & "' "
            End If
            WriteDebugLog("+ clsTORRERO8: StudentNoExistInEStudList: " & vbCrLf)
            If RunQuery(rsTMP, strSQL) = True Then mStudNoExist = True
            rsTMP.Close()
            rsTMP = Nothing
            Return mStudNoExist
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 StudentNoExistInEStudList(3Arg): EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest SSID in TSESSION for the current year and type, and for type C also the
    ''' level and class. It returns 0 when no session exists, because MAX over no rows is null and
    ''' the DBNull test leaves the default.
    ''' </summary>
    Public Function LastUsedSSID() As Long
        Dim rsTMP As New Recordset
        Dim mReturnValue As Long = 0
        Try
            Dim strSQL As String = "SELECT MAX(SSID) FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
            If ClassInfo.ClassType = "C" Then
                strSQL = strSQL & "AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "' "
            End If
            WriteDebugLog("+ clsTORRERO8: LastUsedSSID: " & vbCrLf)
            RunQuery(rsTMP, strSQL)
            If Not IsDBNull(rsTMP.Fields(0).Value) Then mReturnValue = rsTMP.Fields(0).Value
            rsTMP.Close()
            rsTMP = Nothing
            Return mReturnValue
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 LastUsedSSID: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest CodeNo of the given code type in CODES, or 0 when the type has no codes,
    ''' since MAX over no rows is null.
    ''' </summary>
    Public Function LastUsedCodeNo(ByVal pCODETYPE As Short) As Short
        Dim rsTMP As New Recordset
        Dim mReturnValue As Short = 0
        Try
            WriteDebugLog("+ clsTORRERO8: LastUsedCodeNo: ")
            RunQuery(rsTMP, "SELECT MAX(CodeNo) FROM CODES WHERE CodeType = " & pCODETYPE)
            If Not IsDBNull(rsTMP.Fields(0).Value) Then mReturnValue = rsTMP.Fields(0).Value
            rsTMP.Close()
            rsTMP = Nothing
            Return mReturnValue
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 LastUsedCodeNo: EXERROR:  ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Type V checks TSESSION by year and session. Type C checks STUDCLASS by year, level and
    ''' class, both upper-cased. Type S checks TSESSION by year, level, subject, test and session,
    ''' and reads subject and test from pSTUDCLASS.
    ''' </summary>
    Public Function ClassExist(ByVal pYEAR As String, _
                               ByVal pCLASSTYPE As String, _
                               ByVal pSTUDLEVEL As String, _
                               ByVal pSTUDCLASS As String, _
                               ByVal pSSID As String) As Boolean
        Dim rsTMP As New Recordset, strSQL As String = ""
        Dim mSessionExist As Boolean = False
        Try
            If pCLASSTYPE = "V" Then
                strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(pYEAR) & " AND ClassType = 'V' AND SSID = " & Val(pSSID)
            ElseIf pCLASSTYPE = "C" Then
                strSQL = "SELECT * FROM STUDCLASS WHERE Yr = " & Val(pYEAR) & " AND ClassType = 'C' AND StudLevel = '" & SqlText(pSTUDLEVEL.ToUpper) & "' AND StudClass = '" & SqlText(pSTUDCLASS.ToUpper) & "'"
            ElseIf pCLASSTYPE = "S" Then
                Dim astrSubTest() As String
                ' For type S, pSTUDCLASS carries "subject~test", so "4~2" gives Subject "4" and
                ' Test "2". A value without "~" splits into one element, astrSubTest(1) throws,
                ' and the catch ends the call without a True result.
                astrSubTest = Split(pSTUDCLASS, "~")
                strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(pYEAR) & " AND ClassType = 'S' AND StudLevel = '" & SqlText(pSTUDLEVEL.ToUpper) & "' AND Subject = '" & SqlText(astrSubTest(0).Trim) & "' AND Test = '" & SqlText(astrSubTest(1).Trim) & "' AND SSID = " & Val(pSSID)
            End If

            WriteDebugLog("+ clsTORRERO8: ClassExist: " & vbCrLf)
            If RunQuery(rsTMP, strSQL) = True Then
                mSessionExist = True
            End If
            rsTMP.Close()
            rsTMP = Nothing
            Return mSessionExist
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 ClassExist: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds ClassInfo.Entries from STUDLIST in two passes. The first pass takes students whose
    ''' StudRegNo is numeric, in numeric order. The second takes the rest, ordered by name, or by
    ''' class for type S. Each entry is "NRIC|RegNo|IndexNo|Name|Class|Stream", the layout
    ''' GetStudentDetails splits.
    ''' </summary>
    Public Sub LoadStudentList()
        ' This constant is the number of passes, so the loop runs with intX 1 and then 2.
        Const PC_SortByStudName As Short = 2

        Dim rsTMP As Recordset, strSQL As String = ""
        Dim intX As Short
        Dim strSubField As String = "", strSubValue As String = ""
        Dim IsIntegar As Boolean = True

        Try
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strSubField = "AcademicYr"
                If ClassInfo.Room IsNot Nothing Then strSubValue = ClassInfo.Room.Trim
                IsIntegar = False
            Else
                strSubField = "Yr"
                strSubValue = ClassInfo.SubjectCode.Trim
            End If

            With ClassInfo
                ' Entries is cleared before either pass, so students from an earlier class are
                ' never mixed into the new list.
                .Entries.Clear()
                intX = 1
                Do
                    If Settings.OperatedByYear = False Then
                        strSQL = "SELECT * FROM STUDLIST WHERE ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
                    Else
                        strSQL = "SELECT * FROM STUDLIST WHERE ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
                        strSQL = strSQL & "AND " & strSubField & " = " & IIf(IsIntegar, Val(strSubValue), "'" & SqlText(strSubValue) & "'") & " "
                    End If
                    rsTMP = New Recordset
                    If intX = 1 Then
                        If .ClassType = "C" Then
                            ' VAL(StudRegNo) sorts numerically, so "9" comes before "10"; plain
                            ' text order would put "10" first.
                            strSQL = strSQL & "AND StudLevel = '" & SqlText(.LevelCode) & "' AND StudClass = '" & SqlText(.StdSuffix) & "' AND ISNUMERIC(StudRegNo) ORDER BY VAL(StudRegNo)"
                        ElseIf .ClassType = "S" Then
                            strSQL = strSQL & "AND StudLevel = '" & SqlText(.LevelCode) & "' AND ISNUMERIC(StudRegNo) AND SSID = " & .SSID & " AND StudLevel = '" & SqlText(.LevelCode) & "' " & _
                             "ORDER BY StudClass,VAL(StudRegNo)"
                        Else
                            strSQL = strSQL & "AND SSID = " & .SSID & " AND ISNUMERIC(StudRegNo) ORDER BY VAL(StudRegNo)"
                        End If
                    ElseIf intX = 2 Then
                        If .ClassType = "C" Then
                            ' Registration numbers that are not numeric can't be sorted by VAL, so
                            ' this pass orders by name and then by the number as text.
                            strSQL = strSQL & "AND StudLevel = '" & SqlText(.LevelCode) & "' AND StudClass = '" & SqlText(.StdSuffix) & "' AND NOT ISNUMERIC(StudRegNo) ORDER BY StudName,StudRegNo"
                        ElseIf .ClassType = "S" Then
                            strSQL = strSQL & "AND StudLevel = '" & SqlText(.LevelCode) & "' AND NOT ISNUMERIC(StudRegNo) AND SSID = " & .SSID & " AND StudLevel = '" & SqlText(.LevelCode) & "' ORDER BY StudClass,StudRegNo"
                        Else
                            strSQL = strSQL & "AND SSID = " & .SSID & " AND NOT ISNUMERIC(StudRegNo) ORDER BY StudName,StudRegNo"
                        End If
                    End If

                    WriteDebugLog("+ clsTORRERO8: LoadStudenlist: ")
                    If RunQuery(rsTMP, strSQL) = True Then
                        While Not rsTMP.EOF
                            ' The parts are joined with "|", so a "|" inside any field would shift
                            ' the parts that GetStudentDetails reads by position.
                            .Entries.Add(rsTMP!StudNRIC.Value & "|" & rsTMP!StudRegNo.Value & "|" & rsTMP!StudIndexNo.Value & "|" & rsTMP!StudName.Value & "|" & rsTMP!StudClass.Value & "|" & rsTMP!Stream.Value)
                            rsTMP.MoveNext()
                        End While
                    End If
                    ' Each pass opens a new Recordset at the top of the loop, so the previous one
                    ' is closed here first.
                    rsTMP.Close()
                    intX = intX + 1
                Loop While intX <= PC_SortByStudName
                rsTMP = Nothing
            End With
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 LoadStudentList: EXERROR:  ")
            LogMessage("", ex, True)
            WriteSupportLog("W8 LoadStudentList, " & ex.Message & ".." & ex.StackTrace.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Returns the SSID of the type C session for the current year and level that has the given
    ''' class, subject and test, or 0 when there is none. With several matches, the first row's SSID
    ''' is used.
    ''' </summary>
    Public Function GetSSID(ByVal pSUBJECT As Short, _
                            ByVal pTEST As Short, _
                            ByVal pCLASS As String) As Integer
        Dim rsTMP As New Recordset
        Dim lngTEMP As Integer = 0
        Try
            If RunQuery(rsTMP, "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(pCLASS) & "' AND Subject = '" & pSUBJECT & "' AND Test = '" & pTEST & "' AND ClassType = 'C'") = True Then
                lngTEMP = rsTMP!SSID.Value
            End If
            rsTMP.Close()
            rsTMP = Nothing
            Return lngTEMP
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetSSID: ExERROR  ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Returns the StudLevel of the type S session for the current year and SSID, or "" when there
    ''' is none.
    ''' </summary>
    Public Function GetStudLevel() As String
        Dim rsTMP As New Recordset
        Dim strTEMP As String = ""
        Try
            If RunQuery(rsTMP, "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND SSID = " & ClassInfo.SSID & " AND ClassType = 'S'") = True Then
                strTEMP = rsTMP!StudLevel.Value
            End If
            rsTMP.Close()
            rsTMP = Nothing
            Return strTEMP
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetStudLevel: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Fills the four fields for the properties above. It first sets the field for the given ID
    ''' type to pStudID and clears the others. It then scans Entries for the first entry whose NRIC
    ''' (part 0), RegNo (part 1) or IndexNo (part 2) equals pStudID. For example, type "R", ID "12"
    ''' and entry "N1|12|I9|NAME|3A|X" set the four fields to N1, 12, I9 and NAME.
    ''' </summary>
    Private Sub GetStudentDetails(ByVal pStudID As String, _
                                  ByVal pIDType As String, _
                                  ByVal pClass As String)
        Dim strCompareStr As String = ""
        Dim strTEMP() As String
        Try
            mStudentNRIC = IIf(pIDType = "N", pStudID, "")
            mStudentRegNo = IIf(pIDType = "R", pStudID, "")
            mStudentIndexNo = IIf(pIDType = "I", pStudID, "")
            mStudentName = ""
            With ClassInfo
                For intX As Integer = 1 To .Entries.Count
                    strTEMP = .Entries.Item(intX).ToString.Split("|"c)
                    If pIDType = "N" Then
                        strCompareStr = strTEMP(0).Trim
                    ElseIf pIDType = "R" Then
                        strCompareStr = strTEMP(1).Trim
                    ElseIf pIDType = "I" Then
                        strCompareStr = strTEMP(2).Trim
                    End If
                    ' pStudID is compared as given, while the entry part is trimmed, so callers
                    ' need to pass an ID without surrounding spaces.
                    If strCompareStr = pStudID Then
                        ' In a type S list the same ID can appear under several classes, so the
                        ' entry's class in part 4 must also equal pClass.
                        If ClassInfo.ClassType = "S" Then
                            If strTEMP(4).Trim = pClass Then
                                mStudentNRIC = strTEMP(0)
                                mStudentRegNo = strTEMP(1)
                                mStudentIndexNo = strTEMP(2)
                                mStudentName = strTEMP(3)
                                Exit For
                            End If
                        Else
                            mStudentNRIC = strTEMP(0)
                            mStudentRegNo = strTEMP(1)
                            mStudentIndexNo = strTEMP(2)
                            mStudentName = strTEMP(3)
                            Exit For
                        End If
                    End If
                Next intX
            End With
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetStudentDetails: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Code type 2 checks TSESSION.Test and every other type checks Subject. The code number is
    ''' written in quotes, so it is compared as text. A True result means some session still uses
    ''' the code.
    ''' </summary>
    Public Function CodeInUsed(ByVal pCodeType As Short, _
                               ByVal pCodeNo As Short) As Boolean
        Dim rsTMP As New Recordset
        Dim blnExit As Boolean = False
        Dim strField As String = "Subject"
        Try
            If pCodeType = 2 Then strField = "Test"

            WriteDebugLog("+ clsTORRERO8: CodeInUsed: " & vbCrLf)
            If RunQuery(rsTMP, "SELECT * FROM TSESSION WHERE " & strField & " = '" & pCodeNo & "' ") = True Then
                blnExit = True
            End If
            rsTMP.Close()
            rsTMP = Nothing
            Return blnExit
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 CodeInUsed: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Returns the Description for a code type and number from CODES, or "" when there is no such
    ''' code.
    ''' </summary>
    Public Function CodeName(ByVal pCodeType As Short, _
                             ByVal pCodeNo As Integer) As String
        Dim rsTMP As New Recordset
        Dim strTEMP As String = ""
        Try
            If RunQuery(rsTMP, "SELECT Description FROM CODES WHERE CodeType = " & pCodeType & " AND CodeNo = " & pCodeNo) = True Then
                strTEMP = rsTMP.Fields.Item(0).Value
            End If
            rsTMP.Close()
            rsTMP = Nothing
            Return strTEMP
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 CodeName: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Reverse of CodeName: it finds the CodeNo whose Description matches exactly. When several
    ''' codes share a description, the first row's number is returned, and 0 means no match.
    ''' </summary>
    Public Function CodeNumber(ByVal pCodeType As Short, _
                               ByVal pCodeName As String) As Short
        Dim rsTMP As New Recordset
        Dim intTEMP As Short = 0
        Try
            If RunQuery(rsTMP, "SELECT CodeNo FROM CODES WHERE CodeType = " & pCodeType & " AND Description = '" & SqlText(pCodeName) & "'") = True Then
                intTEMP = rsTMP.Fields.Item(0).Value
            End If
            rsTMP.Close()
            rsTMP = Nothing
            Return intTEMP
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 CodeNumber: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Reselects a TreeView node from ClassInfo.Owner, which is read as "depth|i1|i2|i3". Depth 1
    ''' selects root node i1, depth 2 its child i2, and depth 3 the grandchild i3, all 0-based. This
    ''' is done only when ModuleType is "Class".
    ''' </summary>
    Public Sub SetNode(ByVal pTVW As TreeView)
        Dim strTEMP() As String, intIndex1 As Short, intIndex2 As Short, intIndex3 As Short
        ' The split and the Val calls sit before Try, so an Owner with fewer than four parts
        ' throws to the caller instead of being logged here.
        strTEMP = ClassInfo.Owner.Split("|"c)

        intIndex1 = Val(strTEMP(1))
        intIndex2 = Val(strTEMP(2))
        intIndex3 = Val(strTEMP(3))
        Try
            If Settings.ModuleType = "Class" Then
                With pTVW
                    ' The string part is compared with integer cases, which VB converts
                    ' numerically, so "2" matches Case 2.
                    Select Case strTEMP(0)
                        Case 1
                            .SelectedNode = .Nodes.Item(intIndex1)
                        Case 2
                            .SelectedNode = .Nodes.Item(intIndex1).Nodes.Item(intIndex2)
                        Case 3
                            .SelectedNode = .Nodes.Item(intIndex1).Nodes.Item(intIndex2).Nodes.Item(intIndex3)
                    End Select
                End With
            End If
        Catch ex As Exception
            ' When the stored path no longer exists, Owner is reset to "1|0|-|-", meaning root
            ' node 0, for the next call. This happens only when the tree has more than one node,
            ' and Val turns the "-" parts into 0.
            If pTVW.Nodes.Count > 1 Then ClassInfo.Owner = "1|0|-|-"
            LogMessage("clsTORRERO8: 1 SetNode: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' pOBJECT is used late-bound, so any control with Items, Enabled and SelectedIndex, such as a
    ''' ComboBox, works. For module codes 10, 11 and 12 the list is emptied and disabled. Otherwise
    ''' it lists the distinct YEARLIST years in ascending order and selects the last one, the
    ''' highest year.
    ''' </summary>
    Public Sub LoadYearList(ByVal pOBJECT As Object)
        Try
            If Settings.ModuleCode.Trim = "10" Then
                pOBJECT.Items.Clear()
                pOBJECT.Enabled = False  'disable the selection of the year
                Exit Sub
            ElseIf Settings.ModuleCode.Trim = "11" Then
                pOBJECT.Items.Clear()
                pOBJECT.Enabled = False
                Exit Sub
            ElseIf Settings.ModuleCode.Trim = "12" Then
                pOBJECT.Items.Clear()
                pOBJECT.Enabled = False
                Exit Sub
            Else
                Dim rsTMP As New Recordset
                pOBJECT.Items.Clear()
                WriteDebugLog("+ clsTORRERO8: LoadYearList: " & vbCrLf)
                If RunQuery(rsTMP, "SELECT DISTINCT Yr FROM YEARLIST ORDER BY Yr") Then
                    With pOBJECT.Items
                        Do While Not rsTMP.EOF
                            .Add(rsTMP.Fields.Item(0).Value & "")
                            rsTMP.MoveNext()
                        Loop
                    End With
                    ' The last item is selected because the query sorts ascending, so it is the
                    ' latest year.
                    If pOBJECT.Items.Count > 0 Then pOBJECT.SelectedIndex = pOBJECT.Items.Count - 1
                End If
                rsTMP.Close()
                rsTMP = Nothing
            End If
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 LoadYearList: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a student's name from a "|"-separated source reference. Part 1 equal to "V" selects
    ''' the survey list by year (part 0) and SSID (part 2). Otherwise Session mode filters by part 1
    ''' as the ClassType with the optional year key, and other modes filter by year, level and class
    ''' with type C. A blank reference, or one without a "|", returns "" without any query.
    ''' </summary>
    Public Function GetStudentName(ByVal pSTUDNO As String, _
                             ByVal pSTUDNOTYPE As String, _
                             ByVal pSOURCEREF As String) As String
        Dim rsTMP As New Recordset
        Dim astrTEMP() As String
        Dim strSQL As String = "", strTEMP As String = ""

        Dim strSubField As String = "", strSubValue As String = ""
        Dim IsIntegar As Boolean = True

        Try
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strSubField = "AcademicYr"
                If ClassInfo.Room IsNot Nothing Then strSubValue = ClassInfo.Room.Trim
                IsIntegar = False
            Else
                strSubField = "Yr"
                strSubValue = ClassInfo.SubjectCode.Trim
            End If

            If pSOURCEREF.Trim <> "" Then
                astrTEMP = Split(pSOURCEREF, "|", -1, CompareMethod.Text) 'year|Level|stud class|classType
                If astrTEMP.Length > 1 Then
                    If astrTEMP(1) <> "V" Then
                        If Settings.ModuleType.Trim = "Session" Then
                            strSQL = "SELECT StudName FROM STUDLIST WHERE ClassType = '" & SqlText(astrTEMP(1)) & "' "
                            If Settings.OperatedByYear Then strSQL = strSQL & "AND " & strSubField & " = " & IIf(IsIntegar, Val(strSubValue), "'" & SqlText(strSubValue) & "'") & " "
                        Else
                            strSQL = "SELECT StudName FROM STUDLIST WHERE Yr = " & Val(astrTEMP(0)) & " AND StudLevel = '" & SqlText(astrTEMP(1)) & "' AND StudClass = '" & SqlText(astrTEMP(2)) & "' AND ClassType = 'C' "
                        End If
                    Else
                        strSQL = "SELECT StudName FROM STUDLIST WHERE Yr = " & Val(astrTEMP(0)) & " AND ClassType = 'V'" & " AND SSID = " & Val(astrTEMP(2)) & " "
                    End If
                    ' The ID column follows pSTUDNOTYPE as elsewhere: "R" uses StudRegNo, "N"
                    ' StudNRIC and "I" StudIndexNo.
                    If pSTUDNOTYPE = "R" Then
                        strSQL = strSQL & "AND StudRegNo = '" & SqlText(pSTUDNO) & "' "
                    ElseIf pSTUDNOTYPE = "N" Then
                        strSQL = strSQL & "AND StudNRIC = '" & SqlText(pSTUDNO) & "' "
                    ElseIf pSTUDNOTYPE = "I" Then
                        strSQL = strSQL & "AND StudIndexNo = '" & SqlText(pSTUDNO) & "' "
                    End If
                    WriteDebugLog("+ clsTORRERO8: GetStudentName: " & vbCrLf)
                    If RunQuery(rsTMP, strSQL) Then
                        ' Only the first matching row's name is used, trimmed.
                        strTEMP = rsTMP.Fields(0).Value.trim
                    End If
                    rsTMP.Close()
                End If
                rsTMP = Nothing
            End If
            Return strTEMP
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetStudentName: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Type S version of LoadStudentList. It filters by year, type, level and session and runs the
    ''' same two passes, numeric registration numbers first and then by name. Its entries have four
    ''' parts, NRIC|RegNo|IndexNo|Name, with no class or stream.
    ''' </summary>
    Public Sub LoadSStudentList()
        Const PC_SortByStudName As Short = 2
        Dim rsTMP As Recordset, strSQL As String = ""
        Dim intX As Short
        Try
            With ClassInfo
                .Entries.Clear()
                intX = 1
                Do
                    strSQL = "SELECT * FROM STUDLIST WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
                    rsTMP = New Recordset
                    If intX = 1 Then
                        strSQL = strSQL & "AND StudLevel = '" & SqlText(.LevelCode) & "' AND SSID = " & .SSID & " AND ISNUMERIC(StudRegNo) ORDER BY VAL(StudRegNo)"
                    ElseIf intX = 2 Then
                        strSQL = strSQL & "AND StudLevel = '" & SqlText(.LevelCode) & "' AND SSID = " & .SSID & " AND NOT ISNUMERIC(StudRegNo) ORDER BY StudName,StudRegNo"
                    End If
                    LogMessage("+ clsTORRERO8: LoadSStudentList: " & vbCrLf)
                    If RunQuery(rsTMP, strSQL) = True Then
                        While Not rsTMP.EOF
                            .Entries.Add(rsTMP!StudNRIC.Value & "|" & rsTMP!StudRegNo.Value & "|" & rsTMP!StudIndexNo.Value & "|" & rsTMP!StudName.Value)
                            rsTMP.MoveNext()
                        End While
                    End If
                    rsTMP.Close()
                    intX = intX + 1
                Loop While intX <= PC_SortByStudName
                rsTMP = Nothing
            End With
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 LoadSStudentList: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Answer-key loader that filters by year, type, session and level in one query. It fills the
    ''' slots, scores, Columns, Average, IsActive and Title the same way as dBAssignAnsKey. It does
    ''' not set Remark or section Buckets and applies no survey override, and Remark and Buckets are
    ''' not reset here.
    ''' </summary>
    Public Sub dBSAssignAnsKey()  ' used by student entry screen
        Dim rsTMP As New Recordset

        Try
            Dim intX As Short
            Dim strSQL As String = "SELECT * FROM ANSWERKEY WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & ClassInfo.SSID & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' ORDER BY QuestionNo"

            With Questions
                For intX = 1 To Settings.MaxQuestionsPerForm
                    .Ids(intX) = 0
                    .ScoreA(intX) = 0
                    .ScoreB(intX) = 0
                    .ScoreC(intX) = 0
                    .ScoreD(intX) = 0
                    .LabelList(intX) = ""
                    .Keys(intX) = ""
                    .Notes(intX) = ""
                Next intX
                .Pages = 0
                .Columns = 0
                .Average = 0
                .Title = ""
                .IsActive = False
                WriteDebugLog("+ clsTORRERO8: dbAssignAnsKey: ")
                If RunQuery(rsTMP, strSQL) = True Then
                    Do While Not rsTMP.EOF
                        intX = rsTMP!QuestionNo.Value
                        .Ids(intX) = intX
                        .LabelList(intX) = ""
                        If Not IsDBNull(rsTMP!Answer.Value) Then 'Handles Blank QN
                            .LabelList(intX) = Trim(rsTMP!Answer.Value)
                        End If
                        If Not IsDBNull(rsTMP!SECID.Value) Then
                            .Keys(intX) = Trim(rsTMP!SECID.Value)
                        End If
                        If Not IsDBNull(rsTMP!SECName.Value) Then
                            .Notes(intX) = Trim(rsTMP!SECName.Value)
                        End If
                        .ScoreA(intX) = rsTMP!CorrectScore.Value
                        .ScoreB(intX) = rsTMP!WrongScore.Value
                        .ScoreC(intX) = rsTMP!MultipleScore.Value
                        .ScoreD(intX) = rsTMP!BlankScore.Value
                        If .LabelList(intX).Trim <> "" Then
                            .Average += rsTMP!CorrectScore.Value
                            .Columns += 1
                        Else
                            .IsActive = True
                        End If
                        If .Title = "" Then
                            If IsDBNull(rsTMP!DateScanned.Value) Then
                                .Title = Format(Now, "dd/MM/yyyy HH:mm:ss")
                            Else
                                .Title = Format(rsTMP!DateScanned.Value, "dd/MM/yyyy HH:mm:ss")
                            End If
                        End If
                        rsTMP.MoveNext()
                    Loop
                End If

                ' Pages becomes the number of key rows, as in dBAssignAnsKey.
                .Pages = rsTMP.RecordCount
                rsTMP.Close()
                rsTMP = Nothing
            End With
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 dBAssignAnsKey.: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Copies Subject and Test from the matching TSESSION rows into KeyOne and KeyTwo. With several
    ''' rows the last non-null values win, and with no row the old values stay.
    ''' </summary>
    Public Sub GetSubjAndTest()
        Dim rsTMP As New Recordset
        Try
            WriteDebugLog("+ clsTORRERO8: GetSubjAndTest: " & vbCrLf)
            If RunQuery(rsTMP, "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & ClassInfo.SSID & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' ") = True Then
                With ClassInfo
                    Do While Not rsTMP.EOF
                        If Not IsDBNull(rsTMP!Subject.Value) Then
                            .KeyOne = rsTMP!Subject.Value
                        End If
                        If Not IsDBNull(rsTMP!Test.Value) Then
                            .KeyTwo = rsTMP!Test.Value
                        End If
                        rsTMP.MoveNext()
                    Loop
                End With
            End If
            rsTMP.Close()
            rsTMP = Nothing
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetSubjAndTest: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the section count from the first matching session row that has both SECID and
    ''' SECName set. The count is the number of "|"-separated parts in SECID minus one, so "1|2|3|"
    ''' gives 3, and 0 means no row qualified. With Flag 0 only type "C" is handled, and only the
    ''' first checked class in AnswerKeyForm counts.
    ''' </summary>
    Public Function GetTotSection(ByVal pSSID As Short, _
                                  ByVal pYEAR As Short, _
                                  ByVal pSTUDLEVEL As String, _
                                  ByVal pSTUDCLASS As String, _
                                  ByVal pSUBJECT As Short, _
                                  ByVal pTEST As Short, _
                                  ByVal pCLASSTYPE As String) As Integer

        Dim rsTMP As New Recordset, strSQL As String = ""
        Dim intTotSec As Integer = 0
        Dim strClass As String = "", intSSID As Integer = 0

        Try
            Dim calcSECID() As String
            If ClassInfo.Flag = 0 Then
                If ClassInfo.ClassType = "C" Then
                    ' The checked items are scanned in order, and the Exit For at the end of the
                    ' checked branch stops after the first checked item, whether or not a count
                    ' was found.
                    For K As Int16 = 0 To AnswerKeyForm.SectionCheckedList.Items.Count - 1
                        If AnswerKeyForm.SectionCheckedList.GetItemChecked(K) = True Then
                            ' The class name is taken from the item text from the seventh
                            ' character on, trimmed.
                            strClass = Mid(AnswerKeyForm.SectionCheckedList.Items.Item(K), 7).Trim

                            ' The session id for that class, subject and test comes from
                            ' ScanControl.GetSSID and is used in the filter below.
                            intSSID = ScanControl.GetSSID(pSUBJECT, pTEST, strClass)

                            strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND SSID = " & intSSID & " AND StudClass = '" & SqlText(strClass) & "' AND Subject = '" & pSUBJECT & "' AND Test = '" & pTEST & "' "
                            WriteDebugLog("+ clsTORRERO8: GetToSection: " & vbCrLf)
                            If RunQuery(rsTMP, strSQL) Then
                                While Not rsTMP.EOF
                                    If IsDBNull(rsTMP!SECID.Value) = False Then
                                        If rsTMP!SECID.Value <> "" Then
                                            calcSECID = Split(rsTMP!SECID.Value, "|", -1, CompareMethod.Text)
                                            If IsDBNull(rsTMP!SECName.Value) = False Then
                                                If rsTMP!SECName.Value <> "" Then
                                                    Dim calcSECName() As String = Split(rsTMP!SECName.Value, "|", -1, CompareMethod.Text)
                                                    ' The count comes from SECID alone; SECName only has
                                                    ' to be non-empty for the row to qualify.
                                                    intTotSec = calcSECID.Length - 1
                                                    Exit While
                                                End If
                                            End If
                                        End If
                                        ' Rows with an empty SECID or SECName fall through to
                                        ' MoveNext. A qualifying row leaves through Exit While
                                        ' before any move.
                                        rsTMP.MoveNext()
                                    Else
                                        rsTMP.MoveNext()
                                    End If
                                End While
                            End If
                            Exit For
                        End If
                    Next K
                End If
            Else
                ' With a nonzero Flag the filter follows the class type: C uses level, class,
                ' subject, test and pSSID, S uses level and pSSID, and other types use pSSID only.
                If ClassInfo.ClassType = "C" Then
                    strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND SSID = " & CStr(pSSID) & " AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "' AND Subject = '" & pSUBJECT & "' AND Test = '" & pTEST & "' "
                ElseIf ClassInfo.ClassType = "S" Then
                    strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & CStr(pSSID)
                Else
                    strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & CStr(pSSID)
                End If
                WriteDebugLog("+ clsTORRERO8: GetToSection: ")
                If RunQuery(rsTMP, strSQL) = True Then
                    While Not rsTMP.EOF
                        If IsDBNull(rsTMP!SECID.Value) = False Then
                            If rsTMP!SECID.Value <> "" Then
                                calcSECID = Split(rsTMP!SECID.Value, "|", -1, CompareMethod.Text)
                                If IsDBNull(rsTMP!SECName.Value) = False Then
                                    If rsTMP!SECName.Value <> "" Then
                                        Dim calcSECName() As String = Split(rsTMP!SECName.Value, "|", -1, CompareMethod.Text)
                                        intTotSec = calcSECID.Length - 1
                                        Exit While
                                    End If
                                End If
                            End If
                            rsTMP.MoveNext()
                        Else
                            rsTMP.MoveNext()
                        End If
                    End While
                End If
            End If
            rsTMP.Close()
            rsTMP = Nothing
            Return intTotSec
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetTotSection: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Returns "SECID~SECName" from the first TSESSION row that has both set, or "" when none does.
    ''' For example, SECID "1|2|" and SECName "X|Y|" give "1|2|~X|Y|". The filter uses year, type,
    ''' level and class from ClassInfo with pSSID, pSUBJECT and pTEST.
    ''' </summary>
    Public Function GetSecNoAndName(ByVal pSSID As Short, _
                                    ByVal pYEAR As Short, _
                                    ByVal pSTUDLEVEL As String, _
                                    ByVal pSTUDCLASS As String, _
                                    ByVal pSUBJECT As Short, _
                                    ByVal pTEST As Short, _
                                    ByVal pCLASSTYPE As String) As String

        Dim rsTMP As New Recordset, strSQL As String = "", strSecNo As String = "", strSecName As String = "", strTemp As String = ""
        Try
            strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND SSID = " & CStr(pSSID) & " AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "' AND Subject = '" & pSUBJECT & "' AND Test = '" & pTEST & "' "
            WriteDebugLog("+ clsTORRERO8: GetSecNoAndName: ")
            If RunQuery(rsTMP, strSQL) = True Then
                While Not rsTMP.EOF
                    If IsDBNull(rsTMP!SECID.Value) = False Then
                        If rsTMP!SECID.Value <> "" Then
                            strSecNo = rsTMP!SECID.Value
                            If IsDBNull(rsTMP!SECName.Value) = False Then
                                If rsTMP!SECName.Value <> "" Then
                                    strSecName = rsTMP!SECName.Value
                                    strTemp = strSecNo & "~" & strSecName
                                    Exit While
                                End If
                            End If
                        End If
                        rsTMP.MoveNext()
                    Else
                        rsTMP.MoveNext()
                    End If
                End While
            End If

            rsTMP.Close()
            rsTMP = Nothing
            Return strTemp
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetSecNoAndName: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    'get section no from answer key instead
    Public Function GetSectionNo(ByVal pSSID As Integer, _
                        ByVal pQNo As String, _
                        ByVal pClass As String) As String
        ' Reads the SECID of one question from ANSWERKEY. Every type matches year, level, session
        ' and Val(pQNo), and type C also matches the class pClass. It returns "" when there is no
        ' row or SECID is null or empty.
        Dim strSQL As String = ""
        Dim strTEMP As String = ""
        Try
            If ClassInfo.ClassType = "C" Then
                strSQL = "SELECT * FROM ANSWERKEY WHERE ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & pSSID & " AND Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(pClass) & "' AND QuestionNo = " & Val(pQNo)
            ElseIf ClassInfo.ClassType = "S" Then
                strSQL = "SELECT * FROM ANSWERKEY WHERE ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & pSSID & " AND Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND QuestionNo = " & Val(pQNo)
            Else
                strSQL = "SELECT * FROM ANSWERKEY WHERE ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND SSID = " & pSSID & " AND Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "'  AND QuestionNo = " & Val(pQNo)
            End If

            Dim rsCLASS As New Recordset
            WriteDebugLog("+ clsTORRERO8: GetSectionNo: ")
            RunQuery(rsCLASS, strSQL)
            ' EOF is checked directly because RunQuery's return value is not used here.
            If rsCLASS.EOF = False Then
                If IsDBNull(rsCLASS!SECID.Value) = False Then
                    If rsCLASS!SECID.Value <> "" Then
                        strTEMP = rsCLASS!SECID.Value
                    End If
                End If
            End If
            rsCLASS.Close()

            rsCLASS = Nothing
            Return strTEMP
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetSectionNo: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    'check whether section score report exist
    Public Function SecScoreRptExist() As Boolean
        ' Queries the configuration database through RunConfigQuery, not MainDb, for this report's
        ' RPTCTRL row. The name, procedure, type and display order must all match, so changing any
        ' of them in the table makes this return False.
        Dim rsTmp As New Recordset
        Dim strSQL As String = ""
        Dim bHasRecord As Boolean = False
        Dim stDisplayOrder As Integer = 7
        Dim stRptName As String = "Section Score Report"
        Dim stRptProName As String = "PrintSecScoreRpt"
        Dim stRptType As Integer = 0

        Try
            strSQL = "SELECT * FROM RPTCTRL WHERE RptName = '" & stRptName & "' AND RptProcName = '" & stRptProName & _
                        "' AND RptType = " & stRptType & " AND DisplayOrder = " & stDisplayOrder & " "
            If RunConfigQuery(rsTmp, strSQL) = True Then bHasRecord = True
            rsTmp.Close()
            rsTmp = Nothing
            Return bHasRecord
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 SecScoreRptExist: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    'check whether Item Analysis By Level Report exist
    Public Function IAByLevelReportRptExist() As Boolean
        ' Same check for a second report. The name literal has to match the stored RptName
        ' exactly, character for character.
        Dim rsTmp As New Recordset
        Dim strSQL As String = ""
        Dim bHasRecord As Boolean = False
        Dim stDisplayOrder As Integer = 3
        Dim stRptName As String = "Item Analyis By Level Report"
        Dim stRptProName As String = "PrintIAByLevelReport"
        Dim stRptType As Integer = 0

        Try
            strSQL = "SELECT * FROM RPTCTRL WHERE RptName = '" & stRptName & "' AND RptProcName = '" & stRptProName & _
                        "' AND RptType = " & stRptType & " AND DisplayOrder = " & stDisplayOrder & " "
            If RunConfigQuery(rsTmp, strSQL) = True Then bHasRecord = True
            rsTmp.Close()
            rsTmp = Nothing
            Return bHasRecord
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 IAByLevelReportRptExist: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    Public Function LevelExist(ByVal pYEAR As String, _
                               ByVal pCLASSTYPE As String, _
                               ByVal pSTUDLEVEL As String) As Boolean
        ' Type C checks STUDCLASS and type S checks TSESSION, by year and upper-cased level.
        Dim rsTMP As New Recordset, strSQL As String = ""
        Dim mLevelExist As Boolean = False
        Try
            If pCLASSTYPE <> "V" Then
                If pCLASSTYPE = "C" Then
                    strSQL = "SELECT * FROM STUDCLASS WHERE Yr = " & Val(pYEAR) & " AND ClassType = 'C' AND StudLevel = '" & SqlText(pSTUDLEVEL.ToUpper) & "'"
                ElseIf pCLASSTYPE = "S" Then
                    strSQL = "SELECT * FROM TSESSION WHERE Yr = " & Val(pYEAR) & " AND ClassType = 'S' AND StudLevel = '" & SqlText(pSTUDLEVEL.ToUpper) & "'"
                End If
            End If

            WriteDebugLog("+ clsTORRERO8: LevelExist: ")
            If RunQuery(rsTMP, strSQL) = True Then
                mLevelExist = True
            End If
            rsTMP.Close()
            rsTMP = Nothing
            Return mLevelExist
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 LevelExist: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Cuts the leading piece off str and returns it, removing that piece and the delimiter from
    ''' str through ByRef. For example, str "a|b|c" with delim "|" returns "a" and leaves "b|c".
    ''' With no delimiter the whole string is returned and str becomes "", so repeated calls walk a
    ''' delimited list until str is empty.
    ''' </summary>
    Public Function piece1(ByRef str As String, ByVal delim As String) As Object
        Try
            Dim i As Integer
            i = InStr(str, delim)
            If i = 0 Then
                piece1 = str
                str = ""
            Else
                piece1 = Left(str, i - 1)
                ' The length left is Len(str) - i - Len(delim) + 1, which also works for longer
                ' delimiters: "a::b" with "::" gives i = 2 and keeps 4 - 2 - 2 + 1 = 1 character,
                ' "b".
                str = Right(str, Len(str) - i - Len(delim) + 1)
            End If
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 piece1: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Loads the current session's TSESSION row, found by SSID, type and the optional year key,
    ''' into ClassInfo. Non-null columns overwrite their fields, while Remarks and Label are cleared
    ''' when null. Yr goes to SubjectCode and AcademicYr to Room, which are the values the year-key
    ''' logic elsewhere reads.
    ''' </summary>
    Public Sub AssignSessionProperties()
        Dim tblSession As Recordset
        Dim wStr As String

        Dim strSubField As String = "", strSubValue As String = ""
        Dim IsIntegar As Boolean = True

        Try
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strSubField = "AcademicYr"
                If ClassInfo.Room IsNot Nothing Then strSubValue = ClassInfo.Room.Trim
                IsIntegar = False
            Else
                strSubField = "Yr"
                strSubValue = ClassInfo.SubjectCode.Trim
            End If

            tblSession = New Recordset
            With ClassInfo
                wStr = "SELECT * FROM TSESSION WHERE SSID=" & .SSID & " AND ClassType='" & SqlText(.ClassType) & "' "
                If Settings.OperatedByYear Then wStr = wStr & "AND " & strSubField & " = " & IIf(IsIntegar, Val(strSubValue), "'" & SqlText(strSubValue) & "'") & " "

                tblSession.Open(wStr, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

                If Not tblSession.EOF Then
                    ' The stored ClassType is assigned first, so the V test further down uses the
                    ' session's own type.
                    If Not IsDBNull(tblSession!ClassType.Value) Then .ClassType = tblSession!ClassType.Value.ToString
                    If Not IsDBNull(tblSession!SessionName.Value) Then .ClassSuffix = tblSession!SessionName.Value.ToString
                    If Not IsDBNull(tblSession!Yr.Value) Then .SubjectCode = tblSession!Yr.Value.ToString
                    If Not IsDBNull(tblSession!AcademicYr.Value) Then .Room = tblSession!AcademicYr.Value.ToString
                    If Not IsDBNull(tblSession!StudLevel.Value) Then .LevelCode = tblSession!StudLevel.Value.ToString
                    If Not IsDBNull(tblSession!Subject.Value) Then .KeyOne = tblSession!Subject.Value.ToString
                    If Not IsDBNull(tblSession!StudClass.Value) Then .StdSuffix = tblSession!StudClass.Value.ToString
                    If Not IsDBNull(tblSession!Test.Value) Then .KeyTwo = tblSession!Test.Value.ToString
                    If Not IsDBNull(tblSession!BasePercent.Value) Then .PageCount = Val(tblSession!BasePercent.Value.ToString)
                    If Not IsDBNull(tblSession!GroupCode.Value) Then .Invigilator = tblSession!GroupCode.Value.ToString
                    If Not IsDBNull(tblSession!LanguageCD.Value) Then
                        .Remarks = tblSession!LanguageCD.Value.ToString
                    Else
                        .Remarks = ""
                    End If
                    If Not IsDBNull(tblSession!Scheme.Value) Then
                        .Label = tblSession!Scheme.Value.ToString
                    Else
                        .Label = ""
                    End If

                    If ClassInfo.ClassType.Trim = "V" Then
                        ' Val on the text form turns a null or blank value into 0. Type V takes
                        ' the survey question count and other types take MaxQNs.
                        .Priority = Val(tblSession!SurveyQn.Value.ToString)
                    Else
                        .Priority = Val(tblSession!MaxQNs.Value.ToString)
                    End If

                    .Tag = tblSession!STPAppsNum.Value.ToString
                End If
                tblSession.Close()
                tblSession = Nothing
            End With
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 AssignSessionProperties: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the rows shown in pLVW, treated as round ClassInfo.Pages, against SCANFORM rows of
    ''' the other round, and returns a report with one "- " line per issue. CheckMissing lists
    ''' students found in only one round. For the others, the answers from sub-item 6 onward are
    ''' joined and compared position by position with the other round, giving lines such as "- S01
    ''' --&gt; Q3(A,B),Q7(-,C)". An empty result means the rounds tally.
    ''' </summary>
    Public Function DataTally(ByVal pLVW As ListView) As String
        Try
            Dim intX As Integer, intY As Integer, strColl As String, strLVWRec As String
            Dim mstrReturn As String = ""  '<--- no tally in which QN field
            Dim bFound As Boolean

            Dim iHasRec As Integer = GetScanRecordCount()
            ' Four outcomes: both rounds empty; both have rows, which leads to the full
            ' comparison; the other round has rows but the list is empty, reported as not
            ' tallying; or the list has rows and the other round has none.
            If pLVW.Items.Count = 0 And iHasRec = 0 Then
                mstrReturn = mstrReturn & "- No Data Found In Both Round 1 And Round 2" & vbCrLf
            ElseIf iHasRec > 0 Then
                If pLVW.Items.Count > 0 And iHasRec > 0 Then
                    mstrReturn = CheckMissing(pLVW)
                    For intX = 0 To pLVW.Items.Count - 1
                        strLVWRec = ""
                        strColl = ""
                        ' Question 1 is in sub-item 6, and Questions.Pages gives the question
                        ' count, so an answer key must have been loaded first.
                        For intY = 1 To Questions.Pages ' get from listview
                            strLVWRec = strLVWRec & pLVW.Items(intX).SubItems(intY + 5).Text
                        Next

                        strColl = GetResponse2(pLVW.Items(intX).SubItems(2).Text)
                        ' A student missing from the other round gets text starting with "Missing"
                        ' back. CheckMissing already reports that case, so it is skipped here.
                        If Left(strColl, 7) <> "Missing" Then
                            bFound = False '<--- expect no tally

                            For intY = 1 To strLVWRec.Length
                                ' Mid past the end of the string returns "", so a shorter
                                ' other-round string shows up as, for example, Q5(A,).
                                If Mid(strLVWRec, intY, 1) <> Mid(strColl, intY, 1) Then
                                    If Not bFound Then
                                        mstrReturn = mstrReturn & "- " & pLVW.Items(intX).SubItems(2).Text.Trim & _
                                                     " --> Q" & intY & "(" & Mid(strLVWRec, intY, 1) & "," & Mid(strColl, intY, 1) & "),"
                                        bFound = True
                                    Else
                                        mstrReturn = mstrReturn & "Q" & intY & "(" & Mid(strLVWRec, intY, 1) & "," & Mid(strColl, intY, 1) & "),"
                                    End If
                                End If
                            Next
                            ' The trailing comma is dropped before the line break, so each line
                            ' ends with its last question.
                            If bFound Then mstrReturn = Left(mstrReturn, mstrReturn.Length - 1) & vbCrLf
                        End If
                    Next
                Else
                    mstrReturn = mstrReturn & "- Number of Record(s) In Round 1 And Round 2 Not Tally" & vbCrLf
                End If
            Else
                ' When Pages is 1, round 2 is the one reported empty; for any other value it is
                ' round 1.
                mstrReturn = mstrReturn & "- No Record(s) Found In Round " & IIf(ClassInfo.Pages = 1, 2, 1) & vbCrLf
            End If
            Return mstrReturn
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 DataTally: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Builds the other round's answer string for one student. Each Responses value is split on "|"
    ''' and its first Questions.Pages parts are joined, so "A|B|-|" with Pages 3 gives "AB-". If the
    ''' student has several rows in that round, their strings are appended. If there are no rows,
    ''' the result is "Missing From Round n".
    ''' </summary>
    Private Function GetResponse2(ByVal pstrMatricNo As String) As String
        Dim rsTMP As Recordset, strSQL As String, strNewANS As String, K As Integer
        Dim astrTEMP() As String, intRound As Integer
        Dim strSubField As String = "", strSubValue As String = ""
        Dim IsIntegar As Boolean = True
        Try
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strSubField = "AcademicYr"
                If ClassInfo.Room IsNot Nothing Then strSubValue = ClassInfo.Room.Trim
                IsIntegar = False
            Else
                strSubField = "Yr"
                strSubValue = ClassInfo.SubjectCode.Trim
            End If
            rsTMP = New Recordset
            strNewANS = ""
            intRound = IIf(ClassInfo.Pages = 1, 2, 1)
            strSQL = "SELECT * FROM SCANFORM WHERE SSID = " & ClassInfo.SSID & " AND RoundNo = " & Val(intRound) & " AND StudentNo = '" & SqlText(pstrMatricNo) & "' "
            If Settings.OperatedByYear Then strSQL = strSQL & "AND " & strSubField & " = " & IIf(IsIntegar, Val(strSubValue), "'" & SqlText(strSubValue) & "'") & " "
            rsTMP.Open(strSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rsTMP.EOF Then
                Do While Not rsTMP.EOF
                    ' A Responses value with fewer parts than Pages throws here. The catch then
                    ' closes the recordset and the function ends without a Return.
                    astrTEMP = rsTMP!Responses.Value.Split("|")
                    For K = 1 To Questions.Pages
                        strNewANS = strNewANS & astrTEMP(K - 1)
                    Next K
                    rsTMP.MoveNext()
                Loop
            Else
                strNewANS = "Missing From Round " & intRound
            End If
            rsTMP.Close()
            rsTMP = Nothing
            Return strNewANS
        Catch ex As Exception
            ' State is a bit mask, so adStateOpen is tested with And before closing.
            If rsTMP IsNot Nothing AndAlso (rsTMP.State And ObjectStateEnum.adStateOpen) <> 0 Then rsTMP.Close()
            LogMessage("clsTORRERO8: 1 GetResponse2s: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    'GET NO OF ACTUAL REC FROM SCANFORM DB
    Private Function GetScanRecordCount() As Integer
        ' Counts the SCANFORM rows of the other round in the current session: round 2 when Pages
        ' is 1, otherwise round 1. The count is narrowed by the year key when OperatedByYear is
        ' set.
        Dim rsTMP As Recordset, strSQL As String
        Dim bytTotCnt As Integer
        Dim intRound As Integer
        Dim strSubField As String = "", strSubValue As String = ""
        Dim IsIntegar As Boolean = True
        Try
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strSubField = "AcademicYr"
                If ClassInfo.Room IsNot Nothing Then strSubValue = ClassInfo.Room.Trim
                IsIntegar = False
            Else
                strSubField = "Yr"
                strSubValue = ClassInfo.SubjectCode.Trim
            End If
            rsTMP = New Recordset
            bytTotCnt = 0
            intRound = IIf(ClassInfo.Pages = 1, 2, 1)
            strSQL = "SELECT COUNT(*) FROM SCANFORM WHERE SSID = " & ClassInfo.SSID & " AND RoundNo = " & Val(intRound) & " "
            If Settings.OperatedByYear Then strSQL = strSQL & "AND " & strSubField & " = " & IIf(IsIntegar, Val(strSubValue), "'" & SqlText(strSubValue) & "'") & " "
            rsTMP.Open(strSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not IsDBNull(rsTMP.Fields(0).Value) Or rsTMP.Fields(0).Value > 0 Then bytTotCnt = rsTMP.Fields(0).Value
            rsTMP.Close()
            rsTMP = Nothing
            Return bytTotCnt
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetScanRecordCount: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    'CHECK MISSING STUDENT
    Private Function CheckMissing(ByVal pLVW As ListView) As String
        ' Checks StudentNo membership both ways on trimmed text. Each ListView row whose sub-item
        ' 2 is absent from the other round is reported missing from that round, and each
        ' other-round StudentNo absent from the list is reported missing from round Pages. For
        ' example, list {S1,S2} with other round {S2,S3} and Pages 1 give "S1 Is Missing From
        ' Round 2" and "S3 Is Missing From Round 1".
        Dim intX As Integer, intY As Integer, strMissList As String, bytTotCnt As Integer
        Dim rsTMP As Recordset, strSQL As String
        Dim bFound As Boolean, intRound As Integer
        Dim aColl As Collection
        Dim strSubField As String = "", strSubValue As String = ""
        Dim IsIntegar As Boolean = True

        Try
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strSubField = "AcademicYr"
                If ClassInfo.Room IsNot Nothing Then strSubValue = ClassInfo.Room.Trim
                IsIntegar = False
            Else
                strSubField = "Yr"
                strSubValue = ClassInfo.SubjectCode.Trim
            End If
            intRound = IIf(ClassInfo.Pages = 1, 2, 1)
            rsTMP = New Recordset
            strSQL = "SELECT * FROM SCANFORM WHERE SSID = " & ClassInfo.SSID & " AND RoundNo = " & Val(intRound) & " "
            If Settings.OperatedByYear Then strSQL = strSQL & "AND " & strSubField & " = " & IIf(IsIntegar, Val(strSubValue), "'" & SqlText(strSubValue) & "'") & " "
            strSQL = strSQL & "ORDER BY StudentNo "
            rsTMP.Open(strSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            aColl = New Collection
            If Not rsTMP.EOF Then
                Do While Not rsTMP.EOF
                    aColl.Add(rsTMP!StudentNo.Value)
                    rsTMP.MoveNext()
                Loop
            End If
            rsTMP.Close()
            rsTMP = Nothing
            strMissList = ""
            ' These are nested linear scans, so the work grows with list rows times round rows.
            For intX = 0 To pLVW.Items.Count - 1
                bFound = False
                bytTotCnt = aColl.Count
                For intY = 1 To bytTotCnt
                    If pLVW.Items(intX).SubItems(2).Text.Trim = aColl.Item(intY).ToString.Trim Then
                        bFound = True
                        Exit For
                    End If
                Next
                If Not bFound Then strMissList = strMissList & "- " & pLVW.Items(intX).SubItems(2).Text.Trim & " Is Missing From Round " & intRound & vbCrLf
            Next
            bytTotCnt = aColl.Count
            For intX = 1 To bytTotCnt
                bFound = False
                For intY = 0 To pLVW.Items.Count - 1
                    If aColl.Item(intX).ToString.Trim = pLVW.Items(intY).SubItems(2).Text.Trim Then
                        bFound = True
                        Exit For
                    End If
                Next
                If Not bFound Then strMissList = strMissList & "- " & aColl.Item(intX).ToString.Trim & " Is Missing From Round " & ClassInfo.Pages & vbCrLf
            Next
            aColl = Nothing
            Return strMissList
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 CheckMissing: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    '--Checks whether the DITEMP table is in the new format;
    '--if it is in the old format, appends the new column
    Public Sub AppendDITEMPTableColumn()
        ' The ADOX catalog on MainDb lists DITEMP's columns. The name test is exact, so the column
        ' must be spelled "QNo" for the check to find it.
        Dim b_IsQNo As Boolean
        Dim catDITEMP As ADOX.Catalog
        Dim tblDITEMP As ADOX.Table
        Dim col As ADOX.Column

        Try
            b_IsQNo = False
            catDITEMP = New ADOX.Catalog
            catDITEMP.ActiveConnection = MainDb
            tblDITEMP = catDITEMP.Tables("DITEMP")

            For Each col In tblDITEMP.Columns
                If col.Name = "QNo" Then
                    b_IsQNo = True
                End If
            Next col

            If b_IsQNo = False Then
                AppendQNo()
            End If
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 AppendDITEMPTableColumn: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Adds QNo as TEXT(50). There is no Try here, so an error reaches the catch in
    ''' AppendDITEMPTableColumn.
    ''' </summary>
    Private Sub AppendQNo()
        Dim sql2 As String = ""

        sql2 = "ALTER TABLE DITEMP ADD COLUMN QNo TEXT(50)"

        MainDb.Execute(sql2)
    End Sub

    ''' <summary>
    ''' Returns the SubGroupCode, aliased SubGrpCode, of the first STUDLIST row with this session
    ''' and index number. The field is read only when RecordCount is positive and the recordset is
    ''' not at EOF; otherwise the result is "".
    ''' </summary>
    Public Function GetStudSubGroup(ByVal pSSID As String, ByVal pIndexNo As String) As String
        Dim strGrpCode As String = ""
        Dim rs As New Recordset
        Try
            Dim strSQL As String = "SELECT SubGroupCode as SubGrpCode FROM STUDLIST WHERE SSID = " & Val(pSSID) & " AND StudIndexNo = '" & SqlText(pIndexNo) & "'"
            WriteDebugLog("+ clsTORRERO8: GetStudSubGroup: " & vbCrLf)
            RunQuery(rs, strSQL)
            If rs.RecordCount > 0 Then
                strGrpCode = IIf(rs.EOF = False, rs.Fields("SubGrpCode").Value, "")
            End If
            rs.Close()
            rs = Nothing
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetStudSubGroup: ExERROR: ")
            LogMessage("", ex, True)
        End Try
        Return strGrpCode
    End Function

    ''' <summary>
    ''' Counts SCANFORM rows in a session with the given GroupNo, compared as text. The result is 0
    ''' unless the count can be read.
    ''' </summary>
    Public Function GetScanGroupCount(ByVal pSSID As String, ByVal pGroupNo As String) As Long
        Dim lgScanGroupCount As Long = 0
        Dim rs As New Recordset
        Try
            Dim strSQL As String = "SELECT COUNT(*) as cnt FROM SCANFORM WHERE SSID = " & Val(pSSID) & " AND GroupNo = '" & SqlText(pGroupNo) & "'"
            WriteDebugLog("+ clsTORRERO8: GetScanGrupCount: " & vbCrLf)
            RunQuery(rs, strSQL)
            If rs.RecordCount > 0 Then
                lgScanGroupCount = IIf(rs.EOF = False, rs.Fields("cnt").Value, 0)
            End If
            rs.Close()
            rs = Nothing
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetScanGroupCount: ExERROR: ")
            LogMessage("", ex, True)
        End Try
        Return lgScanGroupCount
    End Function

    ''' <summary>
    ''' Returns the GroupCode of the first TSESSION row with this SSID, whatever its type, or ""
    ''' when there is none.
    ''' </summary>
    Public Function GetSessionGroup(ByVal pSSID As String) As String
        Dim strGrpCode As String = ""
        Dim rs As New Recordset
        Try
            Dim strSQL As String = "SELECT GroupCode as GroupCode FROM TSESSION WHERE SSID = " & Val(pSSID) & " "
            WriteDebugLog("+ clsTORRERO8: getSessionGroup: " & vbCrLf)
            RunQuery(rs, strSQL)
            If rs.RecordCount > 0 Then
                strGrpCode = IIf(rs.EOF = False, rs.Fields("GroupCode").Value, "")
            End If
            rs.Close()
            rs = Nothing
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetSessionGroup: ExERROR: ")
            LogMessage("", ex, True)
        End Try
        Return strGrpCode
    End Function

    '--Clears the student list of the current session
    Public Function ClearStudentList(ByVal lvwStudList As System.Windows.Forms.ListView) As String
        ' Acts only when the ListView has items. It deletes the STUDLIST rows of the current
        ' session and type, adding the year key when OperatedByYear is set, then clears the
        ' ListView and shows a message. It returns strMsg, which stays "".
        Dim strSQL As String
        Dim strSubField As String = "", strSubValue As String = ""
        Dim IsIntegar As Boolean = True
        Dim strMsg As String = ""

        Try
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strSubField = "AcademicYr"
                If ClassInfo.Room IsNot Nothing Then strSubValue = ClassInfo.Room.Trim
                IsIntegar = False
            Else
                strSubField = "Yr"
                strSubValue = ClassInfo.SubjectCode.Trim
            End If
            If lvwStudList.Items.Count > 0 Then
                strSQL = "DELETE FROM STUDLIST WHERE SSID=" & Val(ClassInfo.SSID) & " AND ClassType='" & SqlText(ClassInfo.ClassType) & "' "
                If Settings.OperatedByYear Then strSQL = strSQL & "AND " & strSubField & " = " & IIf(IsIntegar, Val(strSubValue), "'" & SqlText(strSubValue) & "'") & " "
                MainDb.Execute(strSQL)
                lvwStudList.Items.Clear()

                MessageBox.Show("Student List and Data Deleted Successfully.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                LogMessage("MB:-ClearStudentList : Student List and Data Deleted Successfully.")
            End If
            Return strMsg
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 ClearStudentList: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Checks one answer-key entry after trimming and upper-casing it. It rejects letters mixed
    ''' with digits, a repeated character, any character outside 1 to 5 and A to E, and a length of
    ''' six or more, and shows all the reasons found in one warning. For example, "AC" passes, "AA"
    ''' is repeated, "A1" is mixed and "AF" has an invalid character.
    ''' </summary>
    Public Function ValidAnswer(ByVal strANS As String) As Boolean
        Dim valid As Boolean = True
        Dim strValid As String = ""

        strANS = strANS.Trim.ToUpper

        Try
            If ContainsLetter(strANS) And ContainsDigit(strANS) Then
                strValid &= "Answer (" & strANS & ") Is Mixed With Numbers and Characters !!!"
            End If

            ' Letters and digits cannot be mixed and repeats are refused, so at most five distinct
            ' valid characters fit. A length of six or more can never be valid.
            If strANS.Length < 6 Then
                Dim ch As String = ""
                For i As Int32 = 0 To strANS.Length - 1
                    ch = strANS.Substring(i, 1)
                    ' Regex.Escape makes characters like "*" or "." count literally. A count above
                    ' one means the character appears more than once.
                    If New Regex(Regex.Escape(ch)).Matches(strANS).Count > 1 Then
                        strValid &= "Answer (" & strANS & ") Is Repeated !!!"
                        Exit For
                    Else
                        Select Case ch
                            Case "1", "2", "3", "4", "5", "A", "B", "C", "D", "E", ""
                                'ok valid, do nothing
                            Case Else
                                strValid &= "Answer (" & strANS & ") contain invalid character !!!"
                                Exit For
                        End Select
                    End If
                Next i
            Else
                strValid &= "Answer (" & strANS & ") Is Out of Range !!!"
            End If

            If strValid <> "" Then
                System.Windows.Forms.MessageBox.Show(strValid, "Answer Key Setup", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                LogMessage("MB:-  Answer Key Setup" & strValid & ". Unable to update.")
                valid = False
            End If
            Return valid
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 ValidAnswer: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Walks the ADOX catalog of MainDb and compares table names case-insensitively, stopping at
    ''' the first match. It returns False when no name matches or when reading the catalog throws.
    ''' </summary>
    Public Function IsExistingTable(ByVal TableName As String) As Boolean
        Dim tbl As ADOX.Catalog
        Dim col As ADOX.Table

        Try
            IsExistingTable = False

            tbl = New ADOX.Catalog
            tbl.ActiveConnection = MainDb

            For Each col In tbl.Tables
                If col.Name.ToLower = TableName.ToLower Then
                    IsExistingTable = True
                    Exit For
                End If
            Next col

            tbl = Nothing
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 IsExistingTable: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' For STUDLIST it matches year, level, language, index number and the current type. For
    ''' SCANFORM it matches the current session, StudentNo equal to pIndexNo, and the type. Any
    ''' other table name leaves sqlStr empty, so Open throws and the catch shows the two import
    ''' messages and returns False.
    ''' </summary>
    Public Function StudIDExist(ByVal pTable As String, ByVal pIndexNo As String, ByVal pYr As String, _
                                ByVal pLevel As String, ByVal pLanguage As String) As Boolean

        Dim rs As New Recordset, sqlStr As String = Nothing, bFound As Boolean

        Try
            bFound = False
            If pTable = "STUDLIST" Then
                sqlStr = "SELECT * FROM " & pTable & " WHERE Yr = " & Val(pYr) & " AND StudLevel = '" & SqlText(pLevel) & "' AND LanguageCD = '" & SqlText(pLanguage) & "' AND StudIndexNo = '" & SqlText(pIndexNo) & "' AND ClassType = '" & SqlText(ClassInfo.ClassType) & "'"
            ElseIf pTable = "SCANFORM" Then
                sqlStr = "SELECT * FROM " & pTable & " WHERE SSID = " & ClassInfo.SSID & " AND StudentNo = '" & SqlText(pIndexNo) & "' AND ClassType = '" & SqlText(ClassInfo.ClassType) & "'"
            End If

            rs.Open(sqlStr, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
            If Not rs.EOF Then bFound = True

            rs.Close() : rs = Nothing
            Return bFound
        Catch ex As Exception
            MessageBox.Show("Error in #1 " & vbCrLf & Err.Description)
            MessageBox.Show("Please check your Import Student Again")
            LogMessage("MB:- clsTORRERO8: 1 :   StudIDExist: " & vbCrLf & Err.Description & "Please check your Import Student Again")
            LogMessage("", ex, True)
            Return bFound
        End Try
    End Function

    ''' <summary>
    ''' Returns the Scheme text of the first session matching the current SSID and type. It returns
    ''' "" when there is no row or the value is null, since ToString on DBNull gives "".
    ''' </summary>
    Public Function GetScheme() As String
        Dim Rs As New Recordset
        Try
            Dim strSQL As String
            Dim strScheme As String = ""

            strSQL = "SELECT Scheme FROM TSESSION WHERE SSID = " & ClassInfo.SSID & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
            Rs.Open(strSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            If Not Rs.EOF Then
                strScheme = Rs.Fields("Scheme").Value.ToString
            End If

            Rs.Close()
            Rs = Nothing

            Return strScheme
        Catch ex As Exception
            LogMessage("clsTORRERO8: 1 GetScheme(): ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Returns the session's SurveyQn as text. It returns "0" when there is no row or the value is
    ''' blank, so callers can compare it with Val.
    ''' </summary>
    Public Function GetTotalSurveyQn(ByVal sYear As String, ByVal sSessionNo As Integer, ByVal sClassType As String) As String
        Dim Rs As New Recordset
        Dim sTotalSurveyQns As String = "0"

        Try
            LogMessage("+ clsTORRERO8: GetTotalSurveyQn: " & vbCrLf)
            If RunQuery(Rs, "SELECT SurveyQn FROM TSESSION WHERE Yr = " & Val(sYear) & " AND SSID = " & Val(sSessionNo) & " AND ClassType = '" & SqlText(sClassType) & "'") = True Then
                sTotalSurveyQns = Rs.Fields("SurveyQn").Value.ToString
                If sTotalSurveyQns.Trim = "" Then
                    sTotalSurveyQns = "0"
                End If
            End If
            Rs.Close()
            Rs = Nothing
            Return sTotalSurveyQns
        Catch ex As Exception
            WriteSupportLog("W8 GetTotalSurveyQn, " & ex.Message & ".." & ex.StackTrace.ToString())
            LogMessage("clsTORRERO8: 1 GetTotalSurveyQn: ExERROR ")
            LogMessage("", ex, True)
            Return sTotalSurveyQns
        End Try
    End Function

    ''' <summary>
    ''' Checks whether the current Windows identity is in the built-in Administrators role.
    ''' SetPrincipalPolicy changes the principal policy for the whole AppDomain. A process running
    ''' without elevation under UAC gets False even for an administrator account, and any exception
    ''' also gives False.
    ''' </summary>
    Public Function checkRunAsAdmin() As Boolean
        Try
            Dim MyIdentity As System.Security.Principal.WindowsIdentity
            Dim MyPrincipal As System.Security.Principal.WindowsPrincipal
            AppDomain.CurrentDomain.SetPrincipalPolicy(System.Security.Principal.PrincipalPolicy.WindowsPrincipal)
            MyIdentity = System.Security.Principal.WindowsIdentity.GetCurrent
            MyPrincipal = New System.Security.Principal.WindowsPrincipal(MyIdentity)

            If (MyPrincipal.IsInRole("Builtin\Administrators")) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            WriteSupportLog("Check RunAs Admin Error!! " & ex.Message)
            LogMessage("clsTORRERO8: 1 checkRunAsAdmin: ExERROR ")
            LogMessage("", ex, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Maps a column index beyond MaxQuestionsPerForm back into the first form's range by
    ''' subtracting the maximum once. With a maximum of 60, index 75 gives 15, while 40 and 0 stay
    ''' as they are. When the maximum is 120, every index is returned unchanged.
    ''' </summary>
    Public Function setColIdxOffSet(ByVal iOrigIndex As Integer) As Integer
        Dim iTempNewIdx As Integer = iOrigIndex
        Try
            If Settings.MaxQuestionsPerForm <> 120 Then
                If iOrigIndex > 0 And Convert.ToInt32(Settings.MaxQuestionsPerForm) < iOrigIndex Then
                    iTempNewIdx = iOrigIndex - Settings.MaxQuestionsPerForm
                Else
                    iTempNewIdx = iOrigIndex
                End If
            End If
        Catch ex As Exception
            LogMessage("clsTORRERO8: setColIdxOffSet: ExERROR: ")
            LogMessage("", ex, True)
        End Try
        Return iTempNewIdx
    End Function

    '-- Last Used Serial No In SCANFORM
    '-- Based On Current Class Type, Class Year And Session No
    Public Function LastUsedSNo() As Integer
        ' Returns the highest SNo in SCANFORM for the current year, session and type, or 0 when
        ' there are no rows and MAX is null. The Long value is narrowed to Integer on return.
        Try
            Dim rsTMP As New Recordset
            Dim mReturnValue As Long = 0

            Dim strSQL As String = "SELECT MAX(SNo) FROM SCANFORM WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND SSID = " & ClassInfo.SSID & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
            rsTMP.Open(strSQL, MainDb, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

            If (Not rsTMP.EOF AndAlso Not IsDBNull(rsTMP.Fields(0).Value)) Then
                mReturnValue = rsTMP.Fields(0).Value
            End If
            rsTMP.Close() : rsTMP = Nothing

            Return mReturnValue
        Catch ex As Exception
            LogMessage("clsTORRERO8: LastUsedSNo: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Maps the letters A to H to "1" to "8" and keeps "-" and "*". Numeric input is returned as it
    ''' is, and any other text gives "". The Select tests the untrimmed value, so " A" and a
    ''' lower-case "a" both give "".
    ''' </summary>
    Public Function SwitchToNumber(ByVal pValue As String) As String
        SwitchToNumber = ""
        If Not IsNumeric(pValue.Trim) Then
            Select Case pValue
                Case "A"
                    SwitchToNumber = "1"
                Case "B"
                    SwitchToNumber = "2"
                Case "C"
                    SwitchToNumber = "3"
                Case "D"
                    SwitchToNumber = "4"
                Case "E"
                    SwitchToNumber = "5"
                Case "F"
                    SwitchToNumber = "6"
                Case "G"
                    SwitchToNumber = "7"
                Case "H"
                    SwitchToNumber = "8"
                Case "-"
                    SwitchToNumber = "-"
                Case "*"
                    SwitchToNumber = "*"
            End Select
        Else
            SwitchToNumber = pValue
        End If
    End Function

    ''' <summary>
    ''' Inverse of SwitchToNumber: "1" to "8" become A to H, and anything not numeric, including "-"
    ''' and "*", is returned as it is. The Select tests the untrimmed value, so " 1" gives "", and
    ''' "9" also gives "".
    ''' </summary>
    Public Function SwitchToAlpha(ByVal pValue As String) As String
        SwitchToAlpha = ""
        If IsNumeric(pValue.Trim) Then
            Select Case pValue
                Case "1"
                    SwitchToAlpha = "A"
                Case "2"
                    SwitchToAlpha = "B"
                Case "3"
                    SwitchToAlpha = "C"
                Case "4"
                    SwitchToAlpha = "D"
                Case "5"
                    SwitchToAlpha = "E"
                Case "6"
                    SwitchToAlpha = "F"
                Case "7"
                    SwitchToAlpha = "G"
                Case "8"
                    SwitchToAlpha = "H"
                Case "-"
                    SwitchToAlpha = "-"
                Case "*"
                    SwitchToAlpha = "*"
            End Select
        Else
            SwitchToAlpha = pValue
        End If
    End Function

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal, for example it's
    ''' becomes it''s. Nothing becomes "". Numbers are not passed through here; they go through Val
    ''' and are written without quotes.
    ''' </summary>
    Private Function SqlText(ByVal pValue As String) As String
        If pValue Is Nothing Then Return ""
        Return pValue.Replace("'", "''")
    End Function

End Class
