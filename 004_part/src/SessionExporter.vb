' Writes the open session's results, student list, answer key and per-question answer counts to
' tab-separated .dif text files, and moves whole sessions between databases through a
' numbered-record text file. Most methods read the session from ClassInfo and Questions, and read
' the rows from a ListView whose sub-items sit in fixed places: 3 holds the student number, 5 the
' score, 6 the percentage, and question q sits at q+6. dBExport writes record types 0 to 4 in
' order (folder, session, students, answer key, scanned forms) and copies page images beside the
' file. dBImport reads those records back, and the type-1 record must come before types 2 to 4
' because it sets the SSID, year and class type they are inserted under. Class type C, V or S
' decides the file names, the title lines, the extra Class and Band columns, and the SQL filters.
Imports System.IO
Imports ADODB

Public Class SessionExporter
    ''' <summary>
    ''' Number of question columns to process, shared by several methods. ExportData,
    ''' ExportAnswerKey, ExportIA and dBExport each recompute it from Questions.Pages and
    ''' ClassInfo.Priority before they use it, so no value carries over from an earlier call.
    ''' </summary>
    Dim acc As Integer

    ''' <summary>
    ''' Writes one of three reports chosen by pIndex: 0 gives raw responses, 1 a score summary, and
    ''' 2 per-question scores from ScanControl.GetScore. It returns False only when an existing file
    ''' of the same name cannot be deleted; other I/O errors propagate to the caller. A pIndex
    ''' outside 0 to 2 throws at Mode(pIndex) before any file is touched.
    ''' </summary>
    Public Function ExportData(ByVal pLVW As ListView, ByVal pIndex As Short, ByVal pPassPercentage As Short, ByVal pWithAnsKey As Boolean) As Boolean
        Dim Mode As String() = {"Student Responses - ", "Score Percentage - ", "Student Score Responses - "} ' renaming from Student Marks - to Student Score Responses - [rev.V3.0.1.608]
        Dim stw As StreamWriter
        Dim blnOK As Boolean = True
        Dim strFILENAME As String = ""
        Dim strLINE As String = ""
        Dim strHEADER As String = ""
        Dim strRESULT As String = "P"
        acc = Questions.Pages '#103
        ' And binds tighter than Or, so acc falls back to Priority when the session is type V with
        ' a positive Priority, or whenever Pages is 0. Example: Pages 30, type V, Priority 25
        ' gives 25; Pages 30, type V, Priority 0 keeps 30; Pages 0, type C gives Priority.
        If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Or acc = 0 Then acc = ClassInfo.Priority
        With ClassInfo
            If .ClassType = "V" Or .ClassType = "S" Then ' [rev.V3.0.1.525]
                ' V and S sessions are named by the whole ClassSuffix. Settings.DataFolder is
                ' joined with no separator, so it must already end in one.
                strFILENAME = Settings.DataFolder & Mode(pIndex) & .ClassSuffix & ".dif"
            Else
                ' Other types build L<level>-C<class>-<rest>, where Mid(...,5) drops the first
                ' four characters of ClassSuffix. Example: LevelCode "3", StdSuffix "A",
                ' ClassSuffix "ABCDWXYZ" with pIndex 0 give "Student Responses - L3-CA-WXYZ.dif".
                strFILENAME = Settings.DataFolder & Mode(pIndex) & "L" & .LevelCode & "-C" & .StdSuffix & "-" & Mid(.ClassSuffix, 5).Trim() & ".dif"
            End If
        End With
        Try
            ' A stale export is removed first. If the delete fails, the user is told, the error is
            ' logged and nothing is written, so the method returns False and the old file stays.
            If File.Exists(strFILENAME) Then File.Delete(strFILENAME)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            LogMessage("MB:-DE:", ex, True)
            blnOK = False
        End Try
        If blnOK Then
            ' The file is created only after the delete succeeded, and it stays open until
            ' stw.Close at the end of this block.
            stw = File.CreateText(strFILENAME)
            ' The title line depends on the type: V shows ClassSuffix from its fifth character, S
            ' shows the level plus the first three characters of ClassSuffix, and the rest show
            ' level-class.
            If ClassInfo.ClassType = "V" Then ' [rev.V3.0.1.525]
                stw.WriteLine("Class : " & Mid(ClassInfo.ClassSuffix, 5))
            ElseIf ClassInfo.ClassType = "S" Then
                stw.WriteLine("Level : " & ClassInfo.LevelCode & " (" & Mid(ClassInfo.ClassSuffix, 1, 3) & ")")
            Else
                stw.WriteLine("Class : " & ClassInfo.LevelCode & "-" & ClassInfo.StdSuffix)
            End If
            ' Subject and test names come from code tables 1 and 2, looked up by the numeric value
            ' of KeyOne and KeyTwo. Val turns a non-numeric key into 0.
            stw.WriteLine("Subject : " & ScanControl.CodeName(1, Val(ClassInfo.KeyOne)))
            stw.WriteLine("Test :" & ScanControl.CodeName(2, Val(ClassInfo.KeyTwo)))
            ' The vbCrLf inside WriteLine adds an empty line, which separates the title block from
            ' the table.
            stw.WriteLine("Pass Percentage : " & pPassPercentage & vbCrLf) '[rev.V3.0.1.411]
            Dim LVW As ListView.ListViewItemCollection = pLVW.Items
            ' IC and RC are sub-item indexes that setColIdxOffSet derives from 132 and 130. Every
            ' row branch below reads both, so every ListView row must have that many sub-items.
            Dim IC As Integer = ScanControl.setColIdxOffSet(132) '[rev.V3.0.1.257]
            Dim RC As Integer = ScanControl.setColIdxOffSet(130) '[rev.V3.0.1.257]
            If pIndex = 0 Then
                ' The answer key row is aligned with the student table. The label plus three tabs
                ' puts Q1 in the fourth column, under the one after Reg.No, NRIC/BC and Name; type
                ' S adds two more tabs for the Class and Band columns.
                If pWithAnsKey Then ' [rev.V3.0.1.9]
                    strHEADER = "Answer Key :" & vbTab & vbTab & vbTab
                    If ClassInfo.ClassType = "S" Then strHEADER = strHEADER & vbTab & vbTab
                    For i As Short = 1 To acc
                        strHEADER = strHEADER & "Q" & i & vbTab
                    Next
                    stw.WriteLine(strHEADER)
                    strLINE = ""
                    ' Questions.LabelList is read from 1 to acc, so it must hold at least acc
                    ' entries. Writing vbCrLf leaves a blank line before the student header.
                    For iX As Integer = 1 To acc
                        strLINE = strLINE & Questions.LabelList(iX) & vbTab
                    Next
                    If ClassInfo.ClassType = "S" Then
                        stw.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & strLINE & vbCrLf)
                    Else
                        stw.WriteLine(vbTab & vbTab & vbTab & strLINE & vbCrLf)
                    End If
                End If
                ' The header is chosen from ClassInfo.Batch, while each row below picks its own
                ' layout from its RC text. With Batch "-", "Student No." plus two empty columns
                ' fills the three columns that rows keyed by number leave empty.
                If ClassInfo.Batch = "-" Then ' [rev.V3.0.1.362]
                    strHEADER = "Student No." & vbTab & vbTab & vbTab
                ElseIf ClassInfo.ClassType = "S" Then
                    strHEADER = "Class" & vbTab & "Band" & vbTab & "Reg.No" & vbTab & "NRIC/BC" & vbTab & "Name" & vbTab
                Else
                    strHEADER = "Reg.No" & vbTab & "NRIC/BC" & vbTab & "Name" & vbTab
                End If
                For i As Short = 1 To acc
                    strHEADER = strHEADER & "Q" & i & vbTab
                Next
                strHEADER = strHEADER & "Score" & vbTab & "% Score" & vbTab & "Result"
                stw.WriteLine(strHEADER)
                ' Each ListView item becomes one line, in display order. strRESULT is reset to "P"
                ' for each row so that an earlier fail does not carry over.
                For intLOOP As Integer = 0 To LVW.Count - 1
                    strLINE = ""
                    strRESULT = "P"
                    With LVW(intLOOP).SubItems
                        ' The percentage in sub-item 6 is compared as a number. For example,
                        ' "49.5" against a pass mark of 50 gives F and "50" gives P. Val of a
                        ' non-numeric text is 0, so such a row fails whenever the pass mark is
                        ' above 0.
                        If Val(.Item(6).Text) < pPassPercentage Then strRESULT = "F" '[rev.V3.0.1.411]
                        If .Item(RC).Text.Trim() = "-" Then
                            ' A row whose RC text is "-" is written as its student number followed
                            ' by three tabs, which keeps the question columns under Q1.
                            strLINE = strLINE & .Item(3).Text & vbTab & vbTab & vbTab
                        Else
                            ' s is the class passed to the student lookups. For type S it becomes
                            ' the row's own class in sub-item 1, which is also written out with
                            ' sub-item 2 as the Class and Band columns.
                            Dim s As String = ClassInfo.StdSuffix
                            If ClassInfo.ClassType = "S" Then
                                strLINE = strLINE & .Item(1).Text & vbTab & .Item(2).Text & vbTab
                                s = .Item(1).Text
                            End If
                            ' When the IC column is blank, registration number, the second field
                            ' and the name are looked up by student number, RC and class.
                            ' Otherwise the name comes from GetStudentName with the IC text, and
                            ' the other two lookups get an empty class.
                            If .Item(IC).Text().Trim() = "" Then '[rev.V3.0.1.257]
                                strLINE = strLINE & ScanControl.StudentRegNo(.Item(3).Text, .Item(RC).Text, s) & vbTab & ScanControl(.Item(3).Text, .Item(RC).Text, s) & vbTab & ScanControl.StudentName(.Item(3).Text, .Item(RC).Text, s) & vbTab '[rev.V3.0.1.257]
                            Else
                                strLINE = strLINE & ScanControl.StudentRegNo(.Item(3).Text, .Item(RC).Text, "") & vbTab & ScanControl(.Item(3).Text, .Item(RC).Text, "") & vbTab & ScanControl.GetStudentName(.Item(3).Text, .Item(RC).Text, .Item(IC).Text) & vbTab '[rev.V3.0.1.257]
                            End If
                        End If
                        ' Question x is read from sub-item x+6, so with acc 40 the answers come
                        ' from sub-items 7 to 46 and each is followed by a tab.
                        For x As Short = 1 To acc
                            strLINE = strLINE & .Item(x + 6).Text & vbTab
                        Next
                        ' Score (sub-item 5) and percentage (sub-item 6) close the line in the
                        ' same order as the header, then P or F.
                        strLINE = strLINE & .Item(5).Text & vbTab & .Item(6).Text & vbTab & strRESULT
                    End With
                    stw.WriteLine(strLINE)
                Next
            ElseIf pIndex = 1 Then
                If ClassInfo.Batch = "-" Then ' [rev.V3.0.1.4]
                    ' The summary puts Score(%) before Score, so each row below writes sub-item 6
                    ' before sub-item 5, unlike modes 0 and 2.
                    stw.WriteLine("Student No." & vbTab & vbTab & vbTab & "Score(%)" & vbTab & "Score" & vbTab & "Result")
                ElseIf ClassInfo.ClassType = "S" Then
                    stw.WriteLine("Class" & vbTab & "Band" & vbTab & "Reg.No" & vbTab & "NRIC/BC" & vbTab & "Name" & vbTab & "Score(%)" & vbTab & "Score" & vbTab & "Result")
                Else
                    stw.WriteLine("Reg.No" & vbTab & "NRIC/BC" & vbTab & "Name" & vbTab & "Score(%)" & vbTab & "Score" & vbTab & "Result")
                End If
                For intLOOP As Integer = 0 To LVW.Count - 1
                    strLINE = ""
                    strRESULT = "P"
                    With LVW(intLOOP).SubItems
                        If Val(.Item(6).Text) < pPassPercentage Then strRESULT = "F"
                        If .Item(RC).Text.Trim() = "-" Then '[rev.V3.0.1.257]
                            ' A row keyed by student number still gets three tabs so that its
                            ' score columns line up with the named rows.
                            strLINE = strLINE & .Item(3).Text & vbTab & vbTab & vbTab & .Item(6).Text & vbTab & .Item(5).Text & vbTab & strRESULT '[rev.V3.0.1.4] [rev.V3.0.1.257]
                        Else
                            Dim s As String = ClassInfo.StdSuffix
                            If ClassInfo.ClassType = "S" Then
                                strLINE = strLINE & .Item(1).Text & vbTab & .Item(2).Text & vbTab
                                s = .Item(1).Text
                            End If
                            If .Item(IC).Text().Trim() = "" Then '[rev.V3.0.1.257]
                                strLINE = strLINE & ScanControl.StudentRegNo(.Item(3).Text, .Item(RC).Text, s) & vbTab & ScanControl(.Item(3).Text, .Item(RC).Text, s) & vbTab & ScanControl.StudentName(.Item(3).Text, .Item(RC).Text, s) & vbTab & .Item(6).Text & vbTab & .Item(5).Text & vbTab & strRESULT '[rev.V3.0.1.4] [rev.V3.0.1.257]
                            Else
                                strLINE = strLINE & ScanControl.StudentRegNo(.Item(3).Text, .Item(RC).Text, s) & vbTab & ScanControl(.Item(3).Text, .Item(RC).Text, s) & vbTab & ScanControl.GetStudentName(.Item(3).Text, .Item(RC).Text, .Item(IC).Text().Trim()) & vbTab & .Item(6).Text & vbTab & .Item(5).Text & vbTab & strRESULT '[rev.V3.0.1.4] [rev.V3.0.1.257]
                            End If
                        End If
                    End With
                    stw.WriteLine(strLINE)
                Next
            ElseIf pIndex = 2 Then '[rev.V3.0.1.525]
                ' The answer key block and the student header repeat mode 0; only the question
                ' cells differ.
                If pWithAnsKey Then ' [rev.V3.0.1.9]
                    strHEADER = "Answer Key  :" & vbTab & vbTab & vbTab
                    If ClassInfo.ClassType = "S" Then strHEADER = strHEADER & vbTab & vbTab
                    For i As Short = 1 To acc
                        strHEADER = strHEADER & "Q" & i & vbTab
                    Next
                    stw.WriteLine(strHEADER)
                    strLINE = ""
                    For iX As Integer = 1 To acc
                        strLINE = strLINE & Questions.LabelList(iX) & vbTab
                    Next
                    If ClassInfo.ClassType = "S" Then
                        stw.WriteLine(vbTab & vbTab & vbTab & vbTab & vbTab & strLINE & vbCrLf)
                    Else
                        stw.WriteLine(vbTab & vbTab & vbTab & strLINE & vbCrLf)
                    End If
                End If
                If ClassInfo.Batch = "-" Then ' [rev.V3.0.1.4]
                    strHEADER = "Student No." & vbTab & vbTab & vbTab
                ElseIf ClassInfo.ClassType = "S" Then
                    strHEADER = "Class" & vbTab & "Band" & vbTab & "Reg.No" & vbTab & "NRIC/BC" & vbTab & "Name" & vbTab
                Else
                    strHEADER = "Reg.No" & vbTab & "NRIC/BC" & vbTab & "Name" & vbTab
                End If
                For i As Short = 1 To acc
                    strHEADER = strHEADER & "Q" & i & vbTab
                Next
                strHEADER = strHEADER & "Score" & vbTab & "% Score" & vbTab & "Result"
                stw.WriteLine(strHEADER)
                For intLOOP As Integer = 0 To LVW.Count - 1
                    strLINE = ""
                    strRESULT = "P"
                    With LVW(intLOOP).SubItems
                        If Val(.Item(6).Text) < pPassPercentage Then strRESULT = "F"
                        If .Item(RC).Text.Trim() = "-" Then '[rev.V3.0.1.257]
                            ' A row whose RC text is "-" has its three identity columns padded
                            ' with tabs, the same as in mode 0.
                            strLINE = strLINE & .Item(3).Text & vbTab & vbTab & vbTab
                        Else
                            Dim s As String = ClassInfo.StdSuffix
                            If ClassInfo.ClassType = "S" Then
                                strLINE = strLINE & .Item(1).Text & vbTab & .Item(2).Text & vbTab
                                s = .Item(1).Text
                            End If
                            If .Item(IC).Text().Trim() = "" Then '[rev.V3.0.1.257]
                                strLINE = strLINE & ScanControl.StudentRegNo(.Item(3).Text, .Item(RC).Text, s) & vbTab & ScanControl(.Item(3).Text, .Item(RC).Text, s) & vbTab & ScanControl.StudentName(.Item(3).Text, .Item(RC).Text, s) & vbTab '[rev.V3.0.1.257]
                            Else
                                strLINE = strLINE & ScanControl.StudentRegNo(.Item(3).Text, .Item(RC).Text, "") & vbTab & ScanControl(.Item(3).Text, .Item(RC).Text, "") & vbTab & ScanControl.GetStudentName(.Item(3).Text, .Item(RC).Text, .Item(IC).Text) & vbTab '[rev.V3.0.1.257]
                            End If

                        End If
                        For x As Short = 1 To acc
                            ' Each raw answer is turned into its score through
                            ' ScanControl.GetScore with the question number. Val makes the cell
                            ' numeric, so a non-numeric result is written as 0.
                            strLINE = strLINE & Val(ScanControl.GetScore(x, .Item(x + 6).Text)) & vbTab
                        Next
                        strLINE = strLINE & .Item(5).Text & vbTab & .Item(6).Text & vbTab & strRESULT
                    End With
                    stw.WriteLine(strLINE)
                Next
            End If
            ' Closing flushes the writer; the file is complete only after this line.
            stw.Close()
            LVW = Nothing
        End If
        stw = Nothing
        Return blnOK
    End Function

    ''' <summary>
    ''' Writes the session's student list from ClassInfo.Entries, not from a ListView. Each entry is
    ''' a "|"-separated record whose fields, going by dBImport's type-2 inserts, are NRIC, Reg.No,
    ''' Index No. and Name, plus Class for type S. It returns False only when an old file cannot be
    ''' deleted.
    ''' </summary>
    Public Function ExportStudentList() As Boolean
        Dim stw As StreamWriter
        Dim blnOK As Boolean = True
        Dim strFILENAME As String = ""
        Dim strLINE As String = ""
        Dim Line() As String
        With ClassInfo
            If .ClassType = "V" Or .ClassType = "S" Then ' [rev.V3.0.1.525]
                ' The name follows the same scheme as ExportData, with "Student List - " in place
                ' of the report name.
                strFILENAME = Settings.DataFolder & "Student List - " & .ClassSuffix & ".dif"
            Else
                strFILENAME = Settings.DataFolder & "Student List - L" & .LevelCode & "-C" & .StdSuffix & "-" & Mid(.ClassSuffix, 5).Trim() & ".dif"
            End If
        End With
        Try
            ' As in ExportData, a failed delete is reported and logged, and no file is written.
            If File.Exists(strFILENAME) Then File.Delete(strFILENAME)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            LogMessage("MB:-DE:", ex, True)
            blnOK = False
        End Try
        If blnOK Then
            stw = File.CreateText(strFILENAME)
            If ClassInfo.ClassType = "V" Then ' [rev.V3.0.1.525]
                stw.WriteLine("Class : " & Mid(ClassInfo.ClassSuffix, 5))
            ElseIf ClassInfo.ClassType = "S" Then
                stw.WriteLine("Level : " & ClassInfo.LevelCode & " (" & Mid(ClassInfo.ClassSuffix, 1, 3) & ")")
            Else
                stw.WriteLine("Class : " & ClassInfo.LevelCode & "-" & ClassInfo.StdSuffix)
            End If
            stw.WriteLine("Subject : " & ScanControl.CodeName(1, Val(ClassInfo.KeyOne)))
            ' The vbCrLf leaves a blank line after the title block.
            stw.WriteLine("Test :" & ScanControl.CodeName(2, Val(ClassInfo.KeyTwo)) & vbCrLf)
            '////// header //////
            If ClassInfo.ClassType = "S" Then
                ' Only type S gets a header row; the other types list rows directly below the
                ' title.
                stw.WriteLine("Class" & vbTab & "Reg.No" & vbTab & "NRIC/BC" & vbTab & "Index No." & vbTab & "Student Name")
            End If
            '////// End of header //////
            For iX As Short = 1 To ClassInfo.Entries.Count
                strLINE = ""
                ' Entries is read from 1 to Count. An entry with fewer than four fields, or fewer
                ' than five for type S, throws IndexOutOfRangeException when Line is indexed.
                Line = Split(ClassInfo.Entries(iX), "|", -1, CompareMethod.Text)
                If ClassInfo.ClassType = "S" Then
                    ' The fields are reordered to match the header: Line(4) Class, Line(1) Reg.No,
                    ' Line(0) NRIC/BC, Line(2) Index No., Line(3) Name.
                    strLINE = strLINE & Line(4) & vbTab & Line(1) & vbTab & Line(0) & vbTab & Line(2) & vbTab & Line(3)
                Else
                    strLINE = strLINE & Line(1) & vbTab & Line(0) & vbTab & Line(2) & vbTab & Line(3)
                End If

                stw.WriteLine(strLINE)
            Next
            stw.Close()
        End If
        stw = Nothing
        Return blnOK
    End Function

    ''' <summary>
    ''' Writes one row per question with its answer and its scores for correct, wrong, multiple and
    ''' blank. A section column is added when the session has sections. It returns False only when
    ''' an existing file cannot be deleted.
    ''' </summary>
    Public Function ExportAnswerKey() As Boolean
        Dim stw As StreamWriter
        Dim blnOK As Boolean = True
        Dim strFILENAME As String = ""
        Dim strLINE As String = ""
        acc = Questions.Pages '#103
        ' Same fallback as in ExportData: Priority replaces Pages for type V with a positive
        ' Priority, or when Pages is 0.
        If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Or acc = 0 Then acc = ClassInfo.Priority '#103
        With ClassInfo
            If .ClassType = "V" Or .ClassType = "S" Then ' [rev.V3.0.1.525]
                strFILENAME = Settings.DataFolder & "Answer Key Sheet - " & .ClassSuffix & ".dif"
            Else
                strFILENAME = Settings.DataFolder & "Answer Key Sheet - L" & .LevelCode & " -C" & .StdSuffix & "-" & Mid(.ClassSuffix, 5).Trim() & ".dif"
            End If
        End With
        Try
            If File.Exists(strFILENAME) Then File.Delete(strFILENAME)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            LogMessage("MB:-DE:", ex, True)
            blnOK = False
        End Try
        If blnOK Then
            stw = File.CreateText(strFILENAME)
            If ClassInfo.ClassType = "V" Then ' [rev.V3.0.1.525]
                stw.WriteLine("Class : " & Mid(ClassInfo.ClassSuffix, 5))
            ElseIf ClassInfo.ClassType = "S" Then
                ' For type S the title also lists the classes found by GetClassName, which runs a
                ' database query while the file is still open.
                stw.WriteLine("Class : " & ClassInfo.LevelCode & " (" & Mid(ClassInfo.ClassSuffix, 1, 3) & ")-" & GetClassName())
            Else
                stw.WriteLine("Class : " & ClassInfo.LevelCode & "-" & ClassInfo.StdSuffix)
            End If
            stw.WriteLine("Subject : " & ScanControl.CodeName(1, Val(ClassInfo.KeyOne)))
            stw.WriteLine("Test :" & ScanControl.CodeName(2, Val(ClassInfo.KeyTwo)) & vbCrLf)
            ' GetTotSection counts the sections defined for this session. With 0 the table has no
            ' Section column; otherwise Questions.Keys(i) fills it for each question.
            If ScanControl.GetTotSection(ClassInfo.SSID, Val(ClassInfo.SubjectCode), ClassInfo.LevelCode, ClassInfo.StdSuffix, Val(ClassInfo.KeyOne), Val(ClassInfo.KeyTwo), ClassInfo.ClassType) = 0 Then '[rev.V3.0.1.416]
                stw.WriteLine("Question No." & vbTab & "Answer" & vbTab & "Correct" & vbTab & "Wrong" & vbTab & "Multiple" & vbTab & "Blank") ' [rev.V3.0.1.315]
                For i As Short = 1 To acc
                    strLINE = ""
                    ' Questions.ScoreA to ScoreD fill the Correct, Wrong, Multiple and Blank
                    ' columns in that order, and question numbers run 1 to acc.
                    strLINE = strLINE & i & vbTab & Questions.LabelList(i) & vbTab & Questions.ScoreA(i) & vbTab & Questions.ScoreB(i) & vbTab & Questions.ScoreC(i) & vbTab & Questions.ScoreD(i) ' [rev.V3.0.1.315] #106
                    stw.WriteLine(strLINE)
                Next
            Else ' [rev.V3.0.1.315]
                stw.WriteLine("Section No." & vbTab & "Question No." & vbTab & "Answer" & vbTab & "Correct" & vbTab & "Wrong" & vbTab & "Multiple" & vbTab & "Blank") ' [rev.V3.0.1.315]
                For i As Short = 1 To acc
                    strLINE = ""
                    ' Keys(i) comes first as the section number, and the remaining columns match
                    ' the section-free layout.
                    strLINE = strLINE & Questions.Keys(i) & vbTab & i & vbTab & Questions.LabelList(i) & vbTab & Questions.ScoreA(i) & vbTab & Questions.ScoreB(i) & vbTab & Questions.ScoreC(i) & vbTab & Questions.ScoreD(i) ' [rev.V3.0.1.315] #106
                    stw.WriteLine(strLINE)
                Next
            End If
            stw.Close()
        End If
        stw = Nothing
        Return blnOK
    End Function

    ''' <summary>
    ''' Builds a comma-separated list of class codes for the current type S session by reading
    ''' columns C1 to C20 of its TSESSION rows. It returns "" when the query finds nothing or all
    ''' twenty columns are empty.
    ''' </summary>
    Private Function GetClassName() As String
        Dim S As String
        Dim strCLASS As String = ""
        Dim rs As New Recordset
        Dim ST As String
        ' ClassInfo.SubjectCode is the value matched against Yr. SqlText doubles any quote in the
        ' level so that it cannot end the SQL string.
        ST = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'S' AND SSID = " & ClassInfo.SSID & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' " '[rev.V3.0.1.22]
        If RunQuery(rs, ST) Then
            Do While rs.EOF = False
                ' For each non-empty C column, characters 7 and 8 are taken and trimmed. For
                ' example, "ABCDEF4B" gives "4B", so C1 "ABCDEF4B" and C2 "ABCDEF4C" produce "4B,
                ' 4C". If several rows match, their codes are appended to the same list.
                For l As Short = 1 To 20
                    S = ""
                    S = "C" & l
                    ' ToString on a DBNull value gives "", so null columns are skipped like empty
                    ' ones.
                    If rs.Fields(S).Value.ToString() <> "" Then
                        If strCLASS = "" Then
                            strCLASS = Mid(rs.Fields(S).Value, 7, 2).Trim() '[rev.V3.0.1.4][rev.V3.0.1.421]
                        Else
                            strCLASS = strCLASS & ", " & Mid(rs.Fields(S).Value, 7, 2).Trim() '[rev.V3.0.1.4][rev.V3.0.1.421]
                        End If
                    End If
                Next
                rs.MoveNext()
            Loop
        End If
        rs.Close()
        rs = Nothing
        Return strCLASS
    End Function

    ''' <summary>
    ''' Counts, for each question, how many rows chose each option, blank or multiple, and writes
    ''' one line per question under a header of option labels. A first pass over all answers chooses
    ''' numeric or letter labels; a second pass counts. It returns False only when an old file
    ''' cannot be deleted.
    ''' </summary>
    Public Function ExportIA(ByVal pLVW As ListView) As Boolean
        Dim stw As StreamWriter
        Dim blnOK As Boolean = True
        Dim strFILENAME As String = ""
        Dim o, z, t, m, s, xs, xT As Long
        Dim i, i1 As Integer
        Dim strLINE As String
        Dim blnNUM As Boolean = False
        ' The default header assumes numeric answers 1 to 4, with "-" as the fifth option column.
        Dim strHEADER As String = vbTab & "1" & vbTab & "2" & vbTab & "3" & vbTab & "4" & vbTab & "-" & vbTab & "Omit()" & vbTab & "Multiple"
        acc = Questions.Pages '#103
        If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Or acc = 0 Then acc = ClassInfo.Priority '#103
        With ClassInfo
            If .ClassType = "V" Or .ClassType = "S" Then ' [rev.V3.0.1.525]
                strFILENAME = Settings.DataFolder & "Item Analysis-" & .ClassSuffix & ".dif"
            Else
                strFILENAME = Settings.DataFolder & "Item Analysis-L" & .LevelCode & "-C" & .StdSuffix & "-" & Mid(.ClassSuffix, 5).Trim() & ".dif"
            End If
        End With
        Try
            If File.Exists(strFILENAME) Then File.Delete(strFILENAME)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            LogMessage("MB:-DE", ex, True)
            blnOK = False
        End Try
        If blnOK Then
            stw = File.CreateText(strFILENAME)
            ' If any answer cell for questions 1 to acc is not numeric, the letter header A to E
            ' is used and both loops stop early. IsNumeric("") is False, so a single blank answer
            ' is enough to switch to letters.
            For i = 1 To acc
                For i1 = 0 To pLVW.Items.Count - 1
                    If Not IsNumeric(pLVW.Items(i1).SubItems(i + 6).Text) Then
                        strHEADER = vbTab & "A" & vbTab & "B" & vbTab & "C" & vbTab & "D" & vbTab & "E" & vbTab & "Omit()" & vbTab & "Multiple"
                        blnNUM = True : Exit For
                    End If
                Next
                If blnNUM Then Exit For
            Next
            With stw
                .WriteLine(strHEADER)
                For i = 1 To acc
                    ' All seven counters are cleared for each question, so each output line counts
                    ' only that question.
                    o = 0 : z = 0 : t = 0 : m = 0 : s = 0 : xs = 0 : xT = 0
                    strLINE = ""
                    For i1 = 0 To pLVW.Items.Count - 1
                        ' A letter and its digit count as the same option, for example "B" and
                        ' "2". "*" counts as multiple and an empty trimmed cell as blank; any
                        ' other text is counted nowhere.
                        Select Case pLVW.Items(i1).SubItems(i + 6).Text.Trim()
                            Case "A", "1"
                                o += 1
                            Case "B", "2"
                                z += 1
                            Case "C", "3"
                                t += 1
                            Case "D", "4"
                                m += 1
                            Case "E", "5"
                                s += 1
                            Case "*"
                                xs += 1
                            Case ""
                                xT += 1
                        End Select
                    Next
                    ' Counts go out as A to E, then blanks under "Omit()", then "*" under
                    ' "Multiple". Example: three rows answering "A", "*" and "" on Q1 give "Q1 1 0
                    ' 0 0 0 1 1" with tabs between.
                    strLINE = "Q" & i & vbTab & o & vbTab & z & vbTab & t & vbTab & m & vbTab & s & vbTab & xT & vbTab & xs
                    .WriteLine(strLINE)
                Next
                .Close()
            End With
        End If
        stw = Nothing
        Return blnOK
    End Function

    ''' <summary>
    ''' Exports the whole session as a numbered-record text file and copies its page images into a
    ''' folder beside it, for dBImport to read back. The user confirms, then picks the target
    ''' folder. Record 0 names the image folder, 1 describes the session, 2 lists students, 3 the
    ''' answer key, and 4 the scanned forms.
    ''' </summary>
    Public Sub dBExport(ByVal pLVW As ListView)
        Dim stw As StreamWriter
        Dim S As String = ""
        Dim strREC As String = ""
        Dim strLINE As String = ""
        Dim Line() As String
        Dim strFOLDER As String = ""
        Dim strDBFILENAME As String = ""
        Dim strReourcesFiles As String = ""
        Dim strExpType As String = ""
        Dim rs As New Recordset
        Dim strRS As String
        Dim S1 As String = ""
        Dim S2 As String = ""
        Dim S3 As String = ""
        Dim S4 As String = ""
        Dim S5 As String = ""
        acc = Questions.Pages '#103
        If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Or acc = 0 Then acc = ClassInfo.Priority '#103
        With ClassInfo
            ' The prompt text and the export file name are built from the session keys for each
            ' type. For a type other than C, V or S both stay empty.
            If .ClassType = "C" Then
                strExpType = "Test Title"
                S = "You Are About To Export " & strExpType & " " & .SubjectCode & "-" & .LevelCode & "-" & .StdSuffix & "-" & .ClassSuffix & "  "
                strDBFILENAME = "dBExport-" & .SubjectCode & "-" & .LevelCode & "-" & .StdSuffix & "-" & .ClassSuffix & ".txt"
                strExpType = "Test Title"
            ElseIf .ClassType = "V" Then ' [rev.V3.0.1.525]
                strExpType = "Virtual Class"
                S = "You Are About To Export " & strExpType & " " & .SubjectCode & "-" & .ClassSuffix & "  "
                strDBFILENAME = "dBExport-" & .SubjectCode & "-" & .ClassSuffix & ".txt"
            ElseIf .ClassType = "S" Then ' [rev.V3.0.1.525]
                strExpType = "Enhanced Virtual Class"
                S = "You Are About To Export " & strExpType & " " & .SubjectCode & "-" & .LevelCode & "-" & .ClassSuffix & "  "
                strDBFILENAME = "dBExport-" & .SubjectCode & "-" & .LevelCode & "-" & .ClassSuffix & ".txt"
            End If
        End With
        Try
            ' Removal of an earlier export uses the bare file name, before the chosen folder is
            ' added at 448. A failure ends the sub with a message and a log entry.
            If File.Exists(strDBFILENAME) Then File.Delete(strDBFILENAME)
        Catch ex As Exception
            stw = Nothing
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            LogMessage("MB:-DE:dBExport:", ex, True)
            Exit Sub
        End Try
        LogMessage(S & "Do You Want To Proceed ?", False)
        ' Nothing is written unless the user answers Yes.
        If MessageBox.Show(S & vbCrLf & vbCrLf & "Do You Want To Proceed ?", "Export " & strExpType, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            LogMessage("MB:->>Yes")
            ' PickFolder returning a blank string ends the export silently, with no file and no
            ' message.
            strReourcesFiles = PickFolder(Settings.DataFolder)
            If strReourcesFiles.Trim() <> "" Then
                strDBFILENAME = EnsureTrailingSlash(strReourcesFiles) & strDBFILENAME
                ' CreateText overwrites any file of the same name in the chosen folder.
                stw = File.CreateText(strDBFILENAME)
                ' Finally closes the writer even when a query, a lookup or an image copy throws.
                ' The exception still propagates, so the success message at 595 is skipped.
                Try
                Dim iTot_Sec As Integer = 0
                ' Section ids and names are looked up only when the session has sections;
                ' otherwise S1 and S2 stay empty.
                iTot_Sec = ScanControl.GetTotSection(ClassInfo.SSID, Val(ClassInfo.SubjectCode), ClassInfo.LevelCode, ClassInfo.StdSuffix, Val(ClassInfo.KeyOne), Val(ClassInfo.KeyTwo), ClassInfo.ClassType)
                If iTot_Sec > 0 Then
                    With ClassInfo
                        If .ClassType = "C" Then ' [rev.V3.0.1.525]
                            ' The type C filter adds class, subject and test; type S filters by
                            ' level; other types only by year, type and SSID.
                            strRS = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & ClassInfo.ClassType & "' AND StudLevel = '" & SqlText(.LevelCode) & "' AND SSID = " & .SSID & " AND StudClass = '" & SqlText(.StdSuffix) & "' AND Subject = '" & Val(.KeyOne) & "' AND Test = '" & Val(.KeyTwo) & "' "
                        ElseIf .ClassType = "S" Then ' [rev.V3.0.1.525]
                            strRS = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & ClassInfo.ClassType & "' AND StudLevel = '" & SqlText(.LevelCode) & "' AND SSID = " & .SSID ' [rev.V3.0.1.525]
                        Else
                            strRS = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & ClassInfo.ClassType & "' AND SSID = " & .SSID ' [rev.V3.0.1.525]
                        End If
                    End With
                    If RunQuery(rs, strRS) Then
                        ' Rows are read until the first one that has both a non-null, non-empty
                        ' SECID and SECName. S1 holds that row's id and S2 its name; if no row has
                        ' both, S2 stays empty.
                        Do While rs.EOF = False
                            If Not IsDBNull(rs.Fields("SECID").Value) Then
                                If rs.Fields("SECID").Value <> "" Then
                                    S1 = rs.Fields("SECID").Value
                                    If Not IsDBNull(rs.Fields("SECName").Value) Then
                                        If rs.Fields("SECName").Value <> "" Then
                                            S2 = rs.Fields("SECName").Value
                                            Exit Do
                                        End If
                                    End If
                                End If
                            End If
                            rs.MoveNext()
                        Loop
                    End If
                End If
                With ClassInfo
                    If .ClassType = "V" Then ' [rev.V3.0.1.525]
                        ' The folder name doubles as the import file's signature. For SubjectCode
                        ' "2023" and SSID 7 it is "2023-007", and ValidatedBImportFile requires
                        ' this shape on the type-0 line.
                        strFOLDER = .SubjectCode & "-" & Format(.SSID, "000")
                        ' The image folder is created under the chosen folder before any image is
                        ' copied into it at 583.
                        If Not FolderExists(EnsureTrailingSlash(strReourcesFiles) & strFOLDER) Then Directory.CreateDirectory(EnsureTrailingSlash(strReourcesFiles) & strFOLDER)
                        stw.WriteLine("0" & vbTab & strFOLDER)
                        If iTot_Sec = 0 Then
                            ' The type-1 line for V has 11 tab-separated fields: 0 is the record
                            ' type, then SSID, SubjectCode, LevelCode, StdSuffix, KeyOne, KeyTwo,
                            ' ClassType, the class name from ClassSuffix, and SECID and SECName at
                            ' 9 and 10, left empty here. dBImport reads 9 and 10 only when a line
                            ' has exactly 11 fields.
                            stw.WriteLine("1" & vbTab & .SSID & vbTab & .SubjectCode & vbTab & .LevelCode & vbTab & .StdSuffix & vbTab & .KeyOne & vbTab & .KeyTwo & vbTab & .ClassType & vbTab & Mid(.ClassSuffix, 5).Trim() & vbTab & vbTab) ' [rev.V2.12.07] [rev.V3.0.1.525]
                        Else
                            stw.WriteLine("1" & vbTab & .SSID & vbTab & .SubjectCode & vbTab & .LevelCode & vbTab & .StdSuffix & vbTab & .KeyOne & vbTab & .KeyTwo & vbTab & .ClassType & vbTab & Mid(.ClassSuffix, 5).Trim() & vbTab & S1 & vbTab & S2) ' [rev.V3.0.1.525]
                        End If
                    ElseIf .ClassType = "C" Then
                        ' The C folder adds level and class, so exports of different classes with
                        ' the same SSID use different folders.
                        strFOLDER = .SubjectCode & "-" & .LevelCode & "-" & .StdSuffix & "-" & Format(.SSID, "000")
                        If Not FolderExists(EnsureTrailingSlash(strReourcesFiles) & strFOLDER) Then Directory.CreateDirectory(EnsureTrailingSlash(strReourcesFiles) & strFOLDER)
                        stw.WriteLine("0" & vbTab & strFOLDER)
                        If iTot_Sec = 0 Then
                            ' For type C, field 8 (the class name) is left empty, so the line
                            ' still has 11 fields.
                            stw.WriteLine("1" & vbTab & .SSID & vbTab & .SubjectCode & vbTab & .LevelCode & vbTab & .StdSuffix & vbTab & .KeyOne & vbTab & .KeyTwo & vbTab & .ClassType & vbTab & vbTab & vbTab) ' [rev.V1.2.07] [rev.V3.0.1.525]
                        Else
                            stw.WriteLine("1" & vbTab & .SSID & vbTab & .SubjectCode & vbTab & .LevelCode & vbTab & .StdSuffix & vbTab & .KeyOne & vbTab & .KeyTwo & vbTab & .ClassType & vbTab & vbTab & S1 & vbTab & S2) ' [rev.V3.0.1.525]
                        End If
                    ElseIf .ClassType = "S" Then ' [rev.V3.0.1.525]
                        ' The S folder adds the level, but not the class.
                        strFOLDER = .SubjectCode & "-" & .LevelCode & "-" & Format(.SSID, "000")
                        If Not FolderExists(EnsureTrailingSlash(strReourcesFiles) & strFOLDER) Then Directory.CreateDirectory(EnsureTrailingSlash(strReourcesFiles) & strFOLDER)
                        stw.WriteLine("0" & vbTab & strFOLDER)
                        Dim rsB As New Recordset
                        Dim strRSB As String = "SELECT * FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'S' AND SSID = " & ClassInfo.SSID & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' " '[rev.V3.0.1.22]
                        If RunQuery(rsB, strRSB) Then
                            Do While rsB.EOF = False
                                ' C1 to C20 are appended to S5, each followed by a tab. ToString
                                ' turns a DBNull into "", so every row adds exactly 20 fields.
                                For i As Short = 1 To 20
                                    S3 = ""
                                    S3 = "C" & i
                                    If Not IsDBNull(rsB.Fields(S3).Value().ToString()) Then
                                        S5 = S5 & rsB.Fields(S3).Value().ToString() & vbTab
                                    Else
                                        S5 = S5 & vbTab
                                    End If
                                Next
                                ' B1 to B8 are appended to S4 in the same way, 8 fields per row.
                                For i As Short = 1 To 8 '[rev.V3.0.1.512]
                                    S3 = ""
                                    S3 = "B" & i
                                    If Not IsDBNull(rsB.Fields(S3).Value().ToString()) Then
                                        S4 = S4 & rsB.Fields(S3).Value().ToString() & vbTab
                                    Else
                                        S4 = S4 & vbTab
                                    End If
                                Next
                                rsB.MoveNext()
                            Loop
                        End If
                        rsB.Close()
                        rsB = Nothing
                        If iTot_Sec = 0 Then
                            ' S4 is written before S5, so B1 to B8 land in fields 11 to 18 and C1
                            ' to C20 in fields 19 to 38. dBImport inserts those exact positions
                            ' into the same TSESSION columns.
                            stw.WriteLine("1" & vbTab & .SSID & vbTab & .SubjectCode & vbTab & .LevelCode & vbTab & .StdSuffix & vbTab & .KeyOne & vbTab & .KeyTwo & vbTab & .ClassType & vbTab & Mid(.ClassSuffix, 5).Trim() & vbTab & vbTab & vbTab & S4 & S5) ' [rev.V1.2.07] [rev.V3.0.1.40] [rev.V3.0.1.525]
                        Else
                            stw.WriteLine("1" & vbTab & .SSID & vbTab & .SubjectCode & vbTab & .LevelCode & vbTab & .StdSuffix & vbTab & .KeyOne & vbTab & .KeyTwo & vbTab & .ClassType & vbTab & Mid(.ClassSuffix, 5).Trim() & vbTab & S1 & vbTab & S2 & vbTab & S4 & S5) ' [rev.V3.0.1.525]
                        End If
                    End If
                End With
                ' Type-2 records copy each "|"-separated entry field by field, five fields for
                ' type S and four otherwise. dBImport reads field 1 as NRIC, 2 as Reg.No, 3 as
                ' Index No., 4 as Name and, for S, 5 as Class.
                For i As Short = 1 To ClassInfo.Entries.Count
                    strREC = ""
                    strREC = "2" & vbTab
                    Line = Split(ClassInfo.Entries(i), "|", -1, CompareMethod.Text)
                    If ClassInfo.ClassType = "S" Then
                        strREC = strREC & Line(0) & vbTab & Line(1) & vbTab & Line(2) & vbTab & Line(3) & vbTab & Line(4)
                    Else
                        strREC = strREC & Line(0) & vbTab & Line(1) & vbTab & Line(2) & vbTab & Line(3)
                    End If
                    stw.WriteLine(strREC)
                Next
                For i As Short = 1 To acc
                    strREC = ""
                    strREC = "3" & vbTab
                    ' Type-3 fields are: question number, label, ScoreA to ScoreD, then Title,
                    ' Keys(i) and Notes(i) at positions 7 to 9. dBImport stores field 7 as
                    ' DateScanned, and 8 and 9 as SECID and SECName.
                    strREC = strREC & i & vbTab & Questions.LabelList(i) & vbTab & Questions.ScoreA(i) & vbTab & Questions.ScoreB(i) & vbTab & Questions.ScoreC(i) & vbTab & Questions.ScoreD(i) & vbTab & Questions.Title & vbTab & Questions.Keys(i) & vbTab & Questions.Notes(i)
                    stw.WriteLine(strREC)
                Next
                ' Page 1, page 2, date and key type follow the answer columns: 127 to 130 with 120 questions.
                Dim O As Integer = ScanControl.setColIdxOffSet(127) - 127
                For iX As Integer = 0 To pLVW.Items.Count - 1
                    strLINE = ""
                    ' All Settings.MaxQuestionsPerForm response columns go out, not just acc, so the
                    ' responses field has a fixed width whatever the question count.
                    For i1 As Short = 1 To Settings.MaxQuestionsPerForm
                        ' A blank answer becomes a single space, so Split on "|" can restore every
                        ' position. Example: answers A, blank and C with three columns give "A|
                        ' |C|", then "A| |C" once the last bar is cut.
                        If pLVW.Items(iX).SubItems(i1 + 6).Text.Trim() = "" Then
                            strLINE = strLINE & " |"
                        Else
                            strLINE = strLINE & pLVW.Items(iX).SubItems(i1 + 6).Text & "|"
                        End If
                    Next
                    ' Removes the trailing "|". Settings.MaxQuestionsPerForm must be at least 1, because
                    ' an empty strLINE would make the length -1 and Left throws on a negative
                    ' length.
                    strLINE = Left(strLINE, Len(strLINE) - 1)
                    strREC = ""
                    If ClassInfo.ClassType = "S" Then
                        ' Type-4 fields: 1 student number (sub-item 3), 2 the column at 130+O, 3
                        ' sub-item 4, 4 and 5 page 1 and page 2, 6 the date, 7 the responses. Type
                        ' S adds Class and Band at 8 and 9. dBImport reads this same order into
                        ' SCANFORM.
                        strREC = "4" & vbTab & pLVW.Items(iX).SubItems(3).Text & vbTab & pLVW.Items(iX).SubItems(130 + O).Text & vbTab & pLVW.Items(iX).SubItems(4).Text & vbTab & pLVW.Items(iX).SubItems(127 + O).Text & vbTab & pLVW.Items(iX).SubItems(128 + O).Text & vbTab & pLVW.Items(iX).SubItems(129 + O).Text & vbTab & strLINE & vbTab & pLVW.Items(iX).SubItems(1).Text & vbTab & pLVW.Items(iX).SubItems(2).Text
                    Else
                        strREC = "4" & vbTab & pLVW.Items(iX).SubItems(3).Text & vbTab & pLVW.Items(iX).SubItems(130 + O).Text & vbTab & pLVW.Items(iX).SubItems(4).Text & vbTab & pLVW.Items(iX).SubItems(127 + O).Text & vbTab & pLVW.Items(iX).SubItems(128 + O).Text & vbTab & pLVW.Items(iX).SubItems(129 + O).Text & vbTab & strLINE
                    End If
                    stw.WriteLine(strREC)
                    ' Each non-blank page name is copied as <name>.jpg from Settings.ImageFolder
                    ' into the export folder, overwriting any copy already there. A page with no
                    ' image file is skipped without notice.
                    If pLVW.Items(iX).SubItems(127 + O).Text.Trim() <> "" Then
                        If File.Exists(Settings.ImageFolder & pLVW.Items(iX).SubItems(127 + O).Text.Trim() & ".jpg") Then
                            File.Copy(Settings.ImageFolder & pLVW.Items(iX).SubItems(127 + O).Text.Trim() & ".jpg", EnsureTrailingSlash(strReourcesFiles) & EnsureTrailingSlash(strFOLDER) & pLVW.Items(iX).SubItems(127 + O).Text.Trim() & ".jpg", True)
                        End If
                    End If
                    If pLVW.Items(iX).SubItems(128 + O).Text.Trim() <> "" Then
                        If File.Exists(Settings.ImageFolder & pLVW.Items(iX).SubItems(128 + O).Text.Trim() & ".jpg") Then
                            File.Copy(Settings.ImageFolder & pLVW.Items(iX).SubItems(128 + O).Text.Trim() & ".jpg", EnsureTrailingSlash(strReourcesFiles) & EnsureTrailingSlash(strFOLDER) & pLVW.Items(iX).SubItems(128 + O).Text.Trim() & ".jpg", True)
                        End If
                    End If
                Next
                Finally
                    stw.Close()
                End Try
                ' The message is shown only when the Try block finished without an exception.
                MsgBox(strExpType & " Exported Successfully", MsgBoxStyle.Information)
                LogMessage("MB:- DE: " & strExpType & " Exported Successfully")
            End If
        Else
            LogMessage("MB:->>No")
        End If
        stw = Nothing
    End Sub

    ''' <summary>
    ''' Reads a file written by dBExport into the database and returns True only when every record
    ''' was processed and no replace prompt was refused. Records are processed in file order. The
    ''' type-1 record settles the SSID, year and class type, and decides whether to replace data
    ''' already present; records 2 to 4 are then inserted under them, and page images are copied
    ''' from the folder named by record 0.
    ''' </summary>
    Public Function dBImport() As Boolean
        Dim stw As StreamReader
        Dim IMPORT As New StatusForm
        Dim FRMCANREPLACE As New ReplaceChoiceForm
        Dim blnResult As Boolean = False
        Dim strLINE() As String
        Dim strTEMP As String = ""
        Dim strWS_SSID As String = ""
        Dim strWS_YEAR As String = ""
        Dim strWS_LEVEL As String = ""
        Dim strWS_CLASS As String = ""
        Dim ST21 As String = ""
        Dim ST21B As String = ""
        Dim ST22 As String = ""
        Dim ST22B As String = ""
        Dim strEXPTYPE As String = ""
        Dim strVCLASSNAME As String = ""
        Dim strRESPATH As String = ""
        Dim blnOK As Boolean = True
        Dim blnREPLACE_SL As Boolean = False
        ' A blank pick ends the method at once with False and no message.
        Dim strTXTFILENAME1 As String = PickExcelFile(Settings.DataFolder, 0)
        Dim strDATESCANNED As String = ""
        Dim ST11B As String = ""
        Dim ST12B As String = ""
        If strTXTFILENAME1.Trim() <> "" Then
            ' A file without a record-0 line of the expected shape is rejected with a message
            ' before anything is written.
            If ValidatedBImportFile(strTXTFILENAME1) Then
                ' Subject and test names come from the file name, not from the file content. They
                ' decide which codes ST21 and ST22 the session is stored under.
                ST21B = GetSubjectFromFilename(strTXTFILENAME1)
                ST22B = GetTestFromFilename(strTXTFILENAME1)
                stw = File.OpenText(strTXTFILENAME1)
                Try
                Do While stw.Peek() <> -1
                    ' A blank line splits into one empty field. Val of it is 0, so the type-0
                    ' branch reads field 1 and throws IndexOutOfRangeException.
                    strLINE = Split(stw.ReadLine(), vbTab, -1, CompareMethod.Text)
                    If Val(strLINE(0)) = 0 Then
                        If IsPlainName(strLINE(1).Trim()) Then
                            ' The image folder is taken as a subfolder of the import file's
                            ' folder, and only when the name contains no separators or invalid
                            ' characters. Otherwise strRESPATH stays "" and no images are copied.
                            strRESPATH = EnsureTrailingSlash(GetFolderOf(strTXTFILENAME1)) & strLINE(1).Trim() & "\"
                        End If
                    ElseIf Val(strLINE(0)) = 1 Then
                        ' Fields 1 to 4 hold SSID, year, level and class. Field 2 was written from
                        ' SubjectCode and is used as Yr in every statement below.
                        strWS_SSID = strLINE(1)
                        strWS_YEAR = strLINE(2)
                        strWS_LEVEL = strLINE(3)
                        strWS_CLASS = strLINE(4)
                        ' An existing code is reused. Otherwise the next free number,
                        ' LastUsedCodeNo + 1, is chosen, though the CODES row itself is inserted
                        ' only in the new-session path at 712.
                        If ScanControl.CodeNumber(1, ST21B) > 0 Then
                            ST21 = ScanControl.CodeNumber(1, ST21B)
                        Else
                            ST21 = ScanControl.LastUsedCodeNo(1) + 1
                        End If
                        If ScanControl.CodeNumber(2, ST22B) > 0 Then
                            ST22 = ScanControl.CodeNumber(2, ST22B)
                        Else
                            ST22 = ScanControl.LastUsedCodeNo(2) + 1
                        End If
                        strEXPTYPE = strLINE(7)
                        strVCLASSNAME = strLINE(8)
                        ST11B = ""
                        ST12B = ""
                        ' SECID and SECName are taken from fields 9 and 10 only when the line has
                        ' exactly 11 fields, the shape dBExport writes for types V and C.
                        If strLINE.Length = 11 Then
                            ST11B = strLINE(9)
                            ST12B = strLINE(10)
                        End If
                        If strEXPTYPE = "C" Then ' [rev.V3.0.1.525]
                            strTEMP = "Test Title " & ST21B & "-" & ST22B & " ( Year " & strWS_YEAR & " Level " & strWS_LEVEL & " Class " & strWS_CLASS & " )"
                            ' A type C session counts as present when one exists with the same
                            ' SSID, year, level, class, subject and test. Only then is the user
                            ' asked whether to replace it.
                            If dBImportSSExist(Val(strWS_SSID), Val(strWS_YEAR), strWS_LEVEL, strWS_CLASS, Val(ST21), Val(ST22), "", "C") Then
                                LogMessage("MB:- DE:" & strTEMP & " Is Already Exist In Database. Do You Want To Replace ? Note : Student List, Scanned Data and Answer Key Will Be Replaced", False)
                                If MsgBox(strTEMP & vbCrLf & " Is Already Exist In Database" & vbCrLf & vbCrLf & "Do You Want To Replace ?" & vbCrLf & vbCrLf & "Note : Student List, Scanned Data and Answer Key Will Be Replaced", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                                    LogMessage("MB:->>No")
                                    ' Answering No clears blnOK, which ends the read loop at 780
                                    ' and makes the method return False.
                                    blnOK = False
                                Else
                                    LogMessage("MB:->>Yes")
                                End If
                                If blnOK Then
                                    blnREPLACE_SL = True
                                    ' The SSID stored for this class, subject and test replaces
                                    ' the one from the file, so the deletes and the new row target
                                    ' the existing session.
                                    strWS_SSID = dBImportGetSSID("", Val(strWS_YEAR), strWS_LEVEL, strWS_CLASS, ST21, ST22, "", "C")
                                    ' Session, scanned forms and answer key are deleted for that
                                    ' SSID. The student list delete at 678 has no SSID filter and
                                    ' clears the whole type C list of the class.
                                    MainDb.Execute("DELETE FROM TSESSION WHERE Yr = " & Val(strWS_YEAR) & " AND SSID = " & Val(strWS_SSID) & " AND StudLevel = '" & SqlText(strWS_LEVEL) & "' AND StudClass = '" & SqlText(strWS_CLASS) & "' AND Subject = '" & Val(ST21) & "' AND Test = '" & Val(ST22) & "' AND ClassType = '" & strEXPTYPE & "'")
                                    MainDb.Execute("DELETE FROM SCANFORM WHERE Yr = " & Val(strWS_YEAR) & " AND SSID = " & Val(strWS_SSID) & " AND StudLevel = '" & SqlText(strWS_LEVEL) & "' AND StudClass = '" & SqlText(strWS_CLASS) & "' AND ClassType = '" & strEXPTYPE & "'")
                                    MainDb.Execute("DELETE FROM STUDLIST WHERE Yr = " & Val(strWS_YEAR) & " AND StudLevel = '" & SqlText(strWS_LEVEL) & "' AND StudClass = '" & SqlText(strWS_CLASS) & "' AND ClassType = 'C'")
                                    MainDb.Execute("DELETE FROM ANSWERKEY WHERE Yr = " & Val(strWS_YEAR) & " AND SSID = " & Val(strWS_SSID) & " AND StudLevel = '" & SqlText(strWS_LEVEL) & "' AND StudClass = '" & SqlText(strWS_CLASS) & "' AND ClassType = '" & strEXPTYPE & "'")
                                    ' The class row in STUDCLASS is added only when it is missing,
                                    ' so repeated imports do not duplicate it.
                                    If Not ScanControl.ClassExist(strWS_YEAR, strEXPTYPE, strWS_LEVEL, strWS_CLASS, "") Then
                                        MainDb.Execute("INSERT INTO STUDCLASS (Yr,StudLevel,StudClass,ClassType) VALUES (" & Val(strWS_YEAR) & ",'" & SqlText(strWS_LEVEL) & "','" & SqlText(strWS_CLASS) & "','" & strEXPTYPE & "')")
                                    End If
                                    MainDb.Execute("INSERT INTO TSESSION(Yr,SSID,StudLevel,StudClass,Subject,Test,VirtualClassName,ClassType,SECID,SECName) VALUES (" & Val(strWS_YEAR) & "," & Val(strWS_SSID) & ",'" & SqlText(strWS_LEVEL) & "','" & SqlText(strWS_CLASS) & "'," & Val(ST21) & "," & Val(ST22) & ",'','C','" & SqlText(ST11B) & "','" & SqlText(ST12B) & "')") ' [rev.13.1.9] [rev.V3.0.1.525]
                                End If
                            Else
                                ' ReplaceChoiceForm.DR gives the choice: 0 cancels the import, 1
                                ' replaces the existing student list, 2 keeps it and skips the
                                ' type-2 records. With no existing list, the file's list is always
                                ' loaded.
                                If ScanControl.StudentListExist(0, strWS_YEAR, strWS_LEVEL, strWS_CLASS, strEXPTYPE) Then
                                    With FRMCANREPLACE
                                        .TXTNOTE.Text = "Test Title : " & ST21B & "-" & ST22B _
                                            & vbCrLf & vbCrLf & "Student List Have Already Exist In ( Year " & strWS_YEAR & " Level " & strWS_LEVEL & " Class " & strWS_CLASS & " )" _
                                            & vbCrLf & "Do You Want To Replace Student List ?" _
                                            & vbCrLf & vbCrLf & "Note : Student List, Scanned Data and Answer Key Will Be Replaced"
                                        .ShowDialog()
                                        If .DR = 0 Then
                                            blnOK = False
                                        ElseIf .DR = 1 Then
                                            blnREPLACE_SL = True
                                        ElseIf .DR = 2 Then
                                            blnREPLACE_SL = False
                                        End If
                                    End With
                                    FRMCANREPLACE.Close()
                                Else
                                    blnREPLACE_SL = True
                                End If
                                If blnOK Then
                                    If Not ScanControl.ClassExist(strWS_YEAR, strEXPTYPE, strWS_LEVEL, strWS_CLASS, strWS_SSID) Then
                                        MainDb.Execute("INSERT INTO STUDCLASS (Yr,StudLevel,StudClass,ClassType) VALUES (" & Val(strWS_YEAR) & ",'" & SqlText(strWS_LEVEL) & "','" & SqlText(strWS_CLASS) & "','" & strEXPTYPE & "')")
                                    End If
                                    If blnREPLACE_SL Then
                                        MainDb.Execute("DELETE FROM STUDLIST WHERE Yr = " & Val(strWS_YEAR) & " AND StudLevel = '" & SqlText(strWS_LEVEL) & "' AND StudClass = '" & SqlText(strWS_CLASS) & "' AND ClassType = 'C'")
                                    End If
                                    ' Subject and test names not yet in CODES are added under the
                                    ' next free code number. Any quote in the name is doubled.
                                    If ScanControl.CodeNumber(1, ST21B) = 0 Then
                                        ST21 = ScanControl.LastUsedCodeNo(1) + 1
                                        MainDb.Execute("INSERT INTO CODES (CodeType,CodeNo,Description,Editable) VALUES (1," & Val(ST21) & ",'" & Replace(ST21B, "'", "''") & "','Y')")
                                    End If
                                    If ScanControl.CodeNumber(2, ST22B) = 0 Then
                                        ST22 = ScanControl.LastUsedCodeNo(2) + 1
                                        MainDb.Execute("INSERT INTO CODES (CodeType,CodeNo,Description,Editable) VALUES (2," & Val(ST22) & ",'" & Replace(ST22B, "'", "''") & "','Y')")
                                    End If
                                    ' If the file's SSID is already used for this class, a new one
                                    ' is taken as MAX(SSID)+1, so the imported session never
                                    ' merges into another.
                                    If dBImportGetSSID(Val(strWS_SSID), Val(strWS_YEAR), strWS_LEVEL, strWS_CLASS, 0, 0, "", strEXPTYPE) <> "" Then
                                        strWS_SSID = dBImportGetNewSSID(Val(strWS_YEAR), strWS_LEVEL, strWS_CLASS, ST21, ST22, "C")
                                    End If
                                    MainDb.Execute("INSERT INTO TSESSION(Yr,SSID,StudLevel,StudClass,Subject,Test,VirtualClassName,ClassType,SECID,SECName) VALUES (" & Val(strWS_YEAR) & "," & Val(strWS_SSID) & ",'" & SqlText(strWS_LEVEL) & "','" & SqlText(strWS_CLASS) & "'," & Val(ST21) & "," & Val(ST22) & ",'','C','" & SqlText(ST11B) & "','" & SqlText(ST12B) & "')") '[rev.V3.0.1.40] [rev.V3.0.1.525]
                                End If
                            End If
                        ElseIf strEXPTYPE = "V" Then ' [rev.V3.0.1.525]
                            strTEMP = "Virtual Class : " & strVCLASSNAME & " (" & strWS_YEAR & ")"
                            ' A V session counts as present when its year, SSID and class name all
                            ' match.
                            If dBImportSSExist(Val(strWS_SSID), Val(strWS_YEAR), "", "", 0, 0, strVCLASSNAME, "V") Then
                                LogMessage("MB:- DE: " & strTEMP & " Is Already Exist In Database. Do You Want To Replace ?")
                                If MsgBox(strTEMP & vbCrLf & "Is Already Exist In Database" & vbCrLf & vbCrLf & "Do You Want To Replace ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                                    LogMessage("MB:->>No")
                                    blnOK = False
                                    strWS_SSID = dBImportGetSSID("", Val(strWS_YEAR), "", "", 0, 0, strVCLASSNAME, "V")
                                Else
                                    LogMessage("MB:-Yes")
                                End If
                                If blnOK Then
                                    ' After a Yes, all four tables are cleared for that year and
                                    ' SSID before the session row is written again with the file's
                                    ' name and sections.
                                    MainDb.Execute("DELETE FROM TSESSION WHERE Yr = " & Val(strWS_YEAR) & " And SSID = " & Val(strWS_SSID) & " And ClassType = 'V'") ' [rev.13.1.9]
                                    MainDb.Execute("DELETE FROM SCANFORM WHERE Yr = " & Val(strWS_YEAR) & " AND SSID = " & Val(strWS_SSID) & " AND ClassType = 'V'")
                                    MainDb.Execute("DELETE FROM STUDLIST WHERE Yr = " & Val(strWS_YEAR) & " AND SSID = " & Val(strWS_SSID) & " AND ClassType = 'V'")
                                    MainDb.Execute("DELETE FROM ANSWERKEY WHERE Yr = " & Val(strWS_YEAR) & " AND SSID = " & Val(strWS_SSID) & " AND ClassType = 'V'")
                                    MainDb.Execute("INSERT INTO TSESSION(Yr,SSID,VirtualClassName,ClassType,SECID,SECName) VALUES (" & Val(strWS_YEAR) & "," & Val(strWS_SSID) & ",'" & Replace(strVCLASSNAME, "'", "''") & "','V','" & SqlText(ST11B) & "','" & SqlText(ST12B) & "')") ' [rev.13.1.9]
                                End If
                            Else
                                ' If the file's SSID is free for type V in that year it is kept;
                                ' otherwise MAX(SSID)+1 is used.
                                If dBImportGetSSID(strWS_SSID, Val(strWS_YEAR), "", "", 0, 0, "", "V") = "" Then
                                    MainDb.Execute("INSERT INTO TSESSION(Yr,SSID,VirtualClassName,ClassType,SECID,SECName) VALUES (" & Val(strWS_YEAR) & "," & Val(strWS_SSID) & ",'" & Replace(strVCLASSNAME, "'", "''") & "','V','" & SqlText(ST11B) & "','" & SqlText(ST12B) & "')") ' [rev.13.1.9]
                                Else
                                    strWS_SSID = dBImportGetNewSSID(Val(strWS_YEAR), "", "", 0, 0, "V")
                                    MainDb.Execute("INSERT INTO TSESSION(Yr,SSID,VirtualClassName,ClassType,SECID,SECName) VALUES (" & Val(strWS_YEAR) & "," & Val(strWS_SSID) & ",'" & Replace(strVCLASSNAME, "'", "''") & "','V','" & SqlText(ST11B) & "','" & SqlText(ST12B) & "')") ' [rev.13.1.9]
                                End If
                            End If
                        ElseIf strEXPTYPE = "S" Then ' [rev.V3.0.1.525]
                            strTEMP = "EnhancedVirtual Class : " & strVCLASSNAME & " (" & strWS_YEAR & " Level " & strWS_LEVEL & ")"
                            ' An S session counts as present when year, level and SSID match.
                            ' Replacing it clears all four tables for that level and SSID.
                            If dBImportSSExist(Val(strWS_SSID), Val(strWS_YEAR), strWS_LEVEL, "", 0, 0, strVCLASSNAME, "S") Then
                                LogMessage("MB:- " & strTEMP & "Is Already Exist In DatabaseDo You Want To Replace ?", False)
                                If MsgBox(strTEMP & vbCrLf & "Is Already Exist In Database" & vbCrLf & vbCrLf & "Do You Want To Replace ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                                    LogMessage("MB:->>No")
                                    blnOK = False
                                    strWS_SSID = dBImportGetSSID("", Val(strWS_YEAR), "", "", 0, 0, strVCLASSNAME, "V")
                                Else
                                    LogMessage("MB:->>Yes")
                                End If
                                If blnOK Then
                                    MainDb.Execute("DELETE FROM TSESSION WHERE Yr = " & Val(strWS_YEAR) & " AND SSID = " & Val(strWS_SSID) & " AND StudLevel = '" & SqlText(strWS_LEVEL) & "' AND ClassType = 'S'")
                                    MainDb.Execute("DELETE FROM SCANFORM WHERE Yr = " & Val(strWS_YEAR) & " AND SSID = " & Val(strWS_SSID) & " AND StudLevel = '" & SqlText(strWS_LEVEL) & "' AND ClassType = 'S'")
                                    MainDb.Execute("DELETE FROM STUDLIST WHERE Yr = " & Val(strWS_YEAR) & " AND SSID = " & Val(strWS_SSID) & " AND StudLevel = '" & SqlText(strWS_LEVEL) & "' AND ClassType = 'S'")
                                    MainDb.Execute("DELETE FROM ANSWERKEY WHERE Yr = " & Val(strWS_YEAR) & " AND SSID = " & Val(strWS_SSID) & " AND StudLevel = '" & SqlText(strWS_LEVEL) & "' AND ClassType = 'S'")
                                    ' Columns B1 to B8 and C1 to C20 take fields 11 to 38 of the
                                    ' type-1 line, so that line must have at least 39 fields or
                                    ' indexing throws.
                                    MainDb.Execute("INSERT INTO TSESSION(Yr,SSID,StudLevel,VirtualClassName,ClassType,SECID,SECName,B1,B2,B3,B4,B5,B6,B7,B8,C1,C2,C3,C4,C5,C6,C7,C8,C9,C10,C11,C12,C13,C14,C15,C16,C17,C18,C19,C20) VALUES (" & Val(strWS_YEAR) & "," & Val(strWS_SSID) & ",'" & SqlText(strWS_LEVEL) & "','" & Replace(strVCLASSNAME, "'", "''") & "','S','" & SqlText(ST11B) & "','" & SqlText(ST12B) & "','" & SqlText(strLINE(11)) & "','" & SqlText(strLINE(12)) & "','" & SqlText(strLINE(13)) & "','" & SqlText(strLINE(14)) & "','" & SqlText(strLINE(15)) & "','" & SqlText(strLINE(16)) & "','" & SqlText(strLINE(17)) & "','" & SqlText(strLINE(18)) & "','" & SqlText(strLINE(19)) & "','" & SqlText(strLINE(20)) & "','" & SqlText(strLINE(21)) & "','" & SqlText(strLINE(22)) & "','" & SqlText(strLINE(23)) & "','" & SqlText(strLINE(24)) & "','" & SqlText(strLINE(25)) & "','" & SqlText(strLINE(26)) & "','" & SqlText(strLINE(27)) & "','" & SqlText(strLINE(28)) & "','" & SqlText(strLINE(29)) & "','" & SqlText(strLINE(30)) & "','" & SqlText(strLINE(31)) & "','" & SqlText(strLINE(32)) & "','" & SqlText(strLINE(33)) & "','" & SqlText(strLINE(34)) & "','" & SqlText(strLINE(35)) & "','" & SqlText(strLINE(36)) & "','" & SqlText(strLINE(37)) & "','" & SqlText(strLINE(38)) & "')") '[rev.V3.0.1.40] [rev.V3.0.1.525]
                                End If
                            Else
                                If dBImportGetSSID(strWS_SSID, Val(strWS_YEAR), strWS_LEVEL, "", 0, 0, "", "S") = "" Then
                                    MainDb.Execute("INSERT INTO TSESSION(Yr,SSID,StudLevel,VirtualClassName,ClassType,SECID,SECName,B1,B2,B3,B4,B5,B6,B7,B8,C1,C2,C3,C4,C5,C6,C7,C8,C9,C10,C11,C12,C13,C14,C15,C16,C17,C18,C19,C20) VALUES (" & Val(strWS_YEAR) & "," & Val(strWS_SSID) & ",'" & SqlText(strWS_LEVEL) & "','" & Replace(strVCLASSNAME, "'", "''") & "','S','" & SqlText(ST11B) & "','" & SqlText(ST12B) & "','" & SqlText(strLINE(11)) & "','" & SqlText(strLINE(12)) & "','" & SqlText(strLINE(13)) & "','" & SqlText(strLINE(14)) & "','" & SqlText(strLINE(15)) & "','" & SqlText(strLINE(16)) & "','" & SqlText(strLINE(17)) & "','" & SqlText(strLINE(18)) & "','" & SqlText(strLINE(19)) & "','" & SqlText(strLINE(20)) & "','" & SqlText(strLINE(21)) & "','" & SqlText(strLINE(22)) & "','" & SqlText(strLINE(23)) & "','" & SqlText(strLINE(24)) & "','" & SqlText(strLINE(25)) & "','" & SqlText(strLINE(26)) & "','" & SqlText(strLINE(27)) & "','" & SqlText(strLINE(28)) & "','" & SqlText(strLINE(29)) & "','" & SqlText(strLINE(30)) & "','" & SqlText(strLINE(31)) & "','" & SqlText(strLINE(32)) & "','" & SqlText(strLINE(33)) & "','" & SqlText(strLINE(34)) & "','" & SqlText(strLINE(35)) & "','" & SqlText(strLINE(36)) & "','" & SqlText(strLINE(37)) & "','" & SqlText(strLINE(38)) & "')")
                                Else
                                    strWS_SSID = dBImportGetNewSSID(Val(strWS_YEAR), "", "", 0, 0, "S")
                                    MainDb.Execute("INSERT INTO TSESSION(Yr,SSID,StudLevel,VirtualClassName,ClassType,SECID,SECName,B1,B2,B3,B4,B5,B6,B7,B8,C1,C2,C3,C4,C5,C6,C7,C8,C9,C10,C11,C12,C13,C14,C15,C16,C17,C18,C19,C20) VALUES (" & Val(strWS_YEAR) & "," & Val(strWS_SSID) & ",'" & SqlText(strWS_LEVEL) & "','" & Replace(strVCLASSNAME, "'", "''") & "','S','" & SqlText(ST11B) & "','" & SqlText(ST12B) & "','" & SqlText(strLINE(11)) & "','" & SqlText(strLINE(12)) & "','" & SqlText(strLINE(13)) & "','" & SqlText(strLINE(14)) & "','" & SqlText(strLINE(15)) & "','" & SqlText(strLINE(16)) & "','" & SqlText(strLINE(17)) & "','" & SqlText(strLINE(18)) & "','" & SqlText(strLINE(19)) & "','" & SqlText(strLINE(20)) & "','" & SqlText(strLINE(21)) & "','" & SqlText(strLINE(22)) & "','" & SqlText(strLINE(23)) & "','" & SqlText(strLINE(24)) & "','" & SqlText(strLINE(25)) & "','" & SqlText(strLINE(26)) & "','" & SqlText(strLINE(27)) & "','" & SqlText(strLINE(28)) & "','" & SqlText(strLINE(29)) & "','" & SqlText(strLINE(30)) & "','" & SqlText(strLINE(31)) & "','" & SqlText(strLINE(32)) & "','" & SqlText(strLINE(33)) & "','" & SqlText(strLINE(34)) & "','" & SqlText(strLINE(35)) & "','" & SqlText(strLINE(36)) & "','" & SqlText(strLINE(37)) & "','" & SqlText(strLINE(38)) & "')") '[rev.V3.0.1.14] [rev.V3.0.1.525]
                                End If
                            End If
                        End If
                    End If
                    ' A refused replace stops reading before any student, key or form record is
                    ' inserted.
                    If blnOK = False Then
                        Exit Do
                    End If
                    ' The progress form is shown on the first record after the session line and
                    ' refreshed on each later one.
                    If Val(strLINE(0)) > 1 Then
                        With IMPORT
                            .MessageLabel.Text = "Import Is In Progress, Please Wait ... "
                            .Show()
                            .Refresh()
                        End With
                    End If
                    Select Case Val(strLINE(0))
                        Case 2
                            If strEXPTYPE = "V" Then ' [rev.V3.0.1.525]
                                ' For V, students are stored without level or class. For S, the
                                ' class comes from field 5 of each record; for C, from the session
                                ' line.
                                MainDb.Execute("INSERT INTO STUDLIST (SSID,Yr,StudLevel,StudClass,ClassType,StudNRIC,StudRegNo,StudIndexNo,StudName) VALUES (" & Val(strWS_SSID) & "," & Val(strWS_YEAR) & ",'','','" & strEXPTYPE & "','" & SqlText(strLINE(1)) & "','" & SqlText(strLINE(2)) & "','" & SqlText(strLINE(3)) & "','" & strLINE(4).Replace("'", "''") & "')")
                            ElseIf strEXPTYPE = "S" Then ' [rev.V3.0.1.525]
                                MainDb.Execute("INSERT INTO STUDLIST (SSID,Yr,StudLevel,StudClass,ClassType,StudNRIC,StudRegNo,StudIndexNo,StudName) VALUES (" & Val(strWS_SSID) & "," & Val(strWS_YEAR) & ",'" & SqlText(strWS_LEVEL) & "','" & SqlText(strLINE(5)) & "','" & strEXPTYPE & "','" & SqlText(strLINE(1)) & "','" & SqlText(strLINE(2)) & "','" & SqlText(strLINE(3)) & "','" & strLINE(4).Replace("'", "''") & "')")
                            ElseIf strEXPTYPE = "C" Then
                                ' A type C student list is inserted only when the old one was
                                ' cleared or none existed, so keeping the list at 698 drops these
                                ' records.
                                If blnREPLACE_SL Then
                                    MainDb.Execute("INSERT INTO STUDLIST (SSID,Yr,StudLevel,StudClass,ClassType,StudNRIC,StudRegNo,StudIndexNo,StudName) VALUES (" & Val(strWS_SSID) & "," & Val(strWS_YEAR) & ",'" & SqlText(strWS_LEVEL) & "','" & SqlText(strWS_CLASS) & "','" & strEXPTYPE & "','" & SqlText(strLINE(1)) & "','" & SqlText(strLINE(2)) & "','" & SqlText(strLINE(3)) & "','" & strLINE(4).Replace("'", "''") & "')") ' [rev.13.1.6]
                                End If
                            End If
                        Case 3
                            ' A type-3 line with fewer than eight fields gets the current time as
                            ' its DateScanned, converted to text with the current culture.
                            If strLINE.GetUpperBound(0) < 7 Then
                                strDATESCANNED = Now ' [rev.13.1.8]
                            Else
                                strDATESCANNED = strLINE(7)
                            End If
                            ' Exactly ten fields means SECID and SECName are present in fields 8
                            ' and 9, so the insert includes them; any other count inserts without
                            ' them.
                            If strLINE.GetUpperBound(0) = 9 Then
                                If strEXPTYPE = "V" Then
                                    MainDb.Execute("INSERT INTO ANSWERKEY (SECID,SECName,SSID,Yr,StudLevel,StudClass,ClassType,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,DateScanned) VALUES ('" & SqlText(strLINE(8)) & "','" & SqlText(strLINE(9)) & "'," & Val(strWS_SSID) & "," & Val(strWS_YEAR) & ",'','','" & strEXPTYPE & "'," & Val(strLINE(1)) & ",'" & SqlText(strLINE(2)) & "'," & Val(strLINE(3)) & ",'" & SqlText(strLINE(4)) & "'," & Val(strLINE(5)) & "," & Val(strLINE(6)) & ",'" & SqlText(strDATESCANNED) & "')") ' [rev.V3.0.1.40]
                                ElseIf strEXPTYPE = "S" Then
                                    MainDb.Execute("INSERT INTO ANSWERKEY (SECID,SECName,SSID,Yr,StudLevel,StudClass,ClassType,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,DateScanned) VALUES ('" & SqlText(strLINE(8)) & "','" & SqlText(strLINE(9)) & "'," & Val(strWS_SSID) & "," & Val(strWS_YEAR) & ",'" & SqlText(strWS_LEVEL) & "','','" & strEXPTYPE & "'," & Val(strLINE(1)) & ",'" & SqlText(strLINE(2)) & "'," & Val(strLINE(3)) & ",'" & SqlText(strLINE(4)) & "'," & Val(strLINE(5)) & "," & Val(strLINE(6)) & ",'" & SqlText(strDATESCANNED) & "')") ' [rev.V3.0.1.40]
                                ElseIf strEXPTYPE = "C" Then
                                    MainDb.Execute("INSERT INTO ANSWERKEY (SECID,SECName,SSID,Yr,StudLevel,StudClass,ClassType,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,DateScanned) VALUES ('" & SqlText(strLINE(8)) & "','" & SqlText(strLINE(9)) & "'," & Val(strWS_SSID) & "," & Val(strWS_YEAR) & ",'" & SqlText(strWS_LEVEL) & "','" & SqlText(strWS_CLASS) & "','" & strEXPTYPE & "'," & Val(strLINE(1)) & ",'" & SqlText(strLINE(2)) & "'," & Val(strLINE(3)) & ",'" & SqlText(strLINE(4)) & "'," & Val(strLINE(5)) & "," & Val(strLINE(6)) & ",'" & SqlText(strDATESCANNED) & "')") '[rev.V3.0.1.40] [rev.V3.0.1.525]
                                End If
                            Else
                                If strEXPTYPE = "V" Then
                                    MainDb.Execute("INSERT INTO ANSWERKEY (SSID,Yr,StudLevel,StudClass,ClassType,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,DateScanned) VALUES (" & Val(strWS_SSID) & "," & Val(strWS_YEAR) & ",'','','" & strEXPTYPE & "'," & Val(strLINE(1)) & ",'" & SqlText(strLINE(2)) & "'," & Val(strLINE(3)) & ",'" & SqlText(strLINE(4)) & "'," & Val(strLINE(5)) & "," & Val(strLINE(6)) & ",'" & SqlText(strDATESCANNED) & "')")
                                ElseIf strEXPTYPE = "S" Then
                                    MainDb.Execute("INSERT INTO ANSWERKEY (SSID,Yr,StudLevel,StudClass,ClassType,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,DateScanned) VALUES (" & Val(strWS_SSID) & "," & Val(strWS_YEAR) & ",'" & SqlText(strWS_LEVEL) & "','','" & strEXPTYPE & "'," & Val(strLINE(1)) & ",'" & SqlText(strLINE(2)) & "'," & Val(strLINE(3)) & ",'" & SqlText(strLINE(4)) & "'," & Val(strLINE(5)) & "," & Val(strLINE(6)) & ",'" & SqlText(strDATESCANNED) & "')")
                                ElseIf strEXPTYPE = "C" Then
                                    MainDb.Execute("INSERT INTO ANSWERKEY (SSID,Yr,StudLevel,StudClass,ClassType,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,DateScanned) VALUES (" & Val(strWS_SSID) & "," & Val(strWS_YEAR) & ",'" & SqlText(strWS_LEVEL) & "','" & SqlText(strWS_CLASS) & "','" & strEXPTYPE & "'," & Val(strLINE(1)) & ",'" & SqlText(strLINE(2)) & "'," & Val(strLINE(3)) & ",'" & SqlText(strLINE(4)) & "'," & Val(strLINE(5)) & "," & Val(strLINE(6)) & ",'" & SqlText(strDATESCANNED) & "')")
                                End If
                            End If
                        ' Form records of type V are stored with StudLevel 'V'. For S, the class
                        ' and band come from fields 8 and 9.
                        Case 4
                            If strEXPTYPE = "V" Then
                                MainDb.Execute("INSERT INTO SCANFORM (SSID,Yr,StudLevel,StudClass,ClassType,StudentNo,StudentNoType,FormNo,FormPg1,FormPg2,DateScanned,Responses) VALUES (" & Val(strWS_SSID) & "," & Val(strWS_YEAR) & ",'V','','" & strEXPTYPE & "','" & SqlText(strLINE(1)) & "','" & SqlText(strLINE(2)) & "'," & Val(strLINE(3)) & ",'" & SqlText(strLINE(4)) & "','" & SqlText(strLINE(5)) & "','" & SqlText(strLINE(6)) & "','" & SqlText(strLINE(7)) & "')")
                            ElseIf strEXPTYPE = "S" Then
                                MainDb.Execute("INSERT INTO SCANFORM (StudBand,SSID,Yr,StudLevel,StudClass,ClassType,StudentNo,StudentNoType,FormNo,FormPg1,FormPg2,DateScanned,Responses) VALUES ('" & SqlText(strLINE(9)) & "'," & Val(strWS_SSID) & "," & Val(strWS_YEAR) & ",'" & SqlText(strWS_LEVEL) & "','" & SqlText(strLINE(8)) & "','" & strEXPTYPE & "','" & SqlText(strLINE(1)) & "','" & SqlText(strLINE(2)) & "'," & Val(strLINE(3)) & ",'" & SqlText(strLINE(4)) & "','" & SqlText(strLINE(5)) & "','" & SqlText(strLINE(6)) & "','" & SqlText(strLINE(7)) & "')")
                            ElseIf strEXPTYPE = "C" Then
                                MainDb.Execute("INSERT INTO SCANFORM (SSID,Yr,StudLevel,StudClass,ClassType,StudentNo,StudentNoType,FormNo,FormPg1,FormPg2,DateScanned,Responses) VALUES (" & Val(strWS_SSID) & "," & Val(strWS_YEAR) & ",'" & SqlText(strWS_LEVEL) & "','" & SqlText(strWS_CLASS) & "','" & strEXPTYPE & "','" & SqlText(strLINE(1)) & "','" & SqlText(strLINE(2)) & "'," & Val(strLINE(3)) & ",'" & SqlText(strLINE(4)) & "','" & SqlText(strLINE(5)) & "','" & SqlText(strLINE(6)) & "','" & SqlText(strLINE(7)) & "')")
                            End If
                            ' Page images named in fields 4 and 5 are copied back into
                            ' Settings.ImageFolder, overwriting files of the same name. A name
                            ' that is not a plain file name, or whose image is missing, is
                            ' skipped.
                            If strRESPATH <> "" AndAlso IsPlainName(strLINE(4).Trim) AndAlso File.Exists(strRESPATH & strLINE(4).Trim & ".jpg") Then
                                File.Copy(strRESPATH & strLINE(4).Trim & ".jpg", Settings.ImageFolder & strLINE(4).Trim & ".jpg", True)
                            End If
                            If strRESPATH <> "" AndAlso IsPlainName(strLINE(5).Trim) AndAlso File.Exists(strRESPATH & strLINE(5).Trim & ".jpg") Then
                                File.Copy(strRESPATH & strLINE(5).Trim & ".jpg", Settings.ImageFolder & strLINE(5).Trim & ".jpg", True)
                            End If
                    End Select
                Loop
                Finally
                    stw.Close()
                End Try
                IMPORT.Close()
                If blnOK Then
                    ' The success message names the session described by the type-1 record, which
                    ' strTEMP still holds.
                    MsgBox(strTEMP & " Imported Successfully", MsgBoxStyle.Information)
                    LogMessage("MB:- DE: " & strTEMP & " Imported Successfully")
                    blnResult = True
                End If
            Else
                MsgBox("Import File " & strTXTFILENAME1 & vbCrLf & vbCrLf & "Invalid File Format !!!", MsgBoxStyle.Exclamation, "Import Session")
                LogMessage("MB:- DE: Import File " & strTXTFILENAME1 & "Invalid File Format !!!")
            End If
        End If
        FRMCANREPLACE = Nothing
        IMPORT = Nothing
        stw = Nothing
        Return blnResult
    End Function

    ''' <summary>
    ''' Returns the text between the first " -" and the next "-", trimmed. Example: "X
    ''' -Maths-T1.txt" gives intA 4 and intB 9, hence "Maths". Without " -", InStr returns 0 and the
    ''' search starts at character 2.
    ''' </summary>
    Private Function GetSubjectFromFilename(ByVal pFILE As String) As String
        Dim intA As Short = InStr(pFILE, " -", CompareMethod.Text) + 2
        Dim intB As Short = 0
        For x As Short = intA To pFILE.Length
            If Mid(pFILE, x, 1) = "-" Then
                intB = x : Exit For
            End If
        Next
        ' If no "-" follows intA, intB stays 0, the length is negative and Mid throws
        ' ArgumentException.
        Return Mid(pFILE, intA, intB - intA).Trim()
    End Function

    ''' <summary>
    ''' Returns the text after the last "-" with its last four characters, the extension, removed.
    ''' Example: "X -Maths-T1.txt" gives "T1.txt" and then "T1".
    ''' </summary>
    Private Function GetTestFromFilename(ByVal pFILE As String) As String
        Dim intA As Short = InStr(pFILE, " -", CompareMethod.Text) + 2
        For x As Short = pFILE.Length To 1 Step -1
            If Mid(pFILE, x, 1) = "-" Then
                intA = x + 1 : Exit For
            End If
        Next
        ' If what follows the last "-" is shorter than four characters, Left gets a negative
        ' length and throws.
        Return Left(Mid(pFILE, intA).Trim, Mid(pFILE, intA).Trim.Length - 4).Trim()
    End Function

    ''' <summary>
    ''' Checks whether a session with these keys is already in TSESSION and returns RunQuery's
    ''' result for the lookup. Each type matches on different columns: V on name and SSID, C on
    ''' level, class, subject, test and SSID, S on level and SSID. The Short parameters make a year
    ''' or SSID above 32767 throw when the caller converts it.
    ''' </summary>
    Public Function dBImportSSExist(ByVal pSSID As Short, ByVal pYEAR As Short, ByVal pSTUDLEVEL As String, ByVal pSTUDCLASS As String, ByVal pSUBJECT As Short, ByVal pTEST As Short, ByVal pVCLASSNAME As String, ByVal pCLASSTYPE As String) As Boolean
        Dim rs As New Recordset
        Dim ST As String = ""
        Dim blnRESULT As Boolean = False
        If pCLASSTYPE = "V" Then
            ST = "SELECT * FROM TSESSION WHERE Yr = " & pYEAR & " AND VirtualClassName = '" & SqlText(pVCLASSNAME) & "' AND SSID = " & pSSID & " AND ClassType = '" & SqlText(pCLASSTYPE) & "'"
        ElseIf pCLASSTYPE = "C" Then
            ST = "SELECT * FROM TSESSION WHERE Yr = " & pYEAR & " AND StudLevel = '" & SqlText(pSTUDLEVEL) & "' AND StudClass = '" & SqlText(pSTUDCLASS) & "' AND Subject = '" & pSUBJECT & "' AND Test = '" & pTEST & "' AND SSID = " & pSSID & " AND ClassType = '" & SqlText(pCLASSTYPE) & "'"
        ElseIf pCLASSTYPE = "S" Then
            ST = "SELECT * FROM TSESSION WHERE Yr = " & pYEAR & " AND StudLevel = '" & SqlText(pSTUDLEVEL) & "' AND SSID = " & pSSID & " AND ClassType = '" & SqlText(pCLASSTYPE) & "'" '[rev.V3.0.1.22]
        End If
        If RunQuery(rs, ST) Then
            blnRESULT = True
        End If
        rs.Close()
        rs = Nothing
        Return blnRESULT
    End Function

    ''' <summary>
    ''' Returns the SSID of the first TSESSION row matching the keys, as text, or "" when none
    ''' matches. Callers use "" to mean the SSID is free. An empty pSSID means look up by name or
    ''' class keys; otherwise by that SSID.
    ''' </summary>
    Public Function dBImportGetSSID(ByVal pSSID As String, ByVal pYEAR As Short, ByVal pSTUDLEVEL As String, ByVal pSTUDCLASS As String, ByVal pSUBJECT As Short, ByVal pTEST As Short, ByVal pVCLASSNAME As String, ByVal pCLASSTYPE As String) As String
        Dim rs As New Recordset
        Dim S As String = ""
        Dim strSSID As String = ""

        If pCLASSTYPE = "V" Then
            If pSSID = "" Then
                strSSID = "SELECT * FROM TSESSION WHERE Yr = " & pYEAR & " AND VirtualClassName = '" & SqlText(pVCLASSNAME) & "' AND ClassType = 'V'"
            Else
                strSSID = "SELECT * FROM TSESSION WHERE Yr = " & pYEAR & " AND SSID = " & Val(pSSID) & " AND ClassType = 'V'"
            End If
        Else
            If pSSID = "" Then
                strSSID = "SELECT * FROM TSESSION WHERE Yr = " & pYEAR & " AND StudLevel = '" & SqlText(pSTUDLEVEL) & "' AND StudClass = '" & SqlText(pSTUDCLASS) & "' AND Subject = '" & pSUBJECT & "' AND Test = '" & pTEST & "' AND ClassType = 'C'"
            Else
                strSSID = "SELECT * FROM TSESSION WHERE Yr = " & pYEAR & " AND SSID = " & Val(pSSID) & " AND StudLevel = '" & SqlText(pSTUDLEVEL) & "' AND StudClass = '" & SqlText(pSTUDCLASS) & "' AND ClassType = 'C'"
            End If
        End If
        If RunQuery(rs, strSSID) Then
            S = rs.Fields("SSID").Value
        End If
        rs.Close()
        rs = Nothing
        Return S
    End Function

    ''' <summary>
    ''' Returns MAX(SSID)+1 within the year for type V, or within the year, level and class for type
    ''' C. Example: existing SSIDs 3 and 7 give 8, and no rows at all (a NULL maximum) give 1. If
    ''' the query returns no row, the result is 0.
    ''' </summary>
    Private Function dBImportGetNewSSID(ByVal pYEAR As Short, ByVal pSTUDLEVEL As String, ByVal pSTUDCLASS As String, ByVal pSUBJECT As Short, ByVal pTEST As Short, ByVal pCLASSTYPE As String) As Integer
        Dim rs As New Recordset
        Dim iNewSSID As Integer = 0
        Dim S As String = ""
        If pCLASSTYPE = "V" Then
            S = "SELECT MAX(SSID) FROM TSESSION WHERE Yr = " & pYEAR & " AND ClassType = 'V'"
        ElseIf pCLASSTYPE = "C" Then
            S = "SELECT MAX(SSID) FROM TSESSION WHERE Yr = " & pYEAR & " AND StudLevel = '" & SqlText(pSTUDLEVEL) & "' AND StudClass = '" & SqlText(pSTUDCLASS) & "' AND ClassType = 'C'"
        End If
        RunQuery(rs, S)
        If rs.EOF = False Then
            If IsDBNull(rs.Fields(0).Value) Then
                iNewSSID = 1
            Else
                iNewSSID = rs.Fields(0).Value + 1
            End If
        End If
        rs.Close()
        rs = Nothing
        Return iNewSSID
    End Function

    ''' <summary>
    ''' Accepts the file once any line starts with "0", has four numeric characters at positions 3
    ''' to 6 and "-" at 7. Example: "0", a tab, then "2023-007" passes, with "2023" at 3 to 6. Every
    ''' line is read until the first match, so a file with no such line is read to the end.
    ''' </summary>
    Private Function ValidatedBImportFile(ByVal pFILE As String) As Boolean
        Dim blnResult As Boolean = False
        Dim S As String = ""
        Dim stw As StreamReader
        stw = File.OpenText(pFILE)
        Do While stw.Peek() <> -1
            S = stw.ReadLine()
            If Left(S, 1) = "0" And IsNumeric(Mid(S, 3, 4)) And Mid(S, 7, 1) = "-" Then
                blnResult = True : Exit Do
            End If
        Loop
        stw.Close()
        stw = Nothing
        Return blnResult
    End Function

    ''' <summary>
    ''' Doubles each single quote so that a value can be placed inside a quoted SQL literal; for
    ''' example O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal pValue As String) As String
        Return Replace(pValue, "'", "''")
    End Function

    ''' <summary>
    ''' True only for a single file name: not empty, not "." or "..", and free of the characters
    ''' Path.GetInvalidFileNameChars lists, which include the path separators. Names that pass
    ''' therefore resolve directly inside the folder they are joined to.
    ''' </summary>
    Private Function IsPlainName(ByVal pName As String) As Boolean
        Return pName <> "" AndAlso pName <> "." AndAlso pName <> ".." AndAlso pName.IndexOfAny(Path.GetInvalidFileNameChars()) < 0
    End Function

    ''' <summary>
    ''' Writes each row of the main list view as its sub-item 3 followed by ClassInfo.Priority
    ''' answer columns, starting at sub-item 7, to DataFolder\&lt;ClassSuffix&gt;.dif. A progress
    ''' form stays up while it runs, and the user is shown the path when it finishes.
    ''' </summary>
    Public Sub ExportDataSurvey()
        Dim DLG As New StatusForm
        Dim stw As StreamWriter
        Dim strLINE As String = ""
        ' CreateText overwrites any earlier export of the same session without asking.
        stw = File.CreateText(Settings.DataFolder & ClassInfo.ClassSuffix & ".dif") ' [rev.V3.0.1.525]
        With DLG
            .MessageLabel.Text = "Exporting Survey Data, Please Wait .... "
            .Show() : .Refresh()
        End With
        With My.Forms.MainForm.lvwMAIN.Items
            For iX As Integer = 0 To .Count - 1
                ' The progress label shows the zero-based row index after "Q".
                DLG.MessageLabel.Text = "Exporting Survey Data, Please Wait .... " & "Q" & iX
                DLG.MessageLabel.Refresh()
                strLINE = ""
                strLINE = strLINE & .Item(iX).SubItems(3).Text & vbTab
                ' Exactly Priority columns are written for each row, so every row needs at least
                ' Priority + 7 sub-items.
                For i As Short = 1 To ClassInfo.Priority
                    strLINE = strLINE & .Item(iX).SubItems(i + 6).Text & vbTab
                Next
                stw.WriteLine(strLINE)
            Next
        End With
        stw.Close()
        DLG.Close()
        DLG = Nothing
        stw = Nothing
        MessageBox.Show("All Data Within This Session Was Exported To" & vbCrLf & vbCrLf & Settings.DataFolder & ClassInfo.ClassSuffix & ".dif", "Data Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
        LogMessage("All Data Within This Session Was Exported To" & Settings.DataFolder & ClassInfo.ClassSuffix & ".dif") ' [rev.V3.0.1.525]
    End Sub

    ''' <summary>
    ''' Same export as ExportDataSurvey with a different column layout: sub-item 2 first, then Level
    ''' + 1 answer columns starting at sub-item 4, written to the same file name.
    ''' </summary>
    Public Sub ExportDataSurveySCAF()
        Dim DLG As New StatusForm
        Dim stw As StreamWriter
        Dim strLINE As String = ""
        stw = File.CreateText(Settings.DataFolder & ClassInfo.ClassSuffix & ".dif") ' [rev.V3.0.1.525]
        With DLG
            .MessageLabel.Text = "Exporting Survey Data, Please Wait .... "
            .Show() : .Refresh()
        End With
        With My.Forms.MainForm.lvwMAIN.Items
            For iX As Integer = 0 To .Count - 1
                DLG.MessageLabel.Text = "Exporting Survey Data, Please Wait .... " & "Q" & iX
                DLG.MessageLabel.Refresh()
                strLINE = ""
                strLINE = strLINE & .Item(iX).SubItems(2).Text & vbTab
                ' Column count is Level + 1. For example, Level 3 writes sub-items 4 to 7, and
                ' Level 0 still writes sub-item 4.
                For i As Short = 1 To ClassInfo.Level + 1
                    strLINE = strLINE & .Item(iX).SubItems(i + 3).Text & vbTab
                Next
                stw.WriteLine(strLINE)
            Next
        End With
        stw.Close()
        DLG.Close()
        DLG = Nothing
        stw = Nothing
        MessageBox.Show("All Data Within This Session Was Exported To" & vbCrLf & vbCrLf & Settings.DataFolder & ClassInfo.ClassSuffix & ".dif", "Data Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
        LogMessage("All Data Within This Session Was Exported To" & Settings.DataFolder & ClassInfo.ClassSuffix & ".dif") ' [rev.V3.0.1.525]
    End Sub
End Class
