' Turns each scanned answer sheet into ExamDetails values, checks them, and decides what text the
' scanner prints on that sheet. When a sheet reaches the print head, the handler calls
' ResultStore.InitOMRBuffer, parses the sheet record into ExamDetails with the fixed-width
' AssignOMRBuffer, and stores ValidateDoc's error text in Subtitle. Only an empty Subtitle leads
' to a score string in PrintText, which the XPrint handler then hands to the scanner. Validation
' looks up class and band codes in SideGrid and ListGrid, checks ScanGrid and the SCANFORM and
' TSESSION tables for duplicates, and may stop to ask the operator. The public overload fills the
' same fields from a delimited record instead.
Option Strict Off
Option Explicit On
Imports System.IO
Imports ScanToolsPlusLink

Partial Public Class ScanForm8
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for each sheet at the print head; any exception leaves PrintText empty so the sheet
    ''' gets no print.
    ''' </summary>
    Private Sub mySCMgr_OnSheetAtPrintHead(ByVal oSHEET As SheetOutput) Handles Scanner.OnSheetAtPrintHead
        Dim iQ1Mark As Single = 0
        Dim strFullName As String = ""
        Dim strsubjn As String = ""
        Dim strClassName As String = ""

        Application.DoEvents()

        Try

            'Initialize OMR Buffer
            Me.ResultStore.InitOMRBuffer()

            ' Must run before ValidateDoc, which reads the ExamDetails fields this parse fills.
            AssignOMRBuffer(oSHEET.PartialDataRecordinNCSFormat)
            ' A non-empty result is the error text and also marks the sheet as rejected for
            ' printing.
            MainModule.ExamDetails.Subtitle = ValidateDoc()

            If MainModule.ExamDetails.Subtitle = "" Then
                ' Score text is built only while the form is loaded; otherwise PrintText keeps
                ' whatever value it had before.
                If Me.IsLoaded Then
                    iQ1Mark = 0
                    ' The loop counter is 0-based, but LabelList and Subjects are 1-based, hence
                    ' the + 1. Questions with no answer key add nothing to the score.
                    For intCounter As Short = 0 To MainModule.Questions.Pages - 1
                        If MainModule.Questions.LabelList(intCounter + 1) <> "" Then
                            iQ1Mark = iQ1Mark + Val(MainModule.ScanControl.GetScore(intCounter + 1, MainModule.ExamDetails.Subjects(intCounter + 1)))
                        End If
                    Next intCounter

                    ' For a total of 45 with Average 50 this gives "45/50(90.0)"; Average is the
                    ' divisor for the percentage.
                    strsubjn = iQ1Mark.ToString.Trim & "/" & MainModule.Questions.Average.ToString.Trim & "(" & Format(iQ1Mark / MainModule.Questions.Average * 100, "0.0") & ")"

                    If Me.PrintCheck.Checked Then
                        strFullName = MainModule.ExamDetails.YearText & " " & strsubjn
                    Else
                        strClassName = GetClassName(MainModule.ExamDetails.Name)
                        ' Drops the first six characters of the mapped name; with PrintCheck
                        ' unchecked, reaching this point means ValidateDoc already found a
                        ' non-empty mapping for this class.
                        strClassName = Microsoft.VisualBasic.Right(strClassName, Len(strClassName) - 6).Trim
                        ' The name is cut so that name, space and score fit in 22 characters: with
                        ' "45/50(90.0)" (11 characters) the name keeps at most 10.
                        strFullName = Microsoft.VisualBasic.Left(MainModule.ScanControl.StudentName(MainModule.ExamDetails.YearText, Microsoft.VisualBasic.Left(Me.TypeCombo.Text, 1), strClassName).Trim, 22 - strsubjn.Length - 1) & " " & strsubjn
                    End If

                    MainModule.ExamDetails.PrintText = strFullName
                End If
            Else
                MainModule.ExamDetails.PrintText = "" 'Not to print
            End If

        Catch ex As Exception
            Dim st As New StackTrace(True)
            st = New StackTrace(ex, True)
            ' Frame 0 of the exception's own trace points at the line where it was thrown, when
            ' debug symbols are available.
            WriteSupportLog("-@- frmSScanPro_mySCMgr_OnSheetAtPrintHead, " & ex.Message & " Line: " & st.GetFrame(0).GetFileLineNumber().ToString)
            LogMessage("-@- Scannow: frmSScanPro_mySCMgr_OnSheetAtPrintHead, ", ex, True)
            MainModule.ExamDetails.PrintText = "" 'Not to print
        End Try
    End Sub
    'Handle Xprint event string send for double pass scan
    Private Sub mySCMGR_XPrint(ByVal ScanEventArgs As ScanEventArgs) Handles Scanner.XPrint
        ' Hands the sheet the PrintText held in ExamDetails, so an empty value left by the
        ' print-head handler prints nothing.
        Try
            WriteDebugLog("+ frmSScanPro:   mySCMgr_XPrint: ~")
            If Me.IsLoaded Then
                ScanEventArgs.Sheet.PrintString = MainModule.ExamDetails.PrintText
            End If

        Catch ex As Exception
            WriteSupportLog("-@- frmSScanPro Xprint, " & ex.Message)
            LogMessage("-@- Xprint", ex, True)
        End Try
        WriteDebugLog("+ frmSScanPro:   mySCMgr_XPrint:XX")
    End Sub
    ''' <summary>
    ''' Reads fixed 1-based positions of the record: form type at 19-21, student number at 41-60,
    ''' ClassName at 61-70, and one answer character per question from 71 on.
    ''' </summary>
    Private Sub AssignOMRBuffer(ByVal strNCS As String)

        Try
            With ExamDetails
                ' Val turns "003" into 3, and a non-numeric type gives 0 and takes the Case Else
                ' path. Types 3 and 4 set only YearText here, so this method does not change Name,
                ' FirstName or Address for them.
                Select Case Val(Mid(strNCS, 19, 3))
                    Case 3, 4
                        .YearText = Mid(strNCS, 41, 20).Trim
                    Case Else
                        If Val(Mid(strNCS, 19, 3)) = 5 Then ' Quick Mock
                            .Address = "R"
                        Else
                            .Address = ""
                        End If
                        .Name = Mid(strNCS, 391, 2).Trim 'Class 
                        .FirstName = Mid(strNCS, 393, 1).Trim 'Band/Location 
                        ' Trimming 41-59 and 60 separately joins them without a gap, so "123 "
                        ' followed by "A" becomes "123A".
                        .YearText = Mid(strNCS, 41, 19).Trim & Mid(strNCS, 60, 1).Trim 'Student ID

                        ' Unless BatchText is "N", leading zeros are removed, so "000123" becomes
                        ' "123". An all-zero number has no non-zero character and is left
                        ' unchanged.
                        If .BatchText <> "N" Then
                            For intCounter As Short = 1 To .YearText.Length
                                If Mid(.YearText, CInt(intCounter), 1) <> "0" Then
                                    .YearText = Mid(.YearText, CInt(intCounter)).Trim
                                    Exit For
                                End If
                            Next
                        End If
                End Select
                .ClassName = Mid(strNCS, 61, 10).Trim

                Dim strTmp As String
                'OMR Buffer
                For intCounter As Short = 1 To questionCount
                    ' Question n sits at position 70 + n; a blank mark is stored as a single
                    ' space, so every slot from 1 to questionCount gets a value.
                    strTmp = Mid(strNCS, 70 + intCounter, 1).Trim
                    If strTmp <> "" Then
                        .Subjects(intCounter) = Mid(strNCS, 70 + intCounter, 1)
                    Else
                        .Subjects(intCounter) = " "
                    End If
                Next
                .StartDate = Now
            End With
        Catch ex As Exception
            LogMessage("-@- frmSSCanPro: AssignOMRBuffer: EXERROR: ")
            LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Parses a delimited record. Field 0 is a file path, field 1 the student number, field 2 the
    ''' form code, and the third- and second-to-last fields the class and band. The answers run from
    ''' 1-based field iAnsStartPos up to, but not including, field iAnsEndPos. Parse failures are
    ''' logged and rethrown before ExamDetails is touched.
    ''' </summary>
    Public Sub AssignOMRBuffer(ByVal strNCS As String, ByVal iAnsStartPos As Integer,
                                    ByVal iAnsEndPos As Integer, Optional ByVal strDelim As String = ";")
        Dim fi As FileInfo = Nothing
        Dim strId As String = ""
        Dim strAns As String = ""
        Dim strAnsTemp As String = ""
        Dim strFormCode As String = ""
        Dim iDelimCount As Integer = 0

        Try
            iDelimCount = strNCS.Split(CChar(strDelim)).Length
            strId = strNCS.Split(CChar(strDelim))(0).ToString
            strAns = strNCS.Split(CChar(strDelim))(1).ToString
            strFormCode = strNCS.Split(CChar(strDelim))(2).ToString

            ' With a limit of iAnsStartPos, the last piece holds the record from the answer fields
            ' onward. For iAnsStartPos 4 and a;b;c;d;e;f, the piece at index 3 is "d;e;f", which
            ' is then split into d, e and f. CompareMethod.Text matches the delimiter without
            ' regard to case.
            Dim strAnsArr() As String = Split(strNCS, strDelim, iAnsStartPos, CompareMethod.Text)(iAnsStartPos - 1).Split(CChar(strDelim))

            For intCount As Integer = 0 To strAnsArr.Length - 1
                ' Keeps iAnsEndPos - iAnsStartPos fields: with 4 and 7 that is d, e and f, joined
                ' as "def".
                If intCount >= iAnsEndPos - iAnsStartPos Then Exit For
                strAnsTemp += strAnsArr.GetValue(intCount).ToString
            Next

            fi = New FileInfo(strId)
        Catch ex As Exception
            LogMessage("-@- frmSSCanPro: AssignOMRBuffer4: EXERROR: ")
            LogMessage("", ex, True)
            Throw New Exception(ex.Message)
        End Try

        With ExamDetails
            ' Leading zeros are removed and the form code is upper-cased, so "00123" with "a"
            ' gives "123A".
            .YearText = strAns.Trim.TrimStart(CChar("0")) & strFormCode.Trim.ToUpper
            .Address = "" '  Quick Mock or Test
            ' Counted from the end so the number of answer fields does not shift them: with 10
            ' fields these are indexes 7 and 8.
            .Name = strNCS.Split(CChar(strDelim))(iDelimCount - 3).ToString 'Class 
            .FirstName = strNCS.Split(CChar(strDelim))(iDelimCount - 2).ToString 'Band/Location 
            ' ClassName and Teachers(1) get the file name, without its folder, only while Subtitle
            ' is blank.
            If .Subtitle.Trim = "" Then
                'Assign File Name for Testing during scanning using Scantools only 
                .ClassName = fi.Name
                .Teachers(1) = .ClassName
            End If

            Dim strTemp As String = ""
            ' Errors in this loop are logged but not rethrown, so StartDate is still set.
            Try
                For intCounter As Short = 1 To questionCount
                    ' Question n takes the nth character of the joined answers. Past the end, Mid
                    ' returns an empty string, which is stored as a space.
                    strTemp = Mid(strAnsTemp, intCounter, 1).Trim

                    If strTemp.Trim <> "" Then
                        .Subjects(intCounter) = strTemp
                    Else
                        .Subjects(intCounter) = " "
                    End If
                Next
            Catch ex As Exception
                WriteSupportLog("-@- AssignOMRBuffer error.." & ex.Message)
                LogMessage("-@- AssignOMRBuffer error..", ex, True)
            End Try

            .StartDate = Now
        End With
    End Sub
    ''' <summary>
    ''' Turns a numeric class code into a letter (1 gives "A", 2 gives "B") and returns the SideGrid
    ''' column 0 text whose column 1 holds that letter, or "" if no row does. A code that Int cannot
    ''' convert raises an exception, and the function then returns Nothing, which VB's = ""
    ''' comparison treats as empty.
    ''' </summary>
    Private Function GetClassName(ByVal CName As String) As String

        Try
            If CName = "" Then
                GetClassName = CName
                Exit Function
            End If
            Dim strCode As String
            Dim strName As String
            strCode = Chr(Int(CName) + 64)

            strName = ""
            For intCounter As Short = 0 To SideGrid.Rows.Count - 1
                If SideGrid.Item(1, intCounter).Value = strCode Then
                    strName = SideGrid.Item(0, intCounter).Value
                    Exit For
                End If
            Next

            GetClassName = strName
        Catch ex As Exception
            LogMessage("-@- frmSScanPro: GetClassName(1Arg): ExERROR: " & CName)
            LogMessage("", ex, True)
        End Try
    End Function
    ''' <summary>
    ''' Same SideGrid lookup as GetClassName, but it matches CName against column 1 directly and
    ''' returns column 0 from its seventh character on.
    ''' </summary>
    Private Function GetClassNameByAlpha(ByVal CName As String) As String

        Try
            If CName = "" Then
                GetClassNameByAlpha = CName
                Exit Function
            End If
            Dim strName As String = ""
            For intCounter As Short = 0 To SideGrid.Rows.Count - 1
                If SideGrid.Item(1, intCounter).Value = CName Then
                    strName = SideGrid.Item(0, intCounter).Value

                    strName = Mid(strName, 7)
                    Exit For
                End If
            Next

            GetClassNameByAlpha = strName
        Catch ex As Exception
            LogMessage("-@- frmSScanPro: GetClassNameByAlpha: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function
    ''' <summary>
    ''' Looks up a band code in ListGrid column 1 and returns column 0. "*" is passed back
    ''' unchanged, and an unknown code gives "".
    ''' </summary>
    Private Function GetBandName(ByVal BName As String) As String

        Try
            If BName = "*" Then
                GetBandName = "*"
                Exit Function
            End If
            Dim strName As String = ""
            For intCounter As Short = 0 To ListGrid.Rows.Count - 1
                If ListGrid.Item(1, intCounter).Value = BName Then
                    strName = ListGrid.Item(0, intCounter).Value
                    Exit For
                End If
            Next

            GetBandName = strName
        Catch ex As Exception
            LogMessage("-@- frmSScanPro: GetBandName: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function
    ''' <summary>
    ''' Returns every problem found as newline-separated text; an empty string accepts the sheet.
    ''' With PrintCheck checked, the class, band, student-number and duplicate checks are skipped,
    ''' but the student-list and per-question checks still run.
    ''' </summary>
    Private Function ValidateDoc() As String
        Dim strStudClass As String = ""
        Dim strErrMsg As String = ""
        Try
            With MainModule.ExamDetails
                If Not Me.PrintCheck.Checked Then
                    If IsBlank(.Name) Then
                        strErrMsg &= "Student No. (" & .YearText & ") " & vbNewLine
                        strErrMsg &= "- Class Not Shaded/Shaded Class does not Exist in the Student List" & vbNewLine
                    ElseIf ContainsStarChar(.Name) Then
                        strErrMsg &= "Student No. (" & .YearText & ") " & vbNewLine
                        strErrMsg &= "- Class Has Multiple(*) Shading" & vbNewLine
                    ElseIf GetClassName(.Name) = "" Then
                        strErrMsg &= "Student No. (" & .YearText & ") " & vbNewLine
                        strErrMsg &= "- Class Mapping " & .Name & " Does Not Exist In Class Mapping List" & vbNewLine
                    End If

                    ' A band is checked only when one was read, and a blank band falls into the
                    ' empty IsBlank branch and adds no error. The student-number header line is
                    ' added only if no earlier error already wrote one.
                    If .FirstName <> "" Then
                        If IsBlank(.FirstName) Then
                        ElseIf ContainsStarChar(.FirstName) Then
                            If strErrMsg.Trim = "" Then
                                strErrMsg &= "Student No. (" & .YearText & ") " & vbNewLine
                            End If
                            strErrMsg &= "- Band Has Multiple Shading" & vbNewLine
                        ElseIf GetBandName(.FirstName) = "" Then
                            If strErrMsg.Trim = "" Then
                                strErrMsg &= "Student No. (" & .YearText & ") " & vbNewLine
                            End If
                            strErrMsg &= "- Band Mapping " & .FirstName & " Does Not Exist In Band Mapping List" & vbNewLine
                        End If
                    End If

                    If IsBlank(.YearText) Then
                        strErrMsg &= "- Student No. Not Shaded" & vbNewLine
                    ElseIf ContainsSpacePlain(.YearText) Then
                        strErrMsg &= "- Student No. (" & .YearText & ") Has Blank In Between Shading" & vbNewLine
                    ElseIf ContainsStarChar(.YearText) Then
                        strErrMsg &= "- Student No. (" & .YearText & ") Has Multiple Shading" & vbNewLine
                    End If
                End If
                ' The lookups below run only when the field checks passed, since they need a
                ' usable class and student number.
                If strErrMsg = "" Then
                    If Not Me.PrintCheck.Checked Then
                        ' Converts the class code into the class name used by the grid comparison,
                        ' the database query and the student-list check.
                        strStudClass = GetStudClass(.Name)

                        ' A ScanGrid row with the same number in column 3 and "CLASS " plus this
                        ' class in column 1 means the sheet was already scanned in this session.
                        For index As Integer = 0 To ScanGrid.Rows.Count - 1
                            If ScanGrid.Item(3, index).Value = .YearText Then
                                If ScanGrid.Item(1, index).Value = "CLASS " & strStudClass Then
                                    strErrMsg &= "- Student Name : " & MainModule.ScanControl.StudentName(ExamDetails.YearText, MainModule.ExamDetails.BatchText, strStudClass) & vbNewLine
                                    strErrMsg &= "- Student No. ( " & .YearText & " ) Exist In Current Scan Session Class ( " & strStudClass & " )" & vbNewLine
                                    Exit For
                                End If
                            End If
                        Next

                        If strErrMsg = "" Then
                            ' A database match either asks the operator whether to replace the
                            ' record or, for the two document scanner models when ConfirmMode is
                            ' not 1, rejects the sheet without asking. Answering Yes leaves
                            ' strErrMsg empty, so the sheet is accepted; the message box holds the
                            ' scan event until it is answered.
                            If StudentNoExist(strStudClass, .YearText) Then 'Student No Exist in Database
                                If Settings.ConfirmMode = 1 Then  'Message Box Option say yes or no
                                    LogMessage("MB:-ValidateDoc: Class " & strStudClass & " : Student Name : " & MainModule.ScanControl.StudentName(ExamDetails.YearText, MainModule.ExamDetails.BatchText, strStudClass) & vbNewLine & " : Student No. (" & .YearText & ") Exist In Database.Do You Want To Replace ?")
                                    If MsgBox("Class " & strStudClass & " : Student Name : " & MainModule.ScanControl.StudentName(ExamDetails.YearText, MainModule.ExamDetails.BatchText, strStudClass) & vbNewLine & " : Student No. (" & .YearText & ") Exist In Database" & vbNewLine & vbNewLine & "Do You Want To Replace ?", vbYesNo + vbQuestion) = vbNo Then
                                        LogMessage("MB:->>No")
                                        strErrMsg &= "- Student Name : " & MainModule.ScanControl.StudentName(ExamDetails.YearText, MainModule.ExamDetails.BatchText, strStudClass) & vbNewLine
                                        strErrMsg &= "- Student No. (" & .YearText & ") Exist In Database" & vbNewLine
                                    Else
                                        LogMessage("MB:->>Yes")
                                    End If
                                Else
                                    If Settings.ScannerModel.Trim = "Document - Scan" Or Settings.ScannerModel.Trim = "Document - Import" Then
                                        strErrMsg &= "- Student Name : " & MainModule.ScanControl.StudentName(ExamDetails.YearText, MainModule.ExamDetails.BatchText, strStudClass) & vbNewLine
                                        strErrMsg &= "- Student No. (" & .YearText & ") Exist In Database" & vbNewLine
                                    Else
                                        LogMessage("MB:-ValidateDoc: Class " & strStudClass & " : Student Name : " & MainModule.ScanControl.StudentName(ExamDetails.YearText, MainModule.ExamDetails.BatchText, strStudClass) & vbNewLine & " : Student No. (" & .YearText & ") Exist In Database. Do You Want To Replace ?")
                                        If MsgBox("Class " & strStudClass & " : Student Name : " & MainModule.ScanControl.StudentName(ExamDetails.YearText, MainModule.ExamDetails.BatchText, strStudClass) & vbNewLine & " : Student No. (" & .YearText & ") Exist In Database" & vbNewLine & vbNewLine & "Do You Want To Replace ?", vbYesNo + vbQuestion) = vbNo Then
                                            LogMessage("MB:->>NO")
                                            strErrMsg &= "- Student Name : " & MainModule.ScanControl.StudentName(ExamDetails.YearText, MainModule.ExamDetails.BatchText, strStudClass) & vbNewLine
                                            strErrMsg &= "- Student No. (" & .YearText & ") Exist In Database" & vbNewLine
                                        Else
                                            LogMessage("MB:-YEs")
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    End If

                    'Check Student No. in student list
                    LogMessage("+ frmSScanPro:  ValidateDoc:1:" & vbNewLine)

                    ' This runs even with PrintCheck checked, where strStudClass is still empty,
                    ' and adds its error to any duplicate message found above.
                    If Not MainModule.ScanControl.StudentNoExistInEStudList(.YearText, .BatchText, strStudClass) Then
                        strErrMsg &= "- Class " & strStudClass & " :: Student No. (" & .YearText & ") Shaded Class does not Exist in the Student List" & vbNewLine
                    End If


                    ' Count makes sure the "Student No." header is added at most once, and only
                    ' when no other error came first.
                    Dim Count As Integer = 1
                    For Indx2 As Short = 1 To MainModule.Questions.Pages
                        ' Unchecked AutoCheck reports answers containing "*", and unchecked
                        ' ReviewCheck reports unanswered questions. Questions with an empty label
                        ' are skipped by both checks.
                        If Not Me.AutoCheck.Checked Then
                            If MainModule.Questions.LabelList(Indx2) <> "" Then
                                If .Subjects(Indx2) <> "" Then 'Not blank
                                    If ContainsStarChar(.Subjects(Indx2)) Then ' MULTIPLE SHADE
                                        If Count = 1 And strErrMsg.Trim = "" Then
                                            strErrMsg &= "Student No. (" & .YearText & ") " & vbNewLine
                                            Count += 1
                                        End If
                                        strErrMsg &= "- Question " & Indx2 & " has Multiple Shading: (" & .Subjects(Indx2) & ")" & vbNewLine
                                    End If
                                End If
                            End If
                        End If

                        If Not Me.ReviewCheck.Checked Then
                            If MainModule.Questions.LabelList(Indx2) <> "" Then
                                If IsBlank(.Subjects(Indx2)) Then ' Not shaded
                                    If Count = 1 And strErrMsg.Trim = "" Then
                                        strErrMsg &= "Student No. (" & .YearText & ") " & vbNewLine
                                        Count += 1
                                    End If
                                    strErrMsg &= "- Question " & Indx2 & " Is Not Shaded." & vbNewLine
                                End If
                            End If
                        End If
                    Next
                End If
            End With

            Return strErrMsg

        Catch ex As Exception
            LogMessage("-@- frmSScanPro: ValidateDoc: ExERROR: ")
            LogMessage("", ex, True)
            ' An exception still yields a non-empty message, so the sheet is rejected and not
            ' printed.
            Return strErrMsg & "- Validation Error: " & ex.Message & vbNewLine
        End Try
    End Function
    ''' <summary>
    ''' Queries SCANFORM for this year, level, class, session and student number, doubling single
    ''' quotes in the text values. The result is whatever RunQuery reports, and False if an
    ''' exception occurs.
    ''' </summary>
    Private Function StudentNoExist(ByVal pCNAME As String, ByVal pSTUDNO As String) As Boolean
        Dim rs As New ADODB.Recordset
        Dim strSQLStmt As String = ""
        Dim bolresult As Boolean = False

        Try
            strSQLStmt = "SELECT * FROM SCANFORM WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'S' AND StudLevel = '" & Replace(ClassInfo.LevelCode, "'", "''") & "' AND StudClass = '" & Replace(pCNAME, "'", "''") & "' AND SSID = " & ClassInfo.SSID & " AND StudentNo = '" & Replace(pSTUDNO, "'", "''") & "'"

            LogMessage("+ frmSScanPro: StudentNoExist: dBRunSQLQuery")

            If MainModule.RunQuery(rs, strSQLStmt) Then
                bolresult = True
            End If

            rs.Close()
            rs = Nothing
            StudentNoExist = bolresult
        Catch ex As Exception
            LogMessage("-@- frmSScanPro: StudenNoExist: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function
    ''' <summary>
    ''' Reads the column named C plus the class code from TSESSION (code 3 reads C3) and drops the
    ''' first six characters of its value. Empty and "*" codes are returned as they are, a failed
    ''' query gives "", and an exception gives Nothing.
    ''' </summary>
    Private Function GetStudClass(ByVal pCNAME As String) As String
        If pCNAME = "" Or pCNAME = "*" Then
            GetStudClass = pCNAME
        Else
            Dim rs As New ADODB.Recordset
            Dim strGetField As String = "C" & pCNAME
            Dim strStudClass As String = ""
            WriteDebugLog("+ frmSScanPro: GetStudClass : dBRunSQLQuery")
            Try
                If MainModule.RunQuery(rs, "SELECT " & strGetField & " FROM TSESSION WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = 'S' AND StudLevel = '" & Replace(ClassInfo.LevelCode, "'", "''") & "' AND SSID = " & ClassInfo.SSID & " ") Then
                    strStudClass = CStr(rs.Fields(strGetField).Value)
                    If strStudClass <> "" Then strStudClass = Mid(strStudClass, 7)
                End If

                rs.Close()
                rs = Nothing
                GetStudClass = strStudClass
            Catch ex As Exception
                LogMessage("-@- frmSScanPro: GetStudClass: ExERROR: ")
                LogMessage("", ex, True)
            End Try

        End If

    End Function

End Class
