' Helpers for a report class that reads exam data from ADO recordsets over a Jet database and
' writes student answer rows out through cEXCEL. dBConnect must run first: it opens _adoCONN,
' which dBRunSQLQuery, GetTotSection, StudentInfo and CalcDiscriminationIndex all query, and
' _adoCONNP. Per-student data comes from a ListView: subitem 3 holds the student ID, subitem 5 the
' raw score, and question t sits in subitem t + 6. _udtPARAMS carries the answer key, mark limits
' and thresholds that every helper reads. OKToPrint and OKToPrintCB test a student, class or band
' against the selection collections before output.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports ADODB
Imports System.IO
Imports System.Windows.Forms
Partial Public Class TORRERO8RptLIB
    Implements IDisposable

    ''' <summary>
    ''' Returns the number of "|"-separated section IDs minus one, taken from the first TSESSION row
    ''' whose SECID and SECName are both non-empty, or 0 when no row qualifies.
    ''' </summary>
    Private Function GetTotSection(ByVal pSSID As Short, ByVal pYEAR As Short, ByVal pSTUDLEVEL As String, ByVal pSTUDCLASS As String, ByVal pSUBJECT As Short, ByVal pTEST As Short, ByVal pCLASSTYPE As String) As Integer
        Dim oSTUDDATA As ADODB.Recordset = New ADODB.Recordset         ' TSESSION
        Dim strSQL As String = ""
        Dim intResult As Integer = 0
        Dim Section() As String
        Dim SectionName() As String
        Dim iCnt As Integer = 0
        '
        ' ### Changes for Band/Subject List B/S ###
        '
        ' 1. Read Section ID if Subject result for "C" / "V" file
        '
        PlusLog("+TORRERO8:D:TORRERO8RptLIb: GetTotSection~")
        ' Class type "C" narrows by level, class, subject and test, with subject and test compared
        ' as text. "S" narrows by level only. Any other type filters just on year, class type and
        ' SSID.
        If pCLASSTYPE = "C" Then
            strSQL = "SELECT * FROM TSESSION WHERE Yr = " & pYEAR & " AND ClassType = '" & pCLASSTYPE & "' AND StudLevel = '" & Replace(pSTUDLEVEL, "'", "''") & "' AND SSID = " & pSSID & " AND StudClass = '" & Replace(pSTUDCLASS, "'", "''") & "' AND Subject = '" & pSUBJECT & "' AND Test = '" & pTEST & "' "
        ElseIf pCLASSTYPE = "S" Then
            strSQL = "SELECT * FROM TSESSION WHERE Yr = " & pYEAR & " AND StudLevel = '" & Replace(pSTUDLEVEL, "'", "''") & "' AND ClassType = '" & pCLASSTYPE & "' AND SSID = " & pSSID
        Else
            strSQL = "SELECT * FROM TSESSION WHERE Yr = " & pYEAR & " AND ClassType = '" & Replace(pCLASSTYPE, "'", "''") & "' AND SSID = " & pSSID
        End If

        If dBRunSQLQuery(oSTUDDATA, strSQL) Then
            Do While Not oSTUDDATA.EOF
                ' A row is used only when both SECID and SECName are non-null and non-empty. Every
                ' other row advances the cursor here or at the Else branch, so the loop cannot
                ' stall on one row.
                If IsDBNull(oSTUDDATA.Fields("SECID").Value) = False Then
                    If oSTUDDATA.Fields("SECID").Value <> "" Then
                        Section = Split(oSTUDDATA.Fields("SECID").Value, "|")
                        If IsDBNull(oSTUDDATA.Fields("SECName").Value) = False Then
                            If oSTUDDATA.Fields("SECName").Value <> "" Then
                                SectionName = Split(oSTUDDATA.Fields("SECName").Value, "|")
                                ' For example, a SECID of "A|B|C" splits into 3 parts and gives a
                                ' result of 2.
                                intResult = Section.Length - 1 'System && Class All
                                Exit Do
                            End If
                        End If
                    End If
                    oSTUDDATA.MoveNext()
                Else
                    oSTUDDATA.MoveNext()
                End If
            Loop
        End If
        ' dBRunSQLQuery leaves the recordset open even when it returns False, so it is closed here
        ' in both cases.
        oSTUDDATA.Close()
        oSTUDDATA = Nothing
        PlusLog("+TORRERO8:D:TORRERO8RptLIb: GetTotSection:x")
        Return intResult
    End Function
    ''' <summary>
    ''' Loads one question's correctness flags and percentage scores into DITEMP, ranks the rows by
    ''' score, and returns 2 × (upper-group correct − lower-group correct) / (rows in either group).
    ''' It returns 0 when neither group has rows.
    ''' </summary>
    Private Function CalcDiscriminationIndex(ByVal lvw As ListView, ByVal intQNo As Integer) As Single
        Dim varA As Single = 0.0
        Dim rsDI As ADODB.Recordset
        Dim strSQL As String
        Dim t As Integer
        Dim t1 As Integer
        Dim iDist As Single
        Dim numStud As Integer
        Dim score As Single
        Dim i As Integer
        Dim iHighScoreNo As Integer
        Dim iLowScorNo As Integer
        Dim strStudID As String

        PlusLog("+TORRERO8:D:TORRERO8RptLIb: CalcDiscriminationIndex~")


        ' Change "intCorrectAnsInd" to "Answer key Value" correct/wrong instead of 1/0 only
        ' insert correct/wrong into DITEMP
        Dim intCorrectAnsInd As Integer, IntTotalComparison As Integer

        Dim strMarkingStatus As String = ""
        For t = 0 To lvw.Items.Count - 1
            strMarkingStatus = lvw.Items(t).SubItems(intQNo + 6).Text.Trim
            ' A key longer than one character counts any contained mark as correct. The non-empty
            ' test matters because String.Contains("") is always True, so a blank mark would
            ' otherwise score 1.
            If _udtPARAMS.Answer(intQNo).ToString.Length > 1 And strMarkingStatus <> "" Then
                intCorrectAnsInd = IIf(_udtPARAMS.Answer(intQNo).Contains(strMarkingStatus), 1, 0)
            Else
                intCorrectAnsInd = IIf(strMarkingStatus = _udtPARAMS.Answer(intQNo), 1, 0)
            End If
            ' The score is stored as a percentage of MaxMarks, so 30 of 40 becomes 75. MaxMarks
            ' must be non-zero. SNO and Distribution start at 0 and are filled by the ranking pass
            ' below.
            strSQL = "INSERT INTO DITEMP (SNO,STUDID,SCORE,DISTRIBUTION,CorrectAnsInd,QNo) VALUES (" & 0 & ",'" & Replace(lvw.Items(t).SubItems(3).Text, "'", "''") & "'," & Val(lvw.Items(t).SubItems(5).Text) / _udtPARAMS.MaxMarks * 100 & "," & 0 & "," & intCorrectAnsInd & ",'" & intQNo & "')"
            _adoCONN.Execute(strSQL)
        Next
        rsDI = New ADODB.Recordset
        strSQL = "SELECT * FROM DITEMP WHERE QNo = '" & intQNo & "' ORDER BY SCORE DESC"
        ' The client-side cursor set in dBConnect gives RecordCount an exact value, and the rank
        ' arithmetic depends on it.
        rsDI.Open(strSQL, _adoCONN, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If rsDI.EOF = False Then

            t1 = 0 : iDist = 0.0 : numStud = rsDI.RecordCount
            ' IntTotalComparison counts down from N to 1 as rows are read in descending score
            ' order. numStud keeps the count of the first row of each group of tied scores, so
            ' tied students share one rank.
            IntTotalComparison = rsDI.RecordCount + 1
            score = rsDI.Fields("Score").Value

            iHighScoreNo = 0 : iLowScorNo = 0
            Do While rsDI.EOF = False
                IntTotalComparison -= 1
                strStudID = rsDI.Fields("studid").Value
                If rsDI.Fields("Score").Value = score Then
                    ' A tie keeps the previous numStud. On the first row, numStud is still
                    ' RecordCount, so its distribution is 1.0.
                    iDist = numStud / rsDI.RecordCount
                    ' A row can fall into both groups if the thresholds overlap, and t1 then
                    ' counts it twice. Example: scores 90, 80, 80, 50 give ranks 4, 3, 3, 1 and
                    ' distributions 1.0, .75, .75, .25. With thresholds .73 and .27 and flags 1,
                    ' 1, 0, 0, this gives H = 2, L = 0, t1 = 4 and a result of 1.0.
                    If iDist >= _udtPARAMS.dblHighestQT Then
                        iHighScoreNo += rsDI.Fields("CorrectAnsInd").Value
                        t1 = t1 + 1
                    End If
                    If iDist <= _udtPARAMS.dblLowestQT Then
                        iLowScorNo += rsDI.Fields("CorrectAnsInd").Value
                        t1 = t1 + 1
                    End If
                    ' Writes each student's rank and distribution back to their DITEMP row for
                    ' this question.
                    strSQL = "UPDATE DITEMP SET SNo = " & numStud & ",Distribution = " & iDist & " WHERE STUDID = '" & Replace(strStudID, "'", "''") & "' AND QNo = '" & intQNo & "' "
                    _adoCONN.Execute(strSQL)
                Else
                    numStud = IntTotalComparison
                    score = rsDI.Fields("Score").Value
                    iDist = numStud / rsDI.RecordCount
                    If iDist >= _udtPARAMS.dblHighestQT Then
                        iHighScoreNo += rsDI.Fields("CorrectAnsInd").Value
                        t1 = t1 + 1
                    End If
                    If iDist <= _udtPARAMS.dblLowestQT Then
                        iLowScorNo += rsDI.Fields("CorrectAnsInd").Value
                        t1 = t1 + 1
                    End If
                    strSQL = "UPDATE DITEMP SET SNo = " & numStud & ",Distribution = " & iDist & " WHERE STUDID = '" & Replace(strStudID, "'", "''") & "' AND QNo = '" & intQNo & "' "
                    _adoCONN.Execute(strSQL)
                End If
                rsDI.MoveNext()
            Loop
        End If

        ' When no row reaches either threshold, t1 stays 0 and the result stays 0, which avoids
        ' dividing by zero.
        If t1 <> 0 Then
            varA = 2 * ((iHighScoreNo - iLowScorNo) / t1)
        End If
        rsDI.Close()
        rsDI = Nothing

        CalcDiscriminationIndex = varA

        PlusLog("+TORRERO8:D:TORRERO8RptLIb: CalcDiscriminationIndex:x")
    End Function
    ''' <summary>
    ''' Opens the main database in _udtPARAMS.DataBaseName on _adoCONN, then rptSch.MDB from the
    ''' program folder on _adoCONNP. A failure on the first connection shows a message but does not
    ''' stop the second attempt.
    ''' </summary>
    Private Function dBConnect() As Boolean
        Dim result As Boolean
        PlusLog("+TORRERO8:D:TORRERO8RptLIb: dBConnect~")
        _udtPARAMS.PDataBaseName = AddDirSep(System.Windows.Forms.Application.StartupPath) & "rptSch.MDB"
        result = False
        Try
            With _adoCONN
                ' Client-side cursors make RecordCount exact on recordsets opened later through
                ' this connection.
                .CursorLocation = CursorLocationEnum.adUseClient
                .Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _udtPARAMS.DataBaseName & ";Jet OLEDB:Database Password=<DB_PASSWORD>;")
            End With
            result = True
        Catch ex As Exception
            A_log("Database Not Connected !!! ")
            A_log("WRL:D:", ex, True)
            MessageBox.Show("Database Not Connected !!! " & "(" & ex.Message & ")", "Database Connection", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
        Try
            With _adoCONNP
                .CursorLocation = CursorLocationEnum.adUseClient
                .Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _udtPARAMS.PDataBaseName)
            End With
            ' Once the print database opens, the result reflects whether the main connection is
            ' actually open, so a failure of the first connection still yields False.
            result = (_adoCONN.State = ObjectStateEnum.adStateOpen)
            PlusLog("+TORRERO8:D:TORRERO8RptLIb: dBConnect:x")
        Catch ex As Exception
            A_log("Database Not Connected To Print Report !!!")
            A_log("WRL:D:", ex, True)
            MessageBox.Show("Database Not Connected To Print Report !!! " & "(" & ex.Message & ")", "Database Connection", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' A failure on the print database always returns False, whatever happened to the main
            ' connection.
            Return False
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Appends a backslash when the path lacks one, so "C:\App" becomes "C:\App\". A path already
    ''' ending in "\" comes back trimmed.
    ''' </summary>
    Private Function AddDirSep(ByRef pFULLPATH As String) As String
        Dim strTemp As String
        strTemp = pFULLPATH.Trim
        If pFULLPATH.EndsWith("\") = False Then
            strTemp = pFULLPATH & "\"
        End If
        Return strTemp
    End Function
    ''' <summary>
    ''' Opens pSQL on _adoCONN with a keyset cursor and returns True only when at least one row
    ''' exists. The recordset is left open either way, so the caller must close it. Errors from Open
    ''' reach the caller.
    ''' </summary>
    Private Function dBRunSQLQuery(ByRef padoRS As ADODB.Recordset, ByVal pSQL As String) As Boolean
        Dim result As Boolean
        result = False
        padoRS.Open(pSQL, _adoCONN, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)
        If padoRS.EOF = False Then
            result = True
        End If
        Return result
    End Function
    ''' <summary>
    ''' Builds one tab-joined line of a student's answers for questions pQNStart to pQNEnd and
    ''' pastes it at pCELL. It stops at the first question number above MaxNoOfQns.
    ''' </summary>
    Private Sub OutputLine(ByVal pITEM As Integer, ByVal pQNStart As Short, ByVal pQNEnd As Short, ByVal pCELL As String)
        Dim strOutput As String = ""
        Dim ln_Out As String = ""
        '
        'Do analysis for each student item in Listview1
        PlusLog("+TORRERO8:D:TORRERO8RptLIb: OutputLine~")
        With _udtPARAMS
            For t = pQNStart To pQNEnd
                If t <= .MaxNoOfQns Then
                    ' Questions with an empty key print "-".
                    If .Answer(t).Trim <> "" Then

                        ' A correct answer prints as given. The non-empty check is needed because
                        ' Contains("") is always True.
                        If .Answer(t).Contains(.oListView.Items(pITEM).SubItems(t + 6).Text.Trim) And .oListView.Items(pITEM).SubItems(t + 6).Text.Trim <> "" Then

                            strOutput = strOutput & .oListView.Items(pITEM).SubItems(t + 6).Text & vbTab

                        Else
                            ln_Out = .oListView.Items(pITEM).SubItems(t + 6).Text.Trim
                            If ln_Out = "" Then
                                ' A wrong answer prints the student's answer, then the key in
                                ' brackets, then X, so key "B" and answer "C" print "C(B)X". A
                                ' blank answer prints "[](B)X".
                                strOutput = strOutput & "[](" & .Answer(t) & ")X" & vbTab
                            Else
                                strOutput = strOutput & .oListView.Items(pITEM).SubItems(t + 6).Text & "(" & .Answer(t) & ")X" & vbTab
                            End If
                        End If
                    Else
                        strOutput = strOutput & "-" & vbTab
                    End If
                Else
                    Exit For
                End If
            Next
        End With
        ' Nothing is pasted when no question was in range.
        If strOutput <> "" Then
            cEXCEL.PasteCell(pCELL, strOutput)
        End If
        PlusLog("+TORRERO8:D:TORRERO8RptLIb: OutputLine:x")
    End Sub
    ''' <summary>
    ''' Returns True when the student is in oSELECT. For class type "S", each entry has the form
    ''' "class~band~studno" and all three trimmed parts must match. Otherwise each entry is a bare
    ''' student number. An empty collection returns False.
    ''' </summary>
    Private Function OKToPrint(ByVal pSTUDNO As String, ByVal pClass As String, ByVal pBand As String) As Boolean
        Dim intI As Integer
        Dim Temp() As String = {"", "", "", ""}

        PlusLog("+TORRERO8:D:TORRERO8RptLIb: OKToPrint~")
        OKToPrint = False
        If _udtPARAMS.StudentClassType = "S" Then
            ' The collection is read from index 1 to Count, as its items are 1-based.
            For intI = 1 To oSELECT.Count
                Temp = Split(oSELECT.Item(intI).trim, "~")
                If Temp(0).Trim = pClass.Trim And _
                    Temp(1).Trim = pBand.Trim And _
                    Temp(2).Trim = pSTUDNO.Trim Then
                    OKToPrint = True
                    Exit For
                End If
            Next
        Else
            For intI = 1 To oSELECT.Count
                If oSELECT.Item(intI).trim = pSTUDNO.Trim Then
                    OKToPrint = True
                    Exit For
                End If
            Next
        End If
        PlusLog("+TORRERO8:D:TORRERO8RptLIb: OKToPrint:x")
    End Function
    ''' <summary>
    ''' Tests the class or band against the selection collections: "C" checks classes, "B" checks
    ''' bands, and "CB" needs both. Any other pSel returns False.
    ''' </summary>
    Private Function OKToPrintCB(ByVal pClass As String, ByVal pBand As String, ByVal pSel As String) As Boolean
        Dim intI, intJ As Integer

        OKToPrintCB = False

        PlusLog("+TORRERO8:D:TORRERO8RptLIb: OKToPrintCB~")
        If pSel = "C" Then  'Classes
            For intI = 1 To CSELECT.Count
                ' Class entries are compared from character 7 on, skipping a six-character prefix,
                ' so an entry of "xxxxxx4A" matches class "4A".
                If Mid(CSELECT.Item(intI).trim, 7, Len(CSELECT.Item(intI)) - 6) = pClass.Trim Then
                    OKToPrintCB = True
                    Exit For
                End If
            Next
        ElseIf pSel = "B" Then  'Bands
            For intI = 1 To BSELECT.Count
                If BSELECT.Item(intI).trim = pBand.Trim Then
                    OKToPrintCB = True
                    Exit For
                End If
            Next
        ElseIf pSel = "CB" Then
            ' For "CB", a matching class entry ends the outer loop. The band may match any BSELECT
            ' entry, with no pairing to that class.
            For intI = 1 To CSELECT.Count
                If Mid(CSELECT.Item(intI).trim, 7, Len(CSELECT.Item(intI)) - 6) = pClass.Trim Then
                    For intJ = 1 To BSELECT.Count
                        If BSELECT.Item(intJ).trim = pBand.Trim Then
                            OKToPrintCB = True
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next
        End If
        PlusLog("+TORRERO8:D:TORRERO8RptLIb: OKToPrintCB:x")
    End Function
    ''' <summary>
    ''' Fills the ptyStudent fields from STUDLIST for one student. pRecSourceRef has the form
    ''' "year|level|class", or "year|V|SSID" for the V class type. pStudNoType "R", "N" or "I" picks
    ''' the ID column to match.
    ''' </summary>
    Private Sub StudentInfo(ByVal pStudNo As String, ByVal pStudNoType As String, ByVal pRecSourceRef As String)
        Dim rsStudInfo As New ADODB.Recordset
        Dim Temp() As String
        Dim strSQL As String = "", strDet As String = ""

        'Initialise Student Record
        PlusLog("+TORRERO8:D:TORRERO8RptLIb: StudentInfo~")
        ' Presets only the ID field of the given type, so the caller's value remains when no row
        ' matches.
        ptyStudentNRIC = IIf(pStudNoType = "N", pStudNo, "")
        ptyStudentRegNo = IIf(pStudNoType = "R", pStudNo, "")
        ptyStudentIndexNo = IIf(pStudNoType = "I", pStudNo, "")
        ptyStudentName = ""

        If pRecSourceRef.Trim <> "" Then
            Temp = Split(pRecSourceRef, "|")
            'where criteria
            If Temp(1) <> "V" Then
                strSQL = "SELECT * FROM STUDLIST WHERE Yr = " & Val(Temp(0)) & " AND StudLevel = '" & Replace(Temp(1), "'", "''") & "' AND StudClass = '" & Replace(Temp(2), "'", "''") & "' AND ClassType = 'C'"
            Else
                strSQL = "SELECT * FROM STUDLIST WHERE Yr = " & Val(Temp(0)) & " AND SSID = " & Val(Temp(2)) & " AND ClassType = 'V'"
            End If
            ' Any other ID type adds no student filter, so the first row of the class or SSID
            ' fills the fields.
            If pStudNoType = "R" Then
                strSQL = strSQL & "AND StudRegNo = '" & Replace(pStudNo, "'", "''") & "'"
                ptyStudentRegNo = pStudNo
            ElseIf pStudNoType = "N" Then
                strSQL = strSQL & "AND StudNRIC = '" & Replace(pStudNo, "'", "''") & "'"
                ptyStudentNRIC = pStudNo
            ElseIf pStudNoType = "I" Then
                strSQL = strSQL & "AND StudIndexNo = '" & Replace(pStudNo, "'", "''") & "'"
                ptyStudentIndexNo = pStudNo
            End If
            ' Only the first matching row is used.
            If dBRunSQLQuery(rsStudInfo, strSQL) Then
                ptyStudentRegNo = Convert.ToString(rsStudInfo.Fields("StudRegNo").Value).Trim
                ptyStudentIndexNo = Convert.ToString(rsStudInfo.Fields("StudIndexNo").Value).Trim
                ptyStudentNRIC = Convert.ToString(rsStudInfo.Fields("StudNRIC").Value).Trim
                ptyStudentName = Convert.ToString(rsStudInfo.Fields("StudName").Value).Trim
            End If
            ' The recordset is closed only when pRecSourceRef was given, because only then was it
            ' opened.
            rsStudInfo.Close()

        End If

        rsStudInfo = Nothing
        PlusLog("+TORRERO8:D:TORRERO8RptLIb: StudentInfo:x")
    End Sub
    Private Sub GetStudentDetails(ByVal pStudID As String, ByVal pIDType As String, ByVal pClass As String)
        Dim strTemp As String = "", strExceData() As String
        Dim ptyStudDetail As String = "", ptyStudentClass As String = ""

        ptyStudentNRIC = IIf(pIDType = "N", pStudID, "")
        ptyStudentRegNo = IIf(pIDType = "R", pStudID, "")
        ptyStudentIndexNo = IIf(pIDType = "I", pStudID, "")
        ptyStudentName = ""

        With _udtPARAMS
            ' Scanning starts at index 1, so element 0 is never examined. The first entry whose ID
            ' and class both match fills the fields.
            For i = 1 To UBound(.colSTUDINFO)
                strExceData = Split(.colSTUDINFO(i), "|")
                ' With an unknown ID type, ptyStudDetail stays empty, so only an empty pStudID
                ' could match.
                If pIDType = "N" Then
                    ptyStudDetail = strExceData(0).Trim
                ElseIf pIDType = "R" Then
                    ptyStudDetail = strExceData(1).Trim
                ElseIf pIDType = "I" Then
                    ptyStudDetail = strExceData(2).Trim
                End If

                If ptyStudDetail = pStudID Then
                    ptyStudentClass = strExceData(4).Trim
                    If ptyStudentClass = pClass Then
                        ptyStudentNRIC = strExceData(0).Trim
                        ptyStudentRegNo = strExceData(1).Trim
                        ptyStudentIndexNo = strExceData(2).Trim
                        ptyStudentName = strExceData(3).Trim
                        Exit For
                    End If
                End If
            Next
        End With

    End Sub
    ' Dispose() calls Dispose(True)
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        PlusLog("+TORRERO8:D:TORRERO8RptLIb: Dispose~")
        ' disposedValue makes repeat calls skip the cleanup. The flag is set even when disposing
        ' is False.
        If Not Me.disposedValue Then
            If disposing Then
                ' dispose managed state (managed objects).
                Try
                    GC.Collect()
                Catch ex As Exception
                    A_log("WRL:D:", ex, True)
                    Log("Disposing.." & ex.StackTrace.ToString)
                End Try
            End If
        End If
        Me.disposedValue = True
        PlusLog("+TORRERO8:D:TORRERO8RptLIb: Dispose:x")
    End Sub
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' The runtime will not call this object's finalizer once Dispose has run.
        GC.SuppressFinalize(Me)
    End Sub
    ''' <summary>
    ''' Maps a question index onto a form's column index. When MaxQuestionOnForm is 120, the index
    ''' is unchanged. Otherwise indices above MaxQuestionOnForm are shifted down by it, so with 50
    ''' per form, 63 becomes 13 and 40 stays 40.
    ''' </summary>
    Public Function setColIdxOffSet(ByVal iOrigIndex As Integer) As Integer
        Dim retIterator As Integer = iOrigIndex
        Try
            PlusLog("+TORRERO8:D: TORRERO8RptLIb: setColIdxOffSet~")
            If _udtPARAMS.MaxQuestionOnForm <> 120 Then
                'Single Startpoint instead of 1st Col 1st.
                If iOrigIndex > 0 And Convert.ToInt32(_udtPARAMS.MaxQuestionOnForm) < iOrigIndex Then
                    retIterator = iOrigIndex - _udtPARAMS.MaxQuestionOnForm
                Else ' Multile startpoint instead of Single Startpoint for Multi test. 1st, Extend Col 1st
                    retIterator = iOrigIndex
                End If

            End If
            PlusLog("+TORRERO8:D: TORRERO8RptLIb: setColIdxOffSet:x")
        Catch ex As Exception
            A_log("WRL:D:TORRERO8RptLIb: setColIdxOffSet:ExError")
            A_log("", ex, True)
        End Try

        setColIdxOffSet = retIterator
    End Function

    ' After a report's error: quits the Excel it opened, dropping unsaved work, and releases it.
    Private Sub QuitExcel()
        Try
            ' With alerts off, Quit does not stop to ask about saving.
            oEXCEL.DisplayAlerts = False
            oEXCEL.Quit()
        Catch
        End Try
        ' A separate Try lets the COM release run even when Quit throws.
        Try
            Marshal.ReleaseComObject(oEXCEL)
        Catch
        End Try
        ' Clearing the field means later code finds no live Excel instance.
        oEXCEL = Nothing
    End Sub

End Class
