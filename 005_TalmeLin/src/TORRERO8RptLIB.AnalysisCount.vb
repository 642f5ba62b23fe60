' Builds report data from the scan database for the year and student level held in the shared
' _udtPARAMS settings, which must already hold Year, StudentLevel, MaxNoOfQns and the per-question
' key arrays. GetAnalysisCount reads each student's pipe-separated responses from SCANFORM and
' tallies them against the key in _udtPARAMS.Answer into one delimited string. The other methods
' look up a session SSID in TSESSION, check SCANFORM for scan rows, compare stored ANSWERKEY rows
' with the key in _udtPARAMS, and read a description from CODES. Each builds its SQL with single
' quotes in text values doubled, runs it through dBRunSQLQuery, and closes its recordset before
' returning.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports ADODB
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Data.OleDb
Imports System.Data.Common
Imports Microsoft.Reporting.WinForms
Imports System.ComponentModel
Imports Microsoft.VisualBasic.Devices

Partial Public Class TORRERO8RptLIB


    ''' <summary>
    ''' Tallies, per question, how many students marked each option for one class and session, and
    ''' derives an indicator count and an incorrect count from the answer key in _udtPARAMS.Answer.
    ''' </summary>
    Public Function GetAnalysisCount(ByVal pClass As String, ByVal pSSID As String) As String
        Dim udtRS As New ADODB.Recordset
        Dim udtResults As String = ""
        Dim arrResponse() As String
        Dim i As Short
        Dim sCorrect() As Integer
        Dim sAnswer() As Integer
        Dim sNoAnswer() As Integer
        Dim sWrong() As Integer
        Dim sBlank() As Integer
        Dim sMultiResponse() As Integer
        Dim sTotalwGarbage() As Integer
        Dim sIndicator() As Integer
        Dim sIncorrect() As Integer
        Dim stemp1 As String
        Dim sTotalStudentCount As Integer = 0
        Dim bMax As Integer = 0

        PlusLog("+TORRERO8:D: TORRERO8RptLIb: GetAnalysisCount~")


        ' The arrays are sized MaxNoOfQns + 1 so that question numbers 1 to MaxNoOfQns index them
        ' directly; the tallies never touch element 0.
        ReDim sCorrect(_udtPARAMS.MaxNoOfQns)
        ReDim sAnswer(_udtPARAMS.MaxNoOfQns)
        ReDim sNoAnswer(_udtPARAMS.MaxNoOfQns)
        ReDim sWrong(_udtPARAMS.MaxNoOfQns)
        ReDim sBlank(_udtPARAMS.MaxNoOfQns)
        ReDim sMultiResponse(_udtPARAMS.MaxNoOfQns)
        ReDim sTotalwGarbage(_udtPARAMS.MaxNoOfQns)
        ReDim sIndicator(_udtPARAMS.MaxNoOfQns)
        ReDim sIncorrect(_udtPARAMS.MaxNoOfQns)
        For i = 0 To _udtPARAMS.MaxNoOfQns - 1
            sCorrect(i) = 0
            sAnswer(i) = 0
            sNoAnswer(i) = 0
            sWrong(i) = 0
            sBlank(i) = 0
            sMultiResponse(i) = 0
            sTotalwGarbage(i) = 0
            sIndicator(i) = 0
            sIncorrect(i) = 0
        Next

        Dim iKeyIdx As Short
        ' Only class type 'C' rows are read; pSSID passes through Val, so a non-numeric value
        ' becomes 0.
        If dBRunSQLQuery(udtRS, "SELECT * FROM SCANFORM WHERE " &
                         "Yr = " & _udtPARAMS.Year & " AND " &
                         "StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' AND " &
                         "StudClass = " & "'" & Replace(pClass, "'", "''") & "' AND " &
                         "SSID = " & Val(pSSID) & " AND " &
                         "ClassType = 'C'") = True Then

            With udtRS
                While .EOF = False

                    ' Rows with a null or whitespace-only Responses field are skipped, so
                    ' sTotalStudentCount counts only sheets that have responses, and the
                    ' multi-option incorrect count below uses this running total.
                    If IsDBNull(.Fields("Responses").Value) = False AndAlso Trim(.Fields("Responses").Value) <> "" Then
                        sTotalStudentCount = sTotalStudentCount + 1
                        ' The answer to question n is at position n - 1 of the split array.
                        arrResponse = Split(.Fields("Responses").Value, "|", -1, CompareMethod.Text)
                        bMax = arrResponse.Length

                        For iKeyIdx = 1 To _udtPARAMS.MaxNoOfQns
                            stemp1 = _udtPARAMS.Answer(iKeyIdx)
                            ' Questions with a blank key collect no tallies and are written out as
                            ' all zeros below.
                            If stemp1.Trim = "" Then Continue For ' Skip blanks

                            ' The first seven buckets hold counts per option (A/1 to E/5), then
                            ' "*", then an empty response; any other value, such as "F", is
                            ' counted in none of them.
                            Select Case arrResponse(iKeyIdx - 1).Trim
                                Case "A", "1"
                                    sCorrect(iKeyIdx) = sCorrect(iKeyIdx) + 1
                                Case "B", "2"
                                    sAnswer(iKeyIdx) = sAnswer(iKeyIdx) + 1
                                Case "C", "3"
                                    sNoAnswer(iKeyIdx) = sNoAnswer(iKeyIdx) + 1
                                Case "D", "4"
                                    sWrong(iKeyIdx) = sWrong(iKeyIdx) + 1
                                Case "E", "5"
                                    sBlank(iKeyIdx) = sBlank(iKeyIdx) + 1
                                Case "*"
                                    sMultiResponse(iKeyIdx) = sMultiResponse(iKeyIdx) + 1
                                Case ""
                                    sTotalwGarbage(iKeyIdx) = sTotalwGarbage(iKeyIdx) + 1
                            End Select
                            ' A key longer than one character lists several accepted options, and
                            ' each option it contains adds to sIndicator, recounted for each student
                            ' like the single-option case; the rest of the students are incorrect.
                            If stemp1.Trim.Length > 1 Then
                                sIndicator(iKeyIdx) = 0

                                If stemp1.Contains("A") Or stemp1.Contains("1") Then
                                    sIndicator(iKeyIdx) += sCorrect(iKeyIdx)
                                End If
                                If stemp1.Contains("B") Or stemp1.Contains("2") Then
                                    sIndicator(iKeyIdx) += sAnswer(iKeyIdx)
                                End If
                                If stemp1.Contains("C") Or stemp1.Contains("3") Then
                                    sIndicator(iKeyIdx) += sNoAnswer(iKeyIdx)
                                End If
                                If stemp1.Contains("D") Or stemp1.Contains("4") Then
                                    sIndicator(iKeyIdx) += sWrong(iKeyIdx)
                                End If
                                If stemp1.Contains("E") Or stemp1.Contains("5") Then
                                    sIndicator(iKeyIdx) += sBlank(iKeyIdx)
                                End If
                                ' Since the indicator is rebuilt from the running tallies and the
                                ' running student count, the last student leaves the final values;
                                ' for key "AC" with 10 students, 4 marking A and 3 marking C, the
                                ' indicator is 7 and the incorrect count is 10 - 7 = 3.
                                sIncorrect(iKeyIdx) = sTotalStudentCount - sIndicator(iKeyIdx)
                            Else

                                ' For a one-character key the indicator is that option's tally and
                                ' the incorrect count is the sum of the other six buckets, so a
                                ' response that matches no case counts in neither; for key "B"
                                ' with 5 B, 2 A, 1 "*" and 1 empty, the results are indicator 5
                                ' and incorrect 4.
                                Select Case stemp1
                                    Case "A", "1"
                                        sIndicator(iKeyIdx) = sCorrect(iKeyIdx)
                                        sIncorrect(iKeyIdx) = sAnswer(iKeyIdx) + sNoAnswer(iKeyIdx) + sWrong(iKeyIdx) + sBlank(iKeyIdx) + sMultiResponse(iKeyIdx) + sTotalwGarbage(iKeyIdx)
                                    Case "B", "2"
                                        sIndicator(iKeyIdx) = sAnswer(iKeyIdx)
                                        sIncorrect(iKeyIdx) = sCorrect(iKeyIdx) + sNoAnswer(iKeyIdx) + sWrong(iKeyIdx) + sBlank(iKeyIdx) + sMultiResponse(iKeyIdx) + sTotalwGarbage(iKeyIdx)
                                    Case "C", "3"
                                        sIndicator(iKeyIdx) = sNoAnswer(iKeyIdx)
                                        sIncorrect(iKeyIdx) = sCorrect(iKeyIdx) + sAnswer(iKeyIdx) + sWrong(iKeyIdx) + sBlank(iKeyIdx) + sMultiResponse(iKeyIdx) + sTotalwGarbage(iKeyIdx)
                                    Case "D", "4"
                                        sIndicator(iKeyIdx) = sWrong(iKeyIdx)
                                        sIncorrect(iKeyIdx) = sCorrect(iKeyIdx) + sAnswer(iKeyIdx) + sNoAnswer(iKeyIdx) + sBlank(iKeyIdx) + sMultiResponse(iKeyIdx) + sTotalwGarbage(iKeyIdx)
                                    Case "E", "5"
                                        sIndicator(iKeyIdx) = sBlank(iKeyIdx)
                                        sIncorrect(iKeyIdx) = sCorrect(iKeyIdx) + sAnswer(iKeyIdx) + sNoAnswer(iKeyIdx) + sWrong(iKeyIdx) + sMultiResponse(iKeyIdx) + sTotalwGarbage(iKeyIdx)
                                End Select
                            End If
                        Next

                    End If
                    .MoveNext()
                End While

                .Close()
                udtRS = Nothing
            End With
        End If

        ' Each question becomes "number|A|B|C|D|E|*|empty|incorrect|indicator~", listed in
        ' question order with no gaps.
        udtResults = ""
        Dim iIdx As Short
        For iIdx = 1 To _udtPARAMS.MaxNoOfQns
            stemp1 = _udtPARAMS.Answer(iIdx)
            If stemp1.Trim <> "" Then udtResults = udtResults & iIdx & "|" & sCorrect(iIdx) & "|" & sAnswer(iIdx) & "|" & sNoAnswer(iIdx) & "|" & sWrong(iIdx) & "|" & sBlank(iIdx) & "|" & sMultiResponse(iIdx) & "|" & sTotalwGarbage(iIdx) & "|" & sIncorrect(iIdx) & "|" & sIndicator(iIdx) & "~" _
            Else udtResults = udtResults & iIdx & "|0|0|0|0|0|0|0|0|0~"
        Next

        ' The student count goes first, so 25 students over two questions gives "25~1|...~2|...~".
        udtResults = sTotalStudentCount & "~" & udtResults


        PlusLog("+TORRERO8:D:TORRERO8RptLIb: GetAnalysisCount:x")


        Return udtResults

    End Function

    ''' <summary>
    ''' Returns the SSID of the TSESSION row for the given subject, test and class, or 0 when
    ''' dBRunSQLQuery returns False.
    ''' </summary>
    Public Function GetSSID(ByVal pSUBJECT As Short, ByVal pTEST As Short, ByVal pCLASS As String) As Integer
        Dim udtRS As New ADODB.Recordset
        Dim iSSID As Integer = 0

        PlusLog("+TORRERO8:D:TORRERO8RptLIb: GetSSID~")

        If dBRunSQLQuery(udtRS, "SELECT * FROM TSESSION WHERE " &
            "Yr = " & Val(_udtPARAMS.Year) & " AND " &
            "StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' AND " &
            "StudClass = '" & Replace(pCLASS, "'", "''") & "' AND " &
            "Subject = '" & pSUBJECT & "' AND " &
            "Test = '" & pTEST & "' AND " &
            "ClassType = 'C'") = True Then

            ' Only the current (first) row's SSID is read; any further matching rows are ignored.
            iSSID = udtRS.Fields("SSID").Value

        End If

        udtRS.Close()
        udtRS = Nothing

        PlusLog("+TORRERO8:D: TORRERO8RptLIb: GetSSID:x")

        Return iSSID

    End Function

    ''' <summary>
    ''' Reports True exactly when dBRunSQLQuery returns True for the SCANFORM query; this filter has
    ''' no ClassType condition, unlike GetAnalysisCount.
    ''' </summary>
    Public Function ScanDataExist(ByVal pSSID As Short, ByVal pSTUDCLASS As String) As Boolean
        Dim udtRS As New ADODB.Recordset
        Dim bExist As Boolean = False
        Dim strSQL As String

        PlusLog("+TORRERO8:D: TORRERO8RptLIb: ScanDataExist~")

        strSQL = "SELECT * FROM SCANFORM WHERE SSID = " & pSSID & " AND " &
                                                "Yr = " & Val(_udtPARAMS.Year) & " AND " &
                                                "StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' AND " &
                                                "StudClass = '" & Replace(pSTUDCLASS, "'", "''") & "'"

        If dBRunSQLQuery(udtRS, strSQL) = True Then
            bExist = True
        End If

        udtRS.Close()
        udtRS = Nothing

        PlusLog("+TORRERO8:D: TORRERO8RptLIb: ScanDataExist:x")

        Return bExist

    End Function

    ''' <summary>
    ''' Returns True when the stored ANSWERKEY rows for this class and SSID match the key, sections
    ''' and scores held in _udtPARAMS and their number equals MaxNoOfQns.
    ''' </summary>
    Private Function SameAnskey(ByVal pSSID As Long, ByVal pCLASS As String) As Boolean
        Dim udtRS As New ADODB.Recordset
        Dim bSame As Boolean = True

        PlusLog("+TORRERO8:D: TORRERO8RptLIb: SameAnskey~")

        If dBRunSQLQuery(udtRS, "SELECT * FROM ANSWERKEY WHERE " &
                         "Yr = " & Val(_udtPARAMS.Year) & " AND " &
                         "StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' AND " &
                         "StudClass = '" & Replace(pCLASS, "'", "''") & "' AND " &
                         "SSID = " & pSSID & " AND " &
                         "ClassType = 'C'") = True Then

            With udtRS
                While Not .EOF

                    ' Each row's QuestionNo indexes the _udtPARAMS arrays, and the first
                    ' difference ends the scan with False.
                    If .Fields("Answer").Value <> _udtPARAMS.Answer(.Fields("QuestionNo").Value) Then
                        bSame = False
                        Exit While
                    Else
                        ' A null SECID or SECName is skipped rather than treated as a difference.
                        If Not IsDBNull(.Fields("SECID").Value) Then
                            If .Fields("SECID").Value <> _udtPARAMS.SectionNo(.Fields("QuestionNo").Value) Then
                                bSame = False
                                Exit While
                            End If
                        End If
                        If Not IsDBNull(.Fields("SECName").Value) Then
                            If .Fields("SECName").Value <> _udtPARAMS.SectionName(.Fields("QuestionNo").Value) Then
                                bSame = False
                                Exit While
                            End If
                        End If
                        ' Scores are compared as text, so a match needs both sides to format to
                        ' the same string.
                        If .Fields("CorrectScore").Value.ToString <> _udtPARAMS.Correct(.Fields("QuestionNo").Value).ToString Then
                            bSame = False
                            Exit While
                        End If
                        If .Fields("WrongScore").Value.ToString <> _udtPARAMS.Wrong(.Fields("QuestionNo").Value).ToString Then
                            bSame = False
                            Exit While
                        End If
                        If .Fields("MultipleScore").Value.ToString <> _udtPARAMS.Multiple(.Fields("QuestionNo").Value).ToString Then
                            bSame = False
                            Exit While
                        End If
                        If .Fields("BlankScore").Value.ToString <> _udtPARAMS.Blank(.Fields("QuestionNo").Value).ToString Then
                            bSame = False
                            Exit While
                        End If
                    End If

                    .MoveNext()
                End While

                ' The loop checks only the rows that exist, so the row count must also equal
                ' MaxNoOfQns, or a key with missing questions would still pass.
                If bSame = True Then
                    .Close()
                    udtRS = New ADODB.Recordset
                    dBRunSQLQuery(udtRS, "SELECT COUNT(*) FROM ANSWERKEY WHERE " &
                                    "Yr = " & Val(_udtPARAMS.Year) & " AND " &
                                    "StudLevel = '" & Replace(_udtPARAMS.StudentLevel, "'", "''") & "' AND " &
                                    "StudClass = '" & Replace(pCLASS, "'", "''") & "' AND " &
                                    "SSID = " & pSSID & " AND " &
                                    "ClassType = 'C'")
                    If IsDBNull(udtRS.Fields(0).Value) = False Then
                        If udtRS.Fields(0).Value.ToString <> _udtPARAMS.MaxNoOfQns.ToString Then bSame = False
                    End If
                End If
            End With
        Else
            ' A failed key query counts as not the same.
            bSame = False
        End If

        udtRS.Close()
        udtRS = Nothing

        PlusLog("+TORRERO8:D: TORRERO8RptLIb: SameAnskey:x")

        Return bSame

    End Function

    ''' <summary>
    ''' Returns the description for a code type and number, or an empty string when dBRunSQLQuery
    ''' returns False.
    ''' </summary>
    Public Function CodeName(ByVal pCodeType As Short, ByVal pCodeNo As Integer) As String
        Dim udtRS As New ADODB.Recordset
        Dim strName As String = ""

        PlusLog("+TORRERO8:D: TORRERO8RptLIb: CodeName~")

        If dBRunSQLQuery(udtRS, "SELECT Description FROM CODES WHERE " &
                         "CodeType = " & pCodeType & " AND " &
                         "CodeNo = " & pCodeNo) = True Then

            ' The first column of the current row is read, which is Description because it is the
            ' only column selected.
            strName = udtRS.Fields(0).Value

        End If

        udtRS.Close()
        udtRS = Nothing

        PlusLog("+TORRERO8:D:TORRERO8RptLIb: CodeName:x")

        Return strName

    End Function

End Class
