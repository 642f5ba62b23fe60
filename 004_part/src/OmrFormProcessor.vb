' Reads scanned answer sheets and answer-key sheets into the shared ExamDetails and Questions
' buffers, checks them, and writes accepted rows into SCANFORM, SCANDATA and ANSWERKEY. Records
' are either fixed-width, read at 1-based Mid positions, or delimited, with the answer span cut
' out by a limited Split. Each Validate method reads what an Assign method last left in the
' buffers, so the Assign call must run first, and returns newline-separated messages that are
' empty when the sheet passes. Images are renamed in ImagePath at scan time, moved from TempFolder
' to ImageFolder on save, and deleted when an earlier scan is replaced.
Imports System.IO

''' <summary>
''' Holds no fields of its own. Every method reads and writes the shared ExamDetails, Questions,
''' ClassInfo, Settings and ScoreData objects, so one sheet's values persist between calls until the
''' next Init or Assign call overwrites them.
''' </summary>
Public Class OmrFormProcessor

    ''' <summary>
    ''' Clears ExamDetails before a new sheet and picks the fields by Settings.ModuleCode. Code "11"
    ''' clears its own set and returns at once. Code "12" clears an extra set and then also runs the
    ''' common reset at the end. Any other code runs only the common reset. Grade, BatchText and
    ''' StartDate are never cleared here, so they keep the previous sheet's values.
    ''' </summary>
    Public Sub InitOMRBuffer()
        With ExamDetails
            If Settings.ModuleCode.Trim = "11" Then
                .Count = 0
                .Campus = ""
                .Medium = ""
                .IsPublished = False
                .Subtitle = ""
                .Capacity = 0

                ' Subjects and Sections are indexed from 1 to MaxQuestionsPerForm and index 0 is
                ' not used, so both arrays must reach at least that upper bound.
                For iIdx As Int32 = 1 To Settings.MaxQuestionsPerForm
                    .Subjects(iIdx) = ""
                    .Sections(iIdx) = ""
                Next iIdx
                .Teachers(1) = ""
                .Groups(1) = ""
                .Groups(2) = ""
                .Groups(3) = ""
                .Groups(4) = ""
                ' Leaving here skips the common reset below. For module "11", Term, Coordinator,
                ' YearText, ClassName and Address therefore keep the previous sheet's values.
                Exit Sub
            End If


            If Settings.ModuleCode.Trim = "12" Then
                .Subtitle = ""
                .ClassName = ""
                .ExamCode = ""
                .Note = ""
                .Remark = ""
                .Teachers(1) = ""
                .Teachers(2) = ""
            End If


            .Term = ""
            .Coordinator = ""
            .YearText = ""
            .ClassName = ""
            .Subtitle = ""
            .Address = ""
            ' Only Subjects is cleared per question here, so Sections keeps its old labels for
            ' every module other than "11".
            For iIdx As Int16 = 1 To Settings.MaxQuestionsPerForm
                .Subjects(iIdx) = ""
            Next iIdx
            For iIdx As Int16 = 1 To 2
                .Teachers(iIdx) = ""
            Next iIdx

        End With

    End Sub

    ''' <summary>
    ''' Resets the per-question arrays of Questions for 1 to MaxQuestionsPerForm, plus the key
    ''' header fields. Rows, Step, Subject, Code and Grade are left as they are, so a key's question
    ''' count stays until an AssignOMRAnsKey method recomputes it. Pages drops to 0 here. While it
    ''' stays 0, the question loops of ValidateDoc, ValidateDocSTA and ValidateDocTORRILIX check
    ''' nothing.
    ''' </summary>
    Public Sub InitAnswerKey()
        Dim iQnIdx As Int32
        With Questions
            For iQnIdx = 1 To Settings.MaxQuestionsPerForm
                .Ids(iQnIdx) = 0
                .ScoreA(iQnIdx) = 0
                .ScoreB(iQnIdx) = 0
                .ScoreC(iQnIdx) = 0
                .ScoreD(iQnIdx) = 0
                .LabelList(iQnIdx) = ""
                .Keys(iQnIdx) = ""
                .Notes(iQnIdx) = ""
            Next

            .Pages = 0
            .Columns = 0
            .Average = 0
            .Title = ""
            .IsActive = False
            .Remark = ""
        End With
    End Sub

    ''' <summary>
    ''' Fills ExamDetails from a fixed-width record. The three characters from 19 are read with Val
    ''' as a sheet code, which decides how YearText is built and whether Address is marked "R".
    ''' intStartPos is the position just before the first answer, so answer i is the character at
    ''' intStartPos + i. Mid returns empty for a start past the end of the string, so a short record
    ''' gives blank answers instead of an error.
    ''' </summary>
    Public Sub AssignOMRBuffer(ByVal strNCS As String, ByVal intStartPos As Int32)


        With ExamDetails
            ' Codes 3 and 4 take the 20 characters from 41 trimmed but otherwise as they stand, so
            ' leading zeros are kept, e.g. "00123" stays "00123".
            If Val(Mid(strNCS, 19, 3)) = 3 Or Val(Mid(strNCS, 19, 3)) = 4 Then
                .YearText = Mid(strNCS, 41, 20).Trim
                .Address = ""
            Else
                ' Code 5 sets Address to "R". AssignOMRBufferSurvey sets the same mark for code
                ' 10.
                If Val(Mid(strNCS, 19, 3)) = 5 Then
                    .Address = "R"
                Else
                    .Address = ""
                End If
                ' With ClassType "V" and Priority above 0, the record is not read for YearText.
                ' Grade works as a running counter instead: it is read with Val, stored one
                ' higher, and copied to YearText, so a Grade of 7 makes this sheet 8.
                ' InitOMRBuffer never resets Grade, so the count carries on from sheet to sheet.
                If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then
                    ExamDetails.Grade = Val(ExamDetails.Grade) + 1
                    ExamDetails.YearText = ExamDetails.Grade
                Else

                    ' Positions 41 to 59 are trimmed and position 60 is appended on its own, so
                    ' padding before the last character disappears. For example, "1234" followed
                    ' by spaces, then "5", gives "12345".
                    .YearText = Mid(strNCS, 41, 19).Trim & Mid(strNCS, 60, 1).Trim
                    ' Unless BatchText is "N", leading zeros are dropped by finding the first
                    ' character that is not "0" and keeping the text from there, so "000450"
                    ' becomes "450". A value made only of zeros has no such character and stays
                    ' unchanged. An empty value skips the loop.
                    If .BatchText <> "N" Then
                        For iIdx As Int16 = 1 To CShort(.YearText.Length)
                            If Mid(.YearText, iIdx, 1) <> "0" Then
                                .YearText = Mid(.YearText, iIdx).Trim
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If


            ' ClassName is set for every sheet code, after the YearText branch has finished.
            .ClassName = Mid(strNCS, 61, 10).Trim

            ' A blank mark is stored as a single space rather than an empty string, so every
            ' Subjects entry filled here has length 1. ValidateDoc later judges these entries with
            ' IsBlank.
            For iIdx As Short = 1 To Settings.MaxQuestionsPerForm
                If Mid(strNCS, intStartPos + iIdx, 1).Trim = "" Then
                    .Subjects(iIdx) = " "
                Else
                    .Subjects(iIdx) = Mid(strNCS, intStartPos + iIdx, 1)
                End If
            Next iIdx

            .StartDate = Now
        End With
    End Sub

    ''' <summary>
    ''' Fills ExamDetails from a delimited record. Field 0 is a file path, field 1 a control number
    ''' and field 2 a form number. The answers are the fields from index iAnsStartPos - 1 up to, but
    ''' not including, index iAnsEndPos - 1. Parsing runs first, inside a Try that rethrows, so a
    ''' malformed record stops the sheet before any ExamDetails field is changed.
    ''' </summary>
    Public Sub AssignOMRBuffer(ByVal strNCS As String, ByVal iAnsStartPos As Int32, ByVal iAnsEndPos As Int32, Optional ByVal strDelim As String = ";")


        Dim objImgFile As FileInfo = Nothing

        Dim strMachineID As String = ""
        Dim strCtrlNo As String = ""
        Dim strAnswers As String = ""
        Dim strSplits() As String
        Dim strFrmNo As String = ""

        Try

            strMachineID = strNCS.Split(strDelim)(0).ToString
            strCtrlNo = strNCS.Split(strDelim)(1).ToString
            strFrmNo = strNCS.Split(strDelim)(2).ToString

            ' Split with a limit of iAnsStartPos returns at most that many pieces and leaves the
            ' rest of the record unsplit in the last piece, which index iAnsStartPos - 1 picks.
            ' Splitting that piece again lines the answer fields up from index 0. For example,
            ' with ";" and iAnsStartPos 4, "p;c;f;A;B;C;x" first gives "A;B;C;x" and then A, B, C,
            ' x.
            strSplits = Split(strNCS, strDelim, iAnsStartPos, CompareMethod.Text)(iAnsStartPos - 1).Split(strDelim)

            ' Exactly iAnsEndPos - iAnsStartPos fields are joined, in order; with iAnsEndPos 7 in
            ' the example above that is A, B and C, giving "ABC". Each field is appended whole, so
            ' answer i lands at position i only while every field holds one character, and an
            ' empty field adds nothing. If the record has fewer fields than the span, reading past
            ' the end throws, and the Catch logs and rethrows it.
            For iIdx As Integer = 0 To strSplits.Length
                If iIdx >= iAnsEndPos - iAnsStartPos Then Exit For
                strAnswers += strSplits.GetValue(iIdx).ToString
            Next

            ' Only the Name of this FileInfo is used later, as the image name in Teachers(1). An
            ' empty field 0 makes the constructor throw, which is logged and rethrown below.
            objImgFile = New FileInfo(strMachineID)
        Catch exp As Exception
            Call LogMessage("OMRF:AssignOMRBuffer:4:", exp, True)
            ' The caller gets a new Exception that carries only the message; the original type and
            ' stack trace reach only the log.
            Throw New Exception(exp.Message)
        End Try


        With ExamDetails

            ' This is the same running counter as in the fixed-width overload: Grade goes up by
            ' one and becomes YearText.
            If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then
                ExamDetails.Grade = Val(ExamDetails.Grade) + 1
                ExamDetails.YearText = ExamDetails.Grade
            Else
                ' Otherwise YearText is the control number with every leading zero removed,
                ' followed by the form number in upper case. For example, " 000123" and "a" give
                ' "123A". A control number made only of zeros leaves just the form number.
                .YearText = strCtrlNo.Trim.TrimStart("0"c) & strFrmNo.Trim.ToUpper

            End If


            .Address = ""
            ' With no Subtitle, ClassName is forced to "0" and the file name from field 0 is kept
            ' in Teachers(1). objImgFile is always set here, because a failure in the parsing
            ' block rethrows before this point.
            If .Subtitle.Trim = "" Then
                .ClassName = "0"
                .Teachers(1) = objImgFile.Name
            End If

            Dim sChar As String = ""

            ' Errors while storing answers are logged but not rethrown. StartDate is still
            ' stamped, and the sheet keeps whatever answers were stored before the failure.
            Try
                For iIdx As Short = 1 To Settings.MaxQuestionsPerForm
                    ' Mid past the end of strAnswers returns empty, so questions beyond the joined
                    ' answers are stored as a single space, the same as blank marks.
                    sChar = Mid(strAnswers, iIdx, 1).Trim
                    If sChar <> "" Then
                        .Subjects(iIdx) = sChar
                    Else
                        .Subjects(iIdx) = " "
                    End If
                Next iIdx
            Catch ex As Exception
                Call WriteSupportLog("AssignOMRBuffer error.." & ex.Message)
                Call LogMessage("OMRF:AssignOMRBuffer", ex, True)
            End Try

            .StartDate = Now

        End With

    End Sub

    ''' <summary>
    ''' Fills ExamDetails for session modules from a fixed-width record. The group number goes to
    ''' Coordinator, the student number to YearText, and answer i is the character at intStartPos +
    ''' i. Address, ClassName and the other identity fields are not touched here.
    ''' </summary>
    Public Sub AssignOMRBufferSession(ByVal strNCS As String, ByVal intStartPos As Int32, Optional ByVal blnScheme As Boolean = False)

        Dim iIdx As Int32
        Dim objSession As New ExamDatabase4
        Dim strGroupNo As String = ""

        ' The group is looked up only when SubGroupCellColumn is configured. The student's own
        ' sub-group is tried first, keyed by the eleven characters from 41; when that comes back
        ' blank, the session's group is used. With no setting, Coordinator is set to an empty
        ' string.
        If Settings.SubGroupCellColumn.Trim <> "" Then
            strGroupNo = objSession.GetStudSubGroup(ClassInfo.SSID, Mid(strNCS, 41, 11))
            If strGroupNo.Trim = "" Then strGroupNo = objSession.GetSessionGroup(ClassInfo.SSID)
            objSession = Nothing
        End If

        With ExamDetails
            .Coordinator = strGroupNo
            ' With blnScheme, six characters from 41 are taken as they are. Otherwise the two
            ' characters at 41 and the nine at 43 are trimmed separately and joined, so padding
            ' inside the field is dropped: "AB" and " 1234" with trailing spaces give "AB1234".
            If blnScheme Then
                .YearText = Mid(strNCS, 41, 6).Trim
            Else
                .YearText = Mid(strNCS, 41, 2).Trim & Mid(strNCS, 43, 9).Trim
            End If

            Dim iStartPos As Int32 = intStartPos
            For iIdx = 1 To Settings.MaxQuestionsPerForm
                ' Blank answers are stored as a single space, as in AssignOMRBuffer, so later
                ' IsBlank checks see the same form from both readers.
                If Mid(strNCS, iStartPos + iIdx, 1).Trim = "" Then
                    .Subjects(iIdx) = " "
                Else
                    .Subjects(iIdx) = Mid(strNCS, iStartPos + iIdx, 1).Trim
                End If
            Next iIdx

        End With

    End Sub

    ''' <summary>
    ''' Fills only Address and Subjects for survey sheets. Address becomes "R" when the three
    ''' characters from 19 read as 10. Answer i is the character at intStartPos + i, with blanks
    ''' stored as a single space. YearText and the other identity fields keep whatever an earlier
    ''' call left.
    ''' </summary>
    Public Sub AssignOMRBufferSurvey(ByVal pNCSData As String, ByVal intStartPos As Int32)

        Dim iIdx As Int32
        Dim iStartPos As Int32 = intStartPos

        With ExamDetails

            If Val(Mid(pNCSData, 19, 3)) = 10 Then
                .Address = "R"
            Else
                .Address = ""
            End If


            For iIdx = 1 To Settings.MaxQuestionsPerForm
                If Mid(pNCSData, iStartPos + iIdx, 1).Trim = "" Then
                    .Subjects(iIdx) = " "
                Else
                    .Subjects(iIdx) = Mid(pNCSData, iStartPos + iIdx, 1).Trim
                End If
            Next iIdx

        End With

    End Sub

    ''' <summary>
    ''' Fills ExamDetails from a fixed-width record with exactly 60 answers, whatever
    ''' MaxQuestionsPerForm says. Term takes nine characters from 41 untrimmed, ClassName takes
    ''' eight from 50, and answers run from position 58. Unlike AssignOMRBuffer and
    ''' AssignOMRBufferSession, a blank answer is stored here as an empty string. The Subjects array
    ''' must reach index 60.
    ''' </summary>
    Public Sub AssignOMRBufferTORRILIX(ByVal strNCS As String)

        With ExamDetails
            .Term = Mid(strNCS, 41, 9)
            .ClassName = Mid(strNCS, 50, 8)
            For iIdx As Short = 1 To 60
                .Subjects(iIdx) = ""
                If Mid(strNCS, iIdx + 57, 1).Trim <> "" Then
                    .Subjects(iIdx) = Mid(strNCS, iIdx + 57, 1) '-57= ProjectNo+IndexNo+8 Charecters for breathing
                End If
            Next
        End With


    End Sub

    ''' <summary>
    ''' Parses the record like the delimited AssignOMRBuffer, and also reads field index 65 as the
    ''' identity number. The record must therefore have at least 66 fields, or the parse fails and
    ''' the error is logged and rethrown before ExamDetails is touched.
    ''' </summary>
    Public Sub AssignOMRBufferTORRILIX(ByVal strNCS As String, ByVal iAnsStartPos As Int32, ByVal iAnsEndPos As Int32, Optional ByVal strDelim As String = ";")


        Dim objImgFile As FileInfo = Nothing

        Dim strMachineID As String = ""
        Dim strCtrlNo As String = ""
        Dim strAnswers As String = ""
        Dim strSplits() As String
        Dim strFrmNo As String = ""

        Dim strNRIC As String = ""

        Try

            strMachineID = strNCS.Split(strDelim)(0).ToString
            strCtrlNo = strNCS.Split(strDelim)(1).ToString
            strFrmNo = strNCS.Split(strDelim)(2).ToString

            strNRIC = strNCS.Split(strDelim)(65).ToString

            strSplits = Split(strNCS, strDelim, iAnsStartPos, CompareMethod.Text)(iAnsStartPos - 1).Split(strDelim)

            For iIdx As Integer = 0 To strSplits.Length
                If iIdx >= iAnsEndPos - iAnsStartPos Then Exit For
                strAnswers += strSplits.GetValue(iIdx).ToString
            Next

            objImgFile = New FileInfo(strMachineID)
        Catch exp As Exception
            Call LogMessage("OMRF:AssignOMRBufferTORRILIX", exp, True)

            Throw New Exception(exp.Message)
        End Try


        With ExamDetails
            If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then
                ExamDetails.Grade = Val(ExamDetails.Grade) + 1
                ExamDetails.YearText = ExamDetails.Grade
            Else
                ' Term is NRIC plus control number plus form number. ValidateDocTORRILIX checks
                ' and matches against this joined value.
                .Term = strNRIC.Trim + strCtrlNo + strFrmNo.Trim.ToUpper

                ' For example, an identity number " S1234 ", control number "0045" and form "b"
                ' give a Term and YearText of "S12340045B". The control number is joined untrimmed
                ' with its leading zeros; the plain delimited overload strips them.
                ExamDetails.YearText = .Term
                ' BatchText "N" is the flag that stops the fixed-width AssignOMRBuffer from
                ' stripping leading zeros. ValidateDoc also passes BatchText on to the student
                ' lookups.
                ExamDetails.BatchText = "N"
            End If


            .Address = ""
            ' As in AssignOMRBuffer, a blank Subtitle forces ClassName to "0" and keeps the image
            ' name from field 0.
            If .Subtitle.Trim = "" Then
                .ClassName = "0"
                .Teachers(1) = objImgFile.Name
            End If

            Dim sChar As String = ""

            Try
                For iIdx As Short = 1 To Settings.MaxQuestionsPerForm
                    sChar = Mid(strAnswers, iIdx, 1).Trim
                    If sChar <> "" Then
                        .Subjects(iIdx) = sChar
                    Else
                        .Subjects(iIdx) = " "
                    End If
                Next iIdx
            Catch ex As Exception
                Call WriteSupportLog("AssignOMRBuffer error.." & ex.Message)
                Call LogMessage("OMRF:AssignOMRBufferTORRILIX:", ex, True)
            End Try

            .StartDate = Now

        End With

    End Sub

    ''' <summary>
    ''' Stores the two page-image names from the 100-character path fields at 191 and 291.
    ''' GetImageFNameFromPath cuts each one down to the file name without its last four characters,
    ''' so "C:\scan\p0001.jpg" gives "p0001". A field with no backslash gives an empty name.
    ''' </summary>
    Public Sub AssigOMRFormPage(ByVal pNCSDATA As String)

        With ExamDetails
            .Teachers(1) = GetImageFNameFromPath(Mid(pNCSDATA, 191, 100)).Trim
            .Teachers(2) = GetImageFNameFromPath(Mid(pNCSDATA, 291, 100)).Trim
        End With

    End Sub

    ''' <summary>
    ''' Loads an answer key from a fixed-width record into Questions. The key for question i is the
    ''' character at pStartPos + i. ScoreA is 1 for a shaded key and 0 for a blank one, and Rows
    ''' becomes the last shaded question. For example, "AB C" after pStartPos gives keys A, B, empty
    ''' and C, with Rows 4. ValidateAnsKey then reports question 3 as not shaded and never looks
    ''' past question 4.
    ''' </summary>
    Public Sub AssignOMRAnsKey(ByVal pNCSDATA As String, ByVal pStartPos As Int32)

        Dim strAnswer As String = ""
        Dim iQnIdx As Int16
        With Questions
            .Subject = ""

            For iQnIdx = 1 To Settings.MaxQuestionsPerForm
                .Ids(iQnIdx) = iQnIdx
                strAnswer = Mid(pNCSDATA, pStartPos + iQnIdx, 1).Trim
                .LabelList(iQnIdx) = ""
                .ScoreA(iQnIdx) = 0
                If strAnswer <> "" Then
                    .LabelList(iQnIdx) = strAnswer
                    .ScoreA(iQnIdx) = 1
                End If
                .ScoreB(iQnIdx) = 0
                .ScoreC(iQnIdx) = 0
                .ScoreD(iQnIdx) = 0
            Next
            .Rows = GetQNShaded()
        End With

    End Sub

    ''' <summary>
    ''' Loads a 60-question key from the fixed-width record. Key i is at position 57 + i, the same
    ''' position AssignOMRBufferTORRILIX reads each sheet answer from. Subject is cleared, and Step
    ''' is set to the last shaded question through GetQNShadedTORRILIX.
    ''' </summary>
    Public Sub AssignOMRAnsKeyTORRILIX(ByVal pNCSData As String)
        Dim strAnswer As String = ""
        Dim iQnIdx As Int16
        With Questions
            .Subject = ""
            For iQnIdx = 1 To 60
                .LabelList(iQnIdx) = ""
                .Ids(iQnIdx) = iQnIdx
                strAnswer = Mid(pNCSData, 57 + iQnIdx, 1).Trim '-57= ProjectNo+IndexNo+8 Charecters for breathing 
                .LabelList(iQnIdx) = ""
                If strAnswer <> "" Then
                    .LabelList(iQnIdx) = strAnswer
                End If
                ' Every question gets ScoreA 2, blank or not. This key sets Step rather than Rows,
                ' and ValidateAnsKeyTORRILIX loops over Step.
                .ScoreA(iQnIdx) = 2
                .ScoreB(iQnIdx) = 0
                .ScoreC(iQnIdx) = 0
                .ScoreD(iQnIdx) = 0
            Next
            .Step = GetQNShadedTORRILIX()
        End With

    End Sub

    ''' <summary>
    ''' Scans questions 60 down to 1 and returns the first one with a non-blank key, which is the
    ''' highest shaded question. A key with nothing shaded returns 0, the default value of
    ''' iQnShaded. Questions above 60 are never looked at, even when MaxQuestionsPerForm is larger.
    ''' </summary>
    Private Function GetQNShadedTORRILIX() As Integer
        Dim iQnIdx As Integer : Dim iQnShaded As Integer
        With Questions
            For iQnIdx = 60 To 1 Step -1
                If Trim(.LabelList(iQnIdx)) <> "" Then
                    iQnShaded = iQnIdx
                    Exit For
                End If
            Next
            GetQNShadedTORRILIX = iQnShaded
        End With
    End Function

    ''' <summary>
    ''' Checks keys 1 to Step, so blank keys after the last shaded one are never reported. A blank
    ''' key gets a "Not Shaded" line and is not tested further. A shaded key gets a "Multiple
    ''' Shading" line when ContainsStarChar returns true for it. An empty return means the key
    ''' passed, and a Step of 0 always passes.
    ''' </summary>
    Public Function ValidateAnsKeyTORRILIX() As String
        Dim strMsg As String = ""
        Dim iQnIdx As Int32
        With Questions
            For iQnIdx = 1 To .Step
                If IsBlank(.LabelList(iQnIdx)) Then
                    strMsg &= "- Question " & iQnIdx & " Not Shaded" & vbNewLine
                Else
                    If ContainsStarChar(.LabelList(iQnIdx)) Then
                        strMsg &= "- Question " & iQnIdx & " has Multiple Shading [" & .LabelList(iQnIdx) & "]" & vbNewLine
                    End If
                End If
            Next iQnIdx
        End With
        Return strMsg
    End Function

    ''' <summary>
    ''' Loads a key from a delimited record, cutting out the answer span the same way as the
    ''' delimited AssignOMRBuffer. Rows and Step are then both set to the last shaded question among
    ''' the first 60. Questions.Remark gets the path from field 0, which SaveAnsKeyTORRILIX stores
    ''' as the key's image when ClassInfo.VersionString is set. Errors are logged and swallowed, so
    ''' Questions can be left partly filled.
    ''' </summary>
    Public Sub AssignOMRAnsKeyTORRILIX(ByVal pNCSDATA As String, ByVal iAnsStartPos As Int32, ByVal iAnsEndPos As Int32, ByVal strDelim As String)
        Dim strAnswer As String = ""
        Dim iQnIdx As Int32 = 1
        Dim strAnswers As String = ""

        Try
            Dim strSplits() As String = Split(pNCSDATA, strDelim, iAnsStartPos, CompareMethod.Text)(iAnsStartPos - 1).Split(strDelim)
            For iIdx As Integer = 0 To strSplits.Length
                If iIdx >= iAnsEndPos - iAnsStartPos Then Exit For
                strAnswers += strSplits.GetValue(iIdx).ToString
            Next

            With Questions
                .Subject = ""
                ' iSAIdx walks the characters of the joined answers, while iQnIdx numbers the
                ' questions and moves on only for characters that are kept. The two therefore stay
                ' equal unless a character equal to strDelim is skipped. A kept blank character
                ' gives an empty key with ScoreA 0, and a shaded one gives ScoreA 1.
                For iSAIdx As Int16 = 1 To Settings.MaxQuestionsPerForm
                    If strAnswers.Split(strDelim).Length > 0 Then
                        strAnswer = Mid(strAnswers, iSAIdx, 1).Trim
                        If strAnswer <> strDelim Then
                            .Ids(iQnIdx) = iQnIdx
                            .LabelList(iQnIdx) = ""
                            .ScoreA(iQnIdx) = 0
                            If strAnswer <> "" Then
                                .LabelList(iQnIdx) = strAnswer
                                .ScoreA(iQnIdx) = 1
                            End If
                            .ScoreB(iQnIdx) = 0
                            .ScoreC(iQnIdx) = 0
                            .ScoreD(iQnIdx) = 0
                            iQnIdx += 1
                        End If
                    End If
                Next
                ' GetQNShadedTORRILIX looks only at questions 1 to 60, so Rows and Step never
                ' exceed 60 here.
                .Rows = GetQNShadedTORRILIX()
                .Step = GetQNShadedTORRILIX()
                .Remark = pNCSDATA.Split(strDelim)(0).ToString.Trim
                ' A field that is not the path of an existing directory gets the import folder,
                ' passed through EnsureTrailingSlash, put in front of it. The result is the value
                ' DeleteAnsKeyImage later uses as a full path.
                If Not Directory.Exists(.Remark) Then .Remark = EnsureTrailingSlash(Settings.ImportPath.Trim) & .Remark
            End With
        Catch ex As Exception
            Call LogMessage("clsOMRForm: AssignOMRAnsKeyTORRILIX: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try
    End Sub


    ' Parameter
    ' pNCSData - STA data string
    Public Sub AssignOMRAnsKeySTA(ByVal pNCSData As String)
        ' Loads an STA key from a fixed-width record. The paper number is the character at 41 and
        ' goes to Code. Key i is the character at 71 + i, the same position AssignOMRBufferSTA
        ' reads sheet answers from. ScoreA is 1 for every question, blank or not, and Rows is the
        ' last shaded question. Errors are logged and swallowed.
        Dim strAnswer As String = ""
        Dim iQnIdx As Int16
        Try
            With Questions
                .Subject = ""
                .Code = Mid(pNCSData, 41, 1)
                For iQnIdx = 1 To Settings.MaxQuestionsPerForm
                    .LabelList(iQnIdx) = ""
                    .Ids(iQnIdx) = iQnIdx
                    strAnswer = Mid(pNCSData, 71 + iQnIdx, 1).Trim
                    .LabelList(iQnIdx) = ""
                    If strAnswer <> "" Then
                        .LabelList(iQnIdx) = strAnswer
                    End If
                    .ScoreA(iQnIdx) = 1
                    .ScoreB(iQnIdx) = 0
                    .ScoreC(iQnIdx) = 0
                    .ScoreD(iQnIdx) = 0
                Next
                .Rows = GetQNShaded()
            End With
        Catch ex As Exception
            Call LogMessage("clsOMRForm: AssignOMRAnsKeySTA: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Checks an STA key against the paper chosen on the form. The expected paper number is the
    ''' last character of PaperCombo's text, or "3" for "Others", which is the same rule
    ''' SaveAnsKeySTA uses when it stores the paper; a selection ending in "2" expects "2".
    ''' Questions 1 to Rows must each be shaded exactly once. If anything throws, the error is
    ''' logged and the function returns Nothing instead of a message.
    ''' </summary>
    Public Function ValidateAnsKeySTA(ByVal pFORM As AnswerKeyForm3) As String
        Dim strMsg As String = ""
        Dim strPaperNo As String = ""
        Dim iQnIdx As Int32
        Try
            If pFORM.PaperCombo.Text <> "Others" Then
                strPaperNo = Right(pFORM.PaperCombo.Text, 1)
            Else
                strPaperNo = "3"
            End If

            With Questions
                If .Code.Trim = "" Then
                    strMsg &= "- Paper Number Not Shaded" & vbNewLine
                Else
                    ' Code is compared with the selection as text, while PaperNoText gets its Val
                    ' to build the readable paper name for the message.
                    If .Code <> strPaperNo Then
                        strMsg &= "- Paper Number (" & PrintEngineInstance.PaperNoText(Val(.Code)) & ") Not Tally With Selection" & vbNewLine
                    End If
                End If

                ' Rows stops at the last shaded key, so trailing blank questions are never
                ' reported.
                For iQnIdx = 1 To .Rows
                    If IsBlank(.LabelList(iQnIdx)) Then
                        strMsg &= "- Question " & iQnIdx & " Not Shaded" & vbNewLine
                    Else
                        If ContainsStarChar(.LabelList(iQnIdx)) Then
                            strMsg &= "- Question " & iQnIdx & " Has Multiple Shading (" & .LabelList(iQnIdx) & ")" & vbNewLine
                        End If
                    End If

                Next
            End With

            Return strMsg

        Catch ex As Exception
            Call LogMessage("clsOMRForm: ValidateAnsKeySTA: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try


    End Function


    ''' <summary>
    ''' Fills ExamDetails from an STA fixed-width record. ExamCode is the paper number at 41. Note
    ''' is the employee number in the eight characters from 42. Remark is the twelve characters from
    ''' 50, kept untrimmed. ClassName is the ten characters from 62, and answer i is the character
    ''' at 71 + i. Blank answers are stored as empty strings. Remark stays untrimmed because
    ''' ValidateDocSTA treats its first and last characters apart from the ten between them.
    ''' </summary>
    Public Sub AssignOMRBufferSTA(ByVal strNCS As String)
        Try
            With ExamDetails
                .ExamCode = Mid(strNCS, 41, 1)
                .Note = Mid(strNCS, 42, 8).Trim
                .Remark = Mid(strNCS, 50, 12)
                .ClassName = Mid(strNCS, 62, 10)
                ' Only a value that trims to exactly eight "0" characters is cleared; any other
                ' value is kept as read.
                If .ClassName.Trim = "00000000" Then .ClassName = ""
                For iIdx As Short = 1 To Settings.MaxQuestionsPerForm
                    .Subjects(iIdx) = ""
                    If Mid(strNCS, iIdx + 71, 1).Trim <> "" Then
                        .Subjects(iIdx) = Mid(strNCS, iIdx + 71, 1)
                    End If
                Next
            End With
        Catch ex As Exception
            Call LogMessage("clsOMRForm: AssignOMRBufferSTA: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Checks an STA sheet in stages. First, the paper number must equal ClassInfo.Code, which
    ''' SaveAnsKeySTA sets; a mismatch gives only that one message. Next, at least one of the
    ''' employee number (Note) and the foreign number (Remark) must be shaded cleanly. Once those
    ''' pass, duplicates in the scan list and the database are checked, and, unless
    ''' BypassMultipleCheckBox is ticked, multiple shading of answers up to Questions.Pages. On an
    ''' exception it logs and returns Nothing.
    ''' </summary>
    Public Function ValidateDocSTA(ByVal pFORM As ScanForm6) As String
        Dim strMsg As String = ""
        Try
            With ExamDetails
                ' ExamCode is read with Val, so a blank or non-digit paper mark gives 0 and fails
                ' this test unless ClassInfo.Code is also 0.
                If Val(.ExamCode) = ClassInfo.Code Then
                    If IsBlank(.Note.Trim) And IsBlank(.Remark.Trim) Then
                        strMsg &= "- Employee No. and Foreign ID/Passport No. Not Shaded" & vbNewLine
                    Else
                        If .Note.Trim <> "" Then
                            If ContainsSpacePlain(.Note.Trim) Then
                                strMsg &= "- Employee No. Has Blank In Between Shading" & vbNewLine
                            Else
                                If ContainsStarChar(.Note.Trim) Then
                                    strMsg &= "- Employee No. Has Multiple Shading" & vbNewLine
                                End If
                            End If
                        End If
                        If .Remark.Trim <> "" Then
                            If ContainsStarChar(.Remark.Trim) Then
                                strMsg &= "- Foreign ID/Passport No. Has Multiple Shading" & vbNewLine
                            Else
                                ' Only the ten characters between the first and last are tested
                                ' for inner blanks, so padding before the last character is
                                ' allowed.
                                If ContainsSpacePlain(Mid(.Remark, 2, 10).Trim) Then
                                    strMsg &= "- Foreign ID/Passport No. Has Blank In Between Shading" & vbNewLine
                                End If
                            End If
                        End If
                        ' When both numbers pass, they are normalised in place. Remark becomes its
                        ' first character, the trimmed middle ten and its last character, so
                        ' "A12345" followed by five spaces and "B" is stored as "A12345B". The
                        ' duplicate checks below compare this normalised form.
                        If strMsg = "" Then
                            .Note = .Note.Trim
                            .Remark = (Left(.Remark, 1) & Mid(.Remark, 2, 10).Trim & Right(.Remark, 1)).Trim
                        End If
                    End If
                    If strMsg = "" Then
                        If .Note.Trim <> "" Then
                            ' The scan list keeps the employee number in each item's Text and the
                            ' foreign number in SubItems(1), the same places SaveRecordSTA reads
                            ' them from.
                            For iIdx As Integer = 0 To pFORM.ScanListView.Items.Count - 1
                                If pFORM.ScanListView.Items(iIdx).Text = .Note Then
                                    strMsg &= "- Employee No. Exist In Current Scanning Session" & vbNewLine
                                    Exit For
                                End If
                            Next
                            ' The list check and the database check both run, so a number that is
                            ' already saved and also in the list gives two lines.
                            If PrintEngineInstance.EmployeeNoExist(.Note) Then strMsg &= "- Employee No. Exist In Database" & vbNewLine
                        End If

                        If .Remark.Trim <> "" Then
                            For iIdx As Integer = 0 To pFORM.ScanListView.Items.Count - 1
                                If pFORM.ScanListView.Items(iIdx).SubItems(1).Text = .Remark Then
                                    strMsg &= "- Foreign No. Exist In Current Scanning Session" & vbNewLine
                                    Exit For
                                End If
                            Next
                            If PrintEngineInstance.ForeignNoExist(.Remark) Then strMsg &= "- Foreign No. Exist In Database" & vbNewLine
                        End If

                        Dim iQnNo As Integer
                        ' BypassMultipleCheckBox turns off only this answer check. Blank answers
                        ' are never reported for STA sheets.
                        If Not pFORM.BypassMultipleCheckBox.Checked Then
                            For iQnNo = 1 To Questions.Pages
                                If ContainsStarChar(.Subjects(iQnNo)) Then
                                    strMsg &= "- Question No. " & iQnNo & " Has Multiple Shading (" & .Subjects(iQnNo) & ")" & vbNewLine
                                End If
                            Next
                        End If
                    End If

                Else
                    strMsg &= "- Incorrect Paper No. Shaded" & vbNewLine
                End If

            End With

            Return strMsg
        Catch ex As Exception
            Call LogMessage("clsOMRForm: ValidateDocSTA: EXERROR: " & "1")
            Call LogMessage("", ex, True)
        End Try


    End Function

    ''' <summary>
    ''' Renames a scanned image inside Settings.ImagePath, always with ".jpg". The new name is
    ''' ClassInfo.Total as three digits, then the form number as eight digits, then the last two
    ''' characters of the old name. For example, Total 7, form "123" and an old name ending "01"
    ''' give "0070000012301". A blank name returns empty without touching any file. If the move
    ''' fails, the error is logged and the function returns Nothing.
    ''' </summary>
    Public Function RenameImageFNameSTA(ByVal pFNAME As String, ByVal pFORMNO As String) As String

        Dim objImgFile As New FileInfo(Settings.ImagePath & pFNAME & ".jpg")
        Dim strImageFName As String = ""

        Try
            If pFNAME.Trim <> "" Then
                strImageFName = Format(ClassInfo.Total, "000") & Format(Val(pFORMNO), "00000000") & Right(pFNAME, 2)
                objImgFile.MoveTo(Settings.ImagePath & strImageFName & ".jpg")
            End If
            objImgFile = Nothing
            Return strImageFName
        Catch ex As Exception
            Call LogMessage("clsOMRForm: RenameImageFNameSTA: EXERROR: " & "1")
            Call LogMessage("", ex, True)
        End Try

    End Function

    ''' <summary>
    ''' Sub-items: Text is the employee number, 1 the foreign number, 3 the form number, 4 onward
    ''' the answers, the two after them (MaxQuestionsPerForm + 4 and + 5) the page images, and the
    ''' next the scan date.
    ''' </summary>
    Public Sub SaveRecordSTA(ByVal pForm As ScanForm6)
        ' Each list row becomes one SCANDATA insert. The answers are joined with "|", a blank
        ' answer is written as a single space, and the trailing "|" is dropped, so answers A,
        ' blank, C give "A| |C". ClassInfo.Total is written as the SSID; RenameImageFNameSTA puts
        ' the same number at the front of image names. The list is cleared only after every row is
        ' inserted, and on a failure the Catch only logs, so every row stays in the list.
        Dim sSQL As String : Dim strResponses As String : Dim strFormImgs(2) As String
        With pForm
            Try
                Dim lvwData As System.Windows.Forms.ListView.ListViewItemCollection = .ScanListView.Items
                If lvwData.Count > 0 Then
                    For iRowIdx As Integer = 0 To lvwData.Count - 1
                        strResponses = ""
                        For iColIdx As Int32 = 1 To Settings.MaxQuestionsPerForm
                            If Trim(lvwData(iRowIdx).SubItems(iColIdx + 3).Text) = "" Then
                                strResponses = strResponses & " |"
                            Else
                                strResponses = strResponses & lvwData(iRowIdx).SubItems(iColIdx + 3).Text & "|"
                            End If
                        Next iColIdx
                        strResponses = Left(strResponses, Len(strResponses) - 1)

                        ' Both page images are moved from TempFolder to ImageFolder before the
                        ' insert, so the files have already moved even if the insert then fails.
                        For iFileCnt As Int16 = 1 To 2
                            strFormImgs(iFileCnt) = lvwData(iRowIdx).SubItems(iFileCnt + Settings.MaxQuestionsPerForm + 3).Text & ""
                            Call MoveImageFileToStoreFolder(strFormImgs(iFileCnt))
                        Next iFileCnt
                        ' Text values go through SqlText, so a quote inside them cannot end a '…'
                        ' literal. The scan date goes through SqlDate, so a "#" cannot end the #…#
                        ' date literal.
                        sSQL = "INSERT INTO SCANDATA " & _
                            "(SSID,EmployeeNo,ForeignNo,FormNo,Responses,FormPg1,FormPg2,DateScanned) VALUES (" & _
                            Val(ClassInfo.Total) & ",'" & _
                            SqlText(lvwData(iRowIdx).Text) & "','" & _
                            SqlText(lvwData(iRowIdx).SubItems(1).Text) & "'," & _
                            Val(lvwData(iRowIdx).SubItems(3).Text) & ",'" & _
                            SqlText(strResponses) & "','" & _
                            SqlText(strFormImgs(1)) & "','" & _
                            SqlText(strFormImgs(2)) & "',#" & _
                            SqlDate(lvwData(iRowIdx).SubItems(Settings.MaxQuestionsPerForm + 6).Text) & "#)"
                        MainDb.Execute(sSQL)
                    Next iRowIdx
                    lvwData.Clear()
                End If
                lvwData = Nothing
            Catch ex As Exception
                Call LogMessage("clsOMRForm:SaveRecordSTA: EXERROR: ")
                Call LogMessage("", ex, True)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Does the same as AssigOMRFormPage for STA records, whose page-image paths sit at 272 and
    ''' 372. Here each field is trimmed before the file name is taken.
    ''' </summary>
    Public Sub AssigOMRFormPageSTA(ByVal pNCSData As String)
        With ExamDetails
            .Teachers(1) = GetImageFNameFromPath(Mid(pNCSData, 272, 100).Trim)
            .Teachers(2) = GetImageFNameFromPath(Mid(pNCSData, 372, 100).Trim)
        End With

    End Sub

    ''' <summary>
    ''' Loads a key from a delimited record the same way as the delimited AssignOMRAnsKeyTORRILIX.
    ''' The difference is that only Rows is set, by GetQNShaded, which looks as far as
    ''' MaxQuestionsPerForm rather than 60. Questions.Remark gets the field-0 path for SaveAnsKey to
    ''' store. Errors are logged and swallowed.
    ''' </summary>
    Public Sub AssignOMRAnsKey(ByVal pNCSDATA As String, ByVal iAnsStartPos As Int32, ByVal iAnsEndPos As Int32, ByVal strDelim As String)

        Dim strAnswer As String = ""
        Dim iQnIdx As Int32 = 1

        Dim strAnswers As String = ""
        Try
            Dim strSplits() As String = Split(pNCSDATA, strDelim, iAnsStartPos, CompareMethod.Text)(iAnsStartPos - 1).Split(strDelim)
            For iIdx As Integer = 0 To strSplits.Length
                If iIdx >= iAnsEndPos - iAnsStartPos Then Exit For
                strAnswers += strSplits.GetValue(iIdx).ToString
            Next

            With Questions
                .Subject = ""

                For iSAIdx As Int16 = 1 To Settings.MaxQuestionsPerForm
                    If strAnswers.Split(strDelim).Length > 0 Then

                        strAnswer = Mid(strAnswers, iSAIdx, 1).Trim
                        If strAnswer <> strDelim Then

                            .Ids(iQnIdx) = iQnIdx
                            .LabelList(iQnIdx) = ""
                            .ScoreA(iQnIdx) = 0
                            If strAnswer <> "" Then
                                .LabelList(iQnIdx) = strAnswer
                                .ScoreA(iQnIdx) = 1
                            End If
                            .ScoreB(iQnIdx) = 0
                            .ScoreC(iQnIdx) = 0
                            .ScoreD(iQnIdx) = 0
                            iQnIdx += 1
                        End If

                    End If

                Next

                .Rows = GetQNShaded()
                .Remark = pNCSDATA.Split(strDelim)(0).ToString.Trim
                If Not Directory.Exists(.Remark) Then .Remark = EnsureTrailingSlash(Settings.ImportPath.Trim) & .Remark
            End With
        Catch ex As Exception
            Call LogMessage("clsOMRForm: AssignOMRAnsKey(4Arg): EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the stored answer key for session pSSID, the year from ClassInfo.SubjectCode and
    ''' the class type, writing one ANSWERKEY row per list item. The old rows are deleted only when
    ''' the list has items, so an empty list keeps the old key. The delete and the inserts are
    ''' separate Execute calls. A failure partway therefore leaves the old key gone with only the
    ''' earlier rows inserted, and the error is only logged.
    ''' </summary>
    Public Sub SaveAnsKey(ByVal pLVW As ListView, ByVal pSSID As Int32, ByVal pPROMPT As Boolean)
        Dim strStudNo As String
        Dim strSecID As String
        Dim strSecName As String
        Dim iQnNo As Int16
        Dim nCorrectScore As Single
        Dim nWrongScore As Single
        Dim nMultipleScore As Single
        Dim nBlankScore As Single
        Dim strAnskeyPg1Img As String
        Dim dtDate As Date = Now

        Try
            strAnskeyPg1Img = ""
            ' The key's image path from Questions.Remark is stored only when
            ' ClassInfo.VersionString is non-empty; otherwise FormPg1 is written empty.
            If Len(ClassInfo.VersionString) > 0 Then strAnskeyPg1Img = Questions.Remark

            Dim lvwData As System.Windows.Forms.ListView.ListViewItemCollection = pLVW.Items
            If lvwData.Count > 0 Then
                ' Attached key images are deleted when the new key has a blank Subject. They are
                ' looked up in the old rows, so this runs before those rows are deleted.
                If Questions.Subject IsNot Nothing Then
                    If Questions.Subject.Trim = "" Then
                        Call DeleteAnsKeyImage(pSSID, ClassInfo.ClassType, ClassInfo.LevelCode, ClassInfo.StdSuffix) 'Delete AnsKey Attachment
                    End If
                End If
                Dim strSQL As String
                strSQL = "DELETE * FROM ANSWERKEY WHERE " & _
                    "SSID = " & pSSID & " AND " & _
                    "Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' "
                ' Class types "C" and "S" also narrow the delete to the current level and class,
                ' matching the rows that the inserts below recreate.
                If ClassInfo.ClassType = "C" Or ClassInfo.ClassType = "S" Then
                    strSQL &= "AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "'"
                End If
                MainDb.Execute(strSQL)
            End If

            For iIdx As Short = 0 To lvwData.Count - 1
                strSecName = ""
                ' Item Text goes through Val, so "007" is stored in SECID as "7" and non-numeric
                ' text as "0". SubItems 1 to 3 fill SECName, QuestionNo and Answer, and SubItems 4
                ' to 7 fill the four scores.
                strStudNo = Val(lvwData(iIdx).Text)
                strSecID = lvwData(iIdx).SubItems(1).Text
                iQnNo = Val(lvwData(iIdx).SubItems(2).Text)
                strSecName = lvwData(iIdx).SubItems(3).Text
                ' Score text is converted to Single implicitly, so non-numeric text throws and the
                ' save stops at that row.
                nCorrectScore = lvwData(iIdx).SubItems(4).Text
                nWrongScore = lvwData(iIdx).SubItems(5).Text
                nMultipleScore = lvwData(iIdx).SubItems(6).Text
                nBlankScore = lvwData(iIdx).SubItems(7).Text

                ' DateScanned is written with the invariant culture, so the month-first #…#
                ' literal does not depend on the machine's regional settings. Every row shares the
                ' single time taken when the method started.
                MainDb.Execute("INSERT INTO ANSWERKEY " & _
                                    "(SECID,SECName,SSID,ClassType,Yr,StudLevel,StudClass,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,DateScanned,FormPg1) VALUES ('" & _
                                    SqlText(strStudNo) & "','" & SqlText(strSecID) & "'," & pSSID & ",'" & _
                                    SqlText(ClassInfo.ClassType) & "'," & _
                                    Val(ClassInfo.SubjectCode) & ",'" & _
                                    SqlText(ClassInfo.LevelCode) & "','" & _
                                    SqlText(ClassInfo.StdSuffix) & "'," & _
                                    iQnNo & ",'" & SqlText(strSecName) & "'," & nCorrectScore & "," & nWrongScore & "," & nMultipleScore & "," & _
                                    nBlankScore & ",#" & _
                                    dtDate.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#,'" & SqlText(strAnskeyPg1Img) & "')")
            Next
            If pPROMPT Then
                MessageBox.Show(" Answer Key Saved.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Call LogMessage("MB:-OMRF:SaveA:  A saved")
            End If
            lvwData = Nothing
        Catch ex As Exception
            Call LogMessage("clsOMRForm: SaveAnsKey: EXERROR: ")
            Call LogMessage("", ex, True)

        End Try


    End Sub

    ''' <summary>
    ''' Replaces the stored key for the current session and then stores pPASSMARK in TSESSION. List
    ''' Text is the question number, SubItems(1) is the answer, and SubItems 2 to 5 are the scores.
    ''' When the list is empty, nothing is deleted, inserted or updated.
    ''' </summary>
    Public Sub SaveAnsKeyTORRILIX(ByVal pLVW As System.Windows.Forms.ListView, ByVal pPASSMARK As Int32, ByVal pPrompt As Boolean)
        Try
            Dim strStudNo As String
            Dim iQnNo As Int16
            Dim nCorrectScore As Single
            Dim nWrongScore As Single
            Dim nMultipleScore As Single
            Dim nBlankScore As Single
            Dim strAnskeyPg1Img As String = ""
            If Len(ClassInfo.VersionString) > 0 Then strAnskeyPg1Img = Questions.Remark

            Dim lvwData As System.Windows.Forms.ListView.ListViewItemCollection = pLVW.Items

            If lvwData.Count > 0 Then
                ' The delete matches on SSID alone, so it removes every key row of the session,
                ' whatever year or class it was saved under.
                MainDb.Execute("DELETE * FROM ANSWERKEY WHERE SSID = " & ClassInfo.SSID)

                For iIdx As Short = 0 To lvwData.Count - 1
                    strStudNo = ""
                    iQnNo = Val(lvwData(iIdx).Text)
                    strStudNo = lvwData(iIdx).SubItems(1).Text
                    nCorrectScore = lvwData(iIdx).SubItems(2).Text
                    nWrongScore = lvwData(iIdx).SubItems(3).Text
                    nMultipleScore = lvwData(iIdx).SubItems(4).Text
                    nBlankScore = lvwData(iIdx).SubItems(5).Text

                    MainDb.Execute("INSERT INTO ANSWERKEY " & _
                                        "(SSID,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore,FormPg1) VALUES (" & _
                                        ClassInfo.SSID & "," & iQnNo & ",'" & SqlText(strStudNo) & "'," & nCorrectScore & "," & nWrongScore & "," & nMultipleScore & "," & nBlankScore & ",'" & SqlText(strAnskeyPg1Img) & "')")
                Next
                MainDb.Execute("UPDATE TSESSION SET PassMark = " & pPASSMARK & " WHERE SSID = " & ClassInfo.SSID)

                If pPrompt Then
                    MessageBox.Show(" Answer Key Saved.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Call LogMessage("MB:-OMRF:SaveAnsKeyTORRILIX: A saved")
                End If

            End If

            lvwData = Nothing
        Catch ex As Exception
            Call LogMessage("clsOMRForm: SaveAnsKeyTORRILIX: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Stores the STA key like SaveAnsKeyTORRILIX, but without an image column, and then records
    ''' the paper number in TSESSION. The paper number is the last character of PaperCombo read with
    ''' Val, or 3 for "Others". A selection that does not end in a digit gives 0.
    ''' </summary>
    Public Sub SaveAnsKeySTA(ByVal pFORM As AnswerKeyForm3, ByVal pPrompt As Boolean)
        Try
            Dim strStudNo As String
            Dim iQnNo As Int16
            Dim nCorrectScore As Single
            Dim nWrongScore As Single
            Dim nMultipleScore As Single
            Dim nBlankScore As Single
            Dim iPaperNo As Int16

            If pFORM.PaperCombo.Text <> "Others" Then
                iPaperNo = Val(Right(pFORM.PaperCombo.Text, 1))
            Else
                iPaperNo = 3
            End If
            Dim lvwData As System.Windows.Forms.ListView.ListViewItemCollection = pFORM.AnswerList.Items
            If lvwData.Count > 0 Then
                MainDb.Execute("DELETE * FROM ANSWERKEY WHERE SSID = " & ClassInfo.SSID)
                For iIdx As Short = 0 To lvwData.Count - 1
                    strStudNo = ""
                    iQnNo = Val(lvwData(iIdx).Text)
                    strStudNo = lvwData(iIdx).SubItems(1).Text
                    nCorrectScore = lvwData(iIdx).SubItems(2).Text
                    nWrongScore = lvwData(iIdx).SubItems(3).Text
                    nMultipleScore = lvwData(iIdx).SubItems(4).Text
                    nBlankScore = lvwData(iIdx).SubItems(5).Text
                    MainDb.Execute("INSERT INTO ANSWERKEY " & _
                        "(SSID,QuestionNo,Answer,CorrectScore,WrongScore,MultipleScore,BlankScore) VALUES (" & _
                        ClassInfo.SSID & "," & _
                        iQnNo & ",'" & _
                        SqlText(strStudNo) & "'," & _
                        nCorrectScore & "," & _
                        nWrongScore & "," & _
                        nMultipleScore & "," & _
                        nBlankScore & ")")
                Next
                ' ClassInfo.Code is updated too, because ValidateDocSTA compares each sheet's
                ' paper number against it.
                MainDb.Execute("UPDATE TSESSION SET PaperNo = " & iPaperNo & " WHERE SSID = " & ClassInfo.SSID)
                ClassInfo.Code = iPaperNo
                If pPrompt Then
                    MessageBox.Show(" Answer Key Saved.", "Answer Key Setup", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Call LogMessage("MB: clsOMRForm: SaveAnskeySTA:function: Answer Key Saved")
                End If
            End If
            lvwData = Nothing
        Catch ex As Exception
            Call LogMessage("clsOMRForm: SaveAnsKeySTA: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try
    End Sub


    ''' <summary>
    ''' Writes every row of the scan list to SCANFORM. For each row it builds the response string,
    ''' moves the page images into ImageFolder, optionally deletes the student's earlier scan and
    ''' its images, and then inserts the row. In the columns, Text is the group number, SubItems(1)
    ''' the student number, SubItems(3) the form number, SubItems 4 to MaxQuestionsPerForm + 3 the
    ''' answers, and the last column the scan time and date.
    ''' </summary>
    Public Sub SaveRecord(ByVal pFORM As ScanForm)

        Dim sSQL As String : Dim strResponses As String : Dim strFormNo As String : Dim strStudNo As String
        ' StudentNoType is the first character of the key combo's text. For class type "V" with
        ' SkipCheckBox ticked, it is replaced by "-".
        Dim strClear As String = Left(pFORM.KeyComboBox.Text, 1)
        Dim strFormPgs(2) As String
        Dim strScanDate As String
        Dim blnDupCheck As Boolean = False
        Dim strGroupNo As String = ""
        Dim strSNo As String = ""
        Dim strImgYrSec As String = ""
        Dim strImgAcadYrSec As String = ""
        Dim blnYrSec As Boolean = True
        Dim iSaved As Integer = 0
        Try
            ' YearKeyField picks the column that identifies the year in the duplicate delete. It
            ' is either AcademicYr, compared as quoted text taken from ClassInfo.Room, or Yr,
            ' compared as a number taken from ClassInfo.SubjectCode.
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strImgYrSec = "AcademicYr"
                strImgAcadYrSec = ClassInfo.Room.Trim
                blnYrSec = False
            Else
                strImgYrSec = "Yr"
                strImgAcadYrSec = ClassInfo.SubjectCode.Trim
            End If


            Dim lvwData As System.Windows.Forms.ListView.ListViewItemCollection = pFORM.ScanListView.Items


            If lvwData.Count > 0 Then

                For iRowIdx As Integer = 0 To lvwData.Count - 1
                    strResponses = ""

                    strGroupNo = lvwData(iRowIdx).Text
                    strStudNo = lvwData(iRowIdx).SubItems(1).Text
                    If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then
                        strSNo = lvwData(iRowIdx).SubItems(1).Text
                    End If
                    strFormNo = lvwData(iRowIdx).SubItems(3).Text

                    ' The last column holds the time in its first eight characters and the date
                    ' from the tenth character on. The date goes through FormatDateText, the time
                    ' is appended after a space, and SqlDate removes any "#" before the text goes
                    ' between # marks.
                    strScanDate = SqlDate(FormatDateText(Mid(lvwData(iRowIdx).SubItems(pFORM.ScanListView.Columns.Count - 1).Text, 10).Trim) & " " & Left(lvwData(iRowIdx).SubItems(pFORM.ScanListView.Columns.Count - 1).Text, 8).Trim)
                    For iColIdx As Int32 = 1 To Settings.MaxQuestionsPerForm
                        If lvwData(iRowIdx).SubItems(iColIdx + 3).Text.Trim = "" Then
                            strResponses = strResponses & " |"
                        Else
                            strResponses = strResponses & lvwData(iRowIdx).SubItems(iColIdx + 3).Text & "|"
                        End If
                    Next iColIdx
                    strResponses = Left(strResponses, Len(strResponses) - 1)

                    ' Page i's image name is read from column offset + i, where the offset is what
                    ' ScanControl.setColIdxOffSet returns for 123. A row with too few sub-items
                    ' stops the loop and leaves the later pages empty.
                    Dim iSubCol As Int32 = ScanControl.setColIdxOffSet(123)


                    For iFileCnt As Int16 = 1 To 2
                        strFormPgs(iFileCnt) = ""

                        If lvwData(iRowIdx).SubItems.Count > iFileCnt + iSubCol Then

                            If lvwData(iRowIdx).SubItems(iFileCnt + iSubCol).Text.Trim <> "" Then
                                strFormPgs(iFileCnt) = lvwData(iRowIdx).SubItems(iFileCnt + iSubCol).Text
                            End If

                            ' MoveImageFileToStoreFolder ignores an empty name, so a page with no
                            ' image moves nothing.
                            Call MoveImageFileToStoreFolder(strFormPgs(iFileCnt))
                        Else
                            Exit For
                        End If

                    Next iFileCnt

                    ' Only class types "C" and "V" replace an earlier scan, and for "V" ticking
                    ' SkipCheckBox turns the replacement off. Other class types insert without
                    ' deleting anything.
                    If ClassInfo.ClassType = "C" Then
                        blnDupCheck = True
                    ElseIf ClassInfo.ClassType = "V" Then
                        If Not pFORM.SkipCheckBox.Checked Then
                            blnDupCheck = True
                        Else
                            strClear = "-"
                        End If
                    End If

                    If blnDupCheck Then


                        ' Images are deleted before the rows because DeleteImages and
                        ' DeleteImagesSession find the file names in the very rows this step
                        ' removes. The current row's own page names are passed so those files
                        ' stay.
                        If Settings.ModuleType.Trim = "Session" Then
                            DeleteImagesSession(strStudNo, strFormPgs)
                            If Settings.OperatedByYear Then
                                ' For example, Yr with SubjectCode "3" gives "Yr = 3", and
                                ' AcademicYr with Room "A1" gives "AcademicYr = 'A1'". Without
                                ' OperatedByYear, the year is left out of the match.
                                MainDb.Execute("DELETE FROM SCANFORM WHERE " & strImgYrSec & " = " & IIf(blnYrSec, Val(strImgAcadYrSec), "'" & SqlText(strImgAcadYrSec) & "'") & " " & _
                                            "AND SSID = " & ClassInfo.SSID & " " & _
                                            "AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' " & _
                                            "AND StudentNo = '" & SqlText(strStudNo) & "'")
                            Else
                                MainDb.Execute("DELETE FROM SCANFORM WHERE SSID = " & ClassInfo.SSID & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND StudentNo = '" & SqlText(strStudNo) & "'")

                            End If
                        Else
                            DeleteImages(strStudNo, strFormPgs)
                            MainDb.Execute("DELETE FROM SCANFORM WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "' " & _
                                   "AND SSID = " & ClassInfo.SSID & " AND StudentNo = '" & SqlText(strStudNo) & "'")
                        End If

                    End If


                    ' RecSourceRef is always written empty. SNo is Val of the student number only
                    ' for class type "V" with Priority above 0; otherwise strSNo stays empty and
                    ' Val gives 0.
                    sSQL = "INSERT INTO SCANFORM " & _
                            "(Yr,SSID,StudentNo,StudLevel,StudClass,StudentNoType,ClassType,Responses,FormPg1,FormPg2,FormNo,RecSourceRef,DateScanned,AcademicYr,GroupNo,SNo) VALUES (" & _
                            Val(ClassInfo.SubjectCode) & "," & _
                            Val(ClassInfo.SSID) & ",'" & _
                            SqlText(strStudNo) & "','" & _
                            SqlText(ClassInfo.LevelCode) & "','" & _
                            SqlText(ClassInfo.StdSuffix) & "','" & _
                            SqlText(strClear) & "','" & _
                            SqlText(ClassInfo.ClassType) & "','" & _
                            SqlText(strResponses) & "','" & _
                            SqlText(strFormPgs(1)) & "','" & _
                            SqlText(strFormPgs(2)) & "'," & _
                            Val(strFormNo) & ",'',#" & _
                            strScanDate & "#,'" & _
                            SqlText(ClassInfo.Room) & "','" & _
                            SqlText(strGroupNo) & "'," & _
                            Val(strSNo) & ")"

                    MainDb.Execute(sSQL)
                    iSaved += 1

                Next iRowIdx
                ' The list is cleared only after every row is inserted. If an exception happens
                ' partway, the rows already inserted leave the list and the rest stay for another
                ' save.
                lvwData.Clear()
                ' IsFirstRun is set back to True and the key combo is enabled again only after a
                ' full save succeeds.
                IsFirstRun = True
                pFORM.KeyComboBox.Enabled = True
            End If
            lvwData = Nothing

        Catch ex As Exception
            Call LogMessage("clsOMRForm: SaveRecord(frmScan): ExERROR: ")
            Call LogMessage("", ex, True)
            MsgBox("Data Store Error")
            ' Inserts follow list order, so the first iSaved items are exactly the rows already
            ' stored. Removing index 0 that many times drops them and leaves the unsaved rows for
            ' a retry.
            For iRowIdx As Integer = 1 To iSaved
                pFORM.ScanListView.Items.RemoveAt(0)
            Next
        End Try

    End Sub

    ''' <summary>
    ''' Grid counterpart of SaveRecord, with the same replacement rules. The number of answer
    ''' columns is Questions.Pages, or ClassInfo.Priority when Pages is 0. The response string is
    ''' padded with blank fields up to MaxQuestionsPerForm, so every stored row has the same field
    ''' count.
    ''' </summary>
    Public Sub SaveRecord1(ByVal pFORM As ScanForm3)

        Dim sSQL As String : Dim strResponses As String : Dim strFormNo As String : Dim strStudNo As String
        Dim strClear As String = Left(pFORM.KeyComboBox.Text, 1)
        Dim strFormPgs(2) As String
        Dim strScanDate As String
        Dim blnDupCheck As Boolean = False
        Dim strGroupNo As String = ""
        Dim strSNo As String = ""
        Dim iTotCount As Int32 = Questions.Pages
        If iTotCount = 0 Then iTotCount = ClassInfo.Priority
        Dim iSubc As Int32 = iTotCount + 6
        Dim strImgYrSec As String = ""
        Dim strImgAcadYrSec As String = ""
        Dim blnYrSec As Boolean = True
        Dim iSaved As Integer = 0
        Try
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strImgYrSec = "AcademicYr"
                strImgAcadYrSec = ClassInfo.Room.Trim
                blnYrSec = False
            Else
                strImgYrSec = "Yr"
                strImgAcadYrSec = ClassInfo.SubjectCode.Trim
            End If

            Dim lvwData As System.Windows.Forms.DataGridView = pFORM.ScanGrid


            If lvwData.Rows.Count > 0 Then

                For iRowIdx As Integer = 0 To lvwData.Rows.Count - 1
                    strResponses = ""

                    ' Grid columns follow SaveRecord's list layout: column 0 is the group number,
                    ' 1 the student number and 3 the form number, with answers from column 4.
                    strGroupNo = lvwData(0, iRowIdx).Value
                    strStudNo = lvwData(1, iRowIdx).Value
                    If ClassInfo.ClassType = "V" And ClassInfo.Priority > 0 Then
                        strSNo = lvwData(1, iRowIdx).Value
                    End If
                    strFormNo = lvwData(3, iRowIdx).Value

                    strScanDate = SqlDate(FormatDateText(Mid(lvwData(pFORM.ScanGrid.Columns.Count - 1, iRowIdx).Value, 10).Trim) & " " & Left(lvwData(pFORM.ScanGrid.Columns.Count - 1, iRowIdx).Value, 8).Trim)
                    ' For example, with MaxQuestionsPerForm 5 and three answer columns holding A,
                    ' B and blank, the two loops give "A|B| | | |". Dropping the last "|" stores
                    ' "A|B| | | ".
                    For iColIdx As Int32 = 1 To iTotCount
                        If lvwData(iColIdx + 3, iRowIdx).Value.trim = "" Then
                            strResponses = strResponses & " |"
                        Else
                            strResponses += lvwData(iColIdx + 3, iRowIdx).Value & "|"
                        End If
                    Next iColIdx
                    For iColIdx As Int32 = iTotCount + 1 To Settings.MaxQuestionsPerForm
                        strResponses = strResponses & " |"

                    Next

                    strResponses = Left(strResponses, Len(strResponses) - 1)
                    ' The image columns follow the answers, so their offset is taken for iTotCount
                    ' + 3 rather than for a fixed count.
                    Dim iSubCol As Int32 = ScanControl.setColIdxOffSet(iTotCount + 3)

                    For iFileCnt As Int16 = 1 To 2
                        strFormPgs(iFileCnt) = ""
                        If lvwData(iFileCnt + iSubCol, iRowIdx).Value.Trim <> "" Then
                            strFormPgs(iFileCnt) = lvwData(iFileCnt + iSubCol, iRowIdx).Value
                        End If
                        Call MoveImageFileToStoreFolder(strFormPgs(iFileCnt))
                    Next iFileCnt

                    ' The same replacement rules as SaveRecord apply: "C" always replaces, "V"
                    ' replaces unless SkipCheckBox is ticked, and other types never do.
                    If ClassInfo.ClassType = "C" Then
                        blnDupCheck = True
                    ElseIf ClassInfo.ClassType = "V" Then
                        If Not pFORM.SkipCheckBox.Checked Then
                            blnDupCheck = True
                        Else
                            strClear = "-"
                        End If
                    End If

                    If blnDupCheck Then


                        If Settings.ModuleType.Trim = "Session" Then
                            DeleteImagesSession(strStudNo, strFormPgs)
                            If Settings.OperatedByYear Then
                                MainDb.Execute("DELETE FROM SCANFORM WHERE " & strImgYrSec & " = " & IIf(blnYrSec, Val(strImgAcadYrSec), "'" & SqlText(strImgAcadYrSec) & "'") & " " & _
                                            "AND SSID = " & ClassInfo.SSID & " " & _
                                            "AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' " & _
                                            "AND StudentNo = '" & SqlText(strStudNo) & "'")
                            Else
                                MainDb.Execute("DELETE FROM SCANFORM WHERE SSID = " & ClassInfo.SSID & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND StudentNo = '" & SqlText(strStudNo) & "'")

                            End If
                        Else
                            DeleteImages(strStudNo, strFormPgs)
                            MainDb.Execute("DELETE FROM SCANFORM WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "' " & _
                                   "AND SSID = " & ClassInfo.SSID & " AND StudentNo = '" & SqlText(strStudNo) & "'")
                        End If

                    End If

                    sSQL = "INSERT INTO SCANFORM " & _
                            "(Yr,SSID,StudentNo,StudLevel,StudClass,StudentNoType,ClassType,Responses,FormPg1,FormPg2,FormNo,RecSourceRef,DateScanned,AcademicYr,GroupNo,SNo) VALUES (" & _
                            Val(ClassInfo.SubjectCode) & "," & _
                            Val(ClassInfo.SSID) & ",'" & _
                            SqlText(strStudNo) & "','" & _
                            SqlText(ClassInfo.LevelCode) & "','" & _
                            SqlText(ClassInfo.StdSuffix) & "','" & _
                            SqlText(strClear) & "','" & _
                            SqlText(ClassInfo.ClassType) & "','" & _
                            SqlText(strResponses) & "','" & _
                            SqlText(strFormPgs(1)) & "','" & _
                            SqlText(strFormPgs(2)) & "'," & _
                            Val(strFormNo) & ",'',#" & _
                            strScanDate & "#,'" & _
                            SqlText(ClassInfo.Room) & "','" & _
                            SqlText(strGroupNo) & "'," & _
                            Val(strSNo) & ")"

                    MainDb.Execute(sSQL)
                    iSaved += 1

                Next iRowIdx
                lvwData.Rows.Clear()
                IsFirstRun = True
                pFORM.KeyComboBox.Enabled = True
            End If
            lvwData = Nothing

        Catch ex As Exception
            ' The user sees only a generic message. The details go to the log. Rows already
            ' saved leave the grid; the rest stay for another save.
            MsgBox("Data Store Error")
            Call LogMessage("clsOMRForm: SaveRecord1(frmScanPro): Data Store Error: Ex Error: ")
            Call LogMessage("", ex, True)
            For iRowIdx As Integer = 1 To iSaved
                pFORM.ScanGrid.Rows.RemoveAt(0)
            Next
        End Try

    End Sub

    'Sub procedure to save the OMR Scan into the Database
    Public Sub SaveRecord(ByVal pForm As ScanSurveyForm)
        ' Writes each survey row to SCANFORM with no duplicate check. Item Text is the respondent
        ' number, written both as StudentNo and as SNo, with StudentNoType "I". The answers are
        ' SubItems 1 to MaxQuestionsPerForm. The scan date sits at the column offset returned for
        ' 123, and the two images follow the offset returned for 120.
        Dim sSQL As String
        Dim strResponses As String
        Dim strStudNo As String
        Dim strScanDate As String
        Dim iTotCount As Int16 = 0
        Dim strSNo() As String = New String(4) {}
        Dim strFormImgs(2) As String
        Try
            ' ScannerType is 1 for the two scanner models named here and 0 for any other model.
            If Settings.ScannerModel = "iNSIGHT 20" Then
                iTotCount = 1
            End If
            If Settings.ScannerModel = "iNSIGHT 4ES" Then
                iTotCount = 1
            End If
            Dim lvwData As System.Windows.Forms.ListView.ListViewItemCollection = pForm.ScanListView.Items
            If lvwData.Count > 0 Then

                For iRowIdx As Integer = 0 To lvwData.Count - 1
                    'Responses
                    strResponses = ""

                    strStudNo = lvwData(iRowIdx).Text
                    strSNo(0) = 0

                    Dim iSubc As Int32 = ScanControl.setColIdxOffSet(123)

                    strScanDate = SqlDate(FormatDateText(Mid(lvwData(iRowIdx).SubItems(iSubc).Text, 10).Trim) & " " & Left(lvwData(iRowIdx).SubItems(iSubc).Text, 8).Trim)

                    For iColIdx As Int32 = 1 To Settings.MaxQuestionsPerForm
                        If lvwData(iRowIdx).SubItems(iColIdx).Text.Trim = "" Then
                            strResponses = strResponses & " |"
                        Else
                            strResponses = strResponses & lvwData(iRowIdx).SubItems(iColIdx).Text & "|"
                        End If
                    Next iColIdx

                    strResponses = Left(strResponses, Len(strResponses) - 1)

                    iSubc = ScanControl.setColIdxOffSet(120)
                    For iIdx As Int16 = 1 To 2

                        strFormImgs(iIdx) = ""
                        If lvwData(iRowIdx).SubItems(iIdx + iSubc).Text.Trim <> "" Then
                            strFormImgs(iIdx) = lvwData(iRowIdx).SubItems(iIdx + iSubc).Text.Trim
                            'Move Image File to Storage Folder
                            MoveImageFileToStoreFolder(strFormImgs(iIdx))
                        End If
                    Next iIdx
                    sSQL = "INSERT INTO SCANFORM " & _
                    "(Yr,ClassType,SSID,StudentNo,Responses,FormPg1,FormPg2,ScannerType,DateScanned,StudentNoType,SNo) VALUES (" & _
                    Val(ClassInfo.SubjectCode) & ",'" & _
                    SqlText(ClassInfo.ClassType) & "'," & _
                    Val(ClassInfo.SSID) & ",'" & _
                    SqlText(strStudNo) & "','" & _
                    SqlText(strResponses) & "','" & _
                    SqlText(strFormImgs(1)) & "','" & _
                    SqlText(strFormImgs(2)) & "'," & _
                    iTotCount & ",#" & _
                    strScanDate & "#,'I','" & _
                    SqlText(strStudNo) & "')"

                    MainDb.Execute(sSQL)
                Next iRowIdx
                lvwData.Clear()
                ' As in SaveRecord, the list is cleared and IsFirstRun reset only after every row
                ' is inserted. On a failure, the Catch only logs.
                IsFirstRun = True
            End If

            lvwData = Nothing
        Catch ex As Exception
            Call LogMessage("clsOMRform: Saverecord(frmScanSurvey): EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Writes each row to SCANDATA. Text is the identity number, SubItems(1) the form number, and
    ''' SubItems 2 to 61 the 60 answers. DateScanned is the time of saving, not a time read from the
    ''' row, formatted month first with the invariant culture. Image columns follow the offset
    ''' returned for 121, and a row too short for a page stops the image loop.
    ''' </summary>
    Public Sub SaveRecordTORRILIX(ByVal pForm As ScanForm2)

        Try
            Dim sSQL As String
            Dim strResponses As String
            Dim strNRIC As String
            Dim strFormNo As String
            Dim strFormImgs(2) As String

            Dim lvwData As System.Windows.Forms.ListView.ListViewItemCollection = pForm.ScanListView.Items
            If lvwData.Count > 0 Then

                For iRowIdx As Integer = 0 To lvwData.Count - 1
                    'Responses
                    strResponses = ""
                    strNRIC = lvwData(iRowIdx).Text
                    strFormNo = lvwData(iRowIdx).SubItems(1).Text

                    Dim setColIdxOffSet As Int32
                    For iColIdx As Int32 = 1 To 60
                        If Trim(lvwData(iRowIdx).SubItems(iColIdx + 1).Text) = "" Then
                            strResponses = strResponses & " |"
                        Else
                            strResponses = strResponses & lvwData(iRowIdx).SubItems(iColIdx + 1).Text & "|"
                        End If

                    Next iColIdx

                    strResponses = Left(strResponses, Len(strResponses) - 1)
                    setColIdxOffSet = ScanControl.setColIdxOffSet(121)
                    For iFileCnt As Int16 = 1 To 2
                        strFormImgs(iFileCnt) = ""
                        If lvwData(iRowIdx).SubItems.Count > iFileCnt + setColIdxOffSet Then
                            If lvwData(iRowIdx).SubItems(iFileCnt + setColIdxOffSet).Text.Trim <> "" Then
                                strFormImgs(iFileCnt) = lvwData(iRowIdx).SubItems(iFileCnt + setColIdxOffSet).Text
                            End If
                            Call MoveImageFileToStoreFolder(strFormImgs(iFileCnt))
                        Else
                            Exit For
                        End If

                    Next iFileCnt
                    sSQL = "INSERT INTO SCANDATA " & _
                           "(SSID,NRIC,FormNo,Responses,DateScanned,FormPg1,FormPg2) VALUES (" & _
                           Val(ClassInfo.SSID) & ",'" & _
                           SqlText(strNRIC) & "'," & _
                           Val(strFormNo) & ",'" & _
                           SqlText(strResponses) & "',#" & _
                           Now.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#,'" & _
                           SqlText(strFormImgs(1)) & "','" & _
                          SqlText(strFormImgs(2)) & "')"

                    MainDb.Execute(sSQL)
                Next iRowIdx
                lvwData.Clear()
            End If
            lvwData = Nothing

        Catch ex As Exception
            Call LogMessage("clsOMRform: SaveRecordTORRILIX: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Writes each row to SCANDATA. Text is SNo, SubItems(1) the form number, SubItems 2 to
    ''' MaxQuestionsPerForm + 1 the answers, and SubItems(22) the scan time and date in the layout
    ''' SaveRecord reads. IndexNo is always written empty. ScannerType is 1 only for one scanner
    ''' model and is written as quoted text.
    ''' </summary>
    Public Sub SaveRecordSCAF(ByVal pForm As ScanForm4)
        Dim sSQL As String
        Dim strResponses As String
        Dim strFormNo As String
        Dim strSNo As String
        Dim strScanDate As String
        Dim strIndexNo As String
        Dim iTotCount As Int16 = 0
        Dim strFormImgs(5) As String
        Dim StrMemNos(1) As String
        Dim strMembers(4) As String
        Dim strTmpDate As String = ""
        If Settings.ScannerModel = "iNSIGHT 20" Then iTotCount = 1
        Try
            Dim lvwData As System.Windows.Forms.ListView.ListViewItemCollection = pForm.ScanListView.Items
            If lvwData.Count > 0 Then

                For iRowIdx As Integer = 0 To lvwData.Count - 1
                    'Responses
                    strResponses = ""

                    strSNo = lvwData(iRowIdx).Text
                    strFormNo = lvwData(iRowIdx).SubItems(1).Text
                    strIndexNo = ""
                    strScanDate = SqlDate(FormatDateText(Mid(lvwData(iRowIdx).SubItems(22).Text, 10).Trim) & " " & Left(lvwData(iRowIdx).SubItems(22).Text, 8).Trim)
                    For iColIdx As Int32 = 1 To Settings.MaxQuestionsPerForm
                        If lvwData(iRowIdx).SubItems(iColIdx + 1).Text.Trim = "" Then
                            strResponses = strResponses & " |"
                        Else
                            '2 = > Sub No1
                            '12 = > Sub No2
                            '20 = > Sub No3
                            If iColIdx = 2 Or iColIdx = 12 Or iColIdx = 20 Then
                                'dd-MMM-yyyy
                                strTmpDate = lvwData(iRowIdx).SubItems(iColIdx + 1).Text

                                ' Six digits ddmmyy with month 08 become dd-Aug-20yy. The century
                                ' is fixed at 20, and a month outside 01 to 12 gets an empty name
                                ' from GetMonth.
                                strResponses = strResponses & Left(strTmpDate, 2) & "-" & GetMonth(Mid(strTmpDate, 3, 2)) & "-20" & Right(strTmpDate, 2) & "|"

                            Else
                                strResponses = strResponses & lvwData(iRowIdx).SubItems(iColIdx + 1).Text & "|"
                            End If
                        End If

                    Next iColIdx

                    strResponses = Left(strResponses, Len(strResponses) - 1)

                    sSQL = "INSERT INTO SCANDATA " & _
                    "(Yr,SSID,SNo,FormNo,IndexNo,Responses,ScannerType,DateScanned) VALUES (" & _
                    Val(ClassInfo.SubjectCode) & "," & _
                    Val(ClassInfo.SSID) & ",'" & _
                    SqlText(strSNo) & "','" & _
                    SqlText(strFormNo) & "','" & _
                    SqlText(strIndexNo) & "','" & _
                    SqlText(strResponses) & "','" & _
                    iTotCount & "',#" & _
                    strScanDate & "#)"

                    MainDb.Execute(sSQL)
                Next iRowIdx
                lvwData.Clear()
                IsFirstRun = True
            End If

            lvwData = Nothing
        Catch ex As Exception
            ' The trace built from the exception supplies the line number of its first frame for
            ' the support log.
            Dim stkTrace As New StackTrace(True)
            stkTrace = New StackTrace(ex, True)
            Call LogMessage("OMRF:SaveRecordSCAF", ex, True)
            Call WriteSupportLog("Scanned Forms Save Record, " & ex.Message & " Line: " & stkTrace.GetFrame(0).GetFileLineNumber.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Fills ExamDetails from a record whose layout comes from the REPORT settings instead of fixed
    ''' positions. RotatePic sets Medium to "R". LiteralCode gives the start of a ten-character form
    ''' number stored in Status. Responses gives the start and length of the comma-separated
    ''' answers, and QuestionNo supplies the question labels. Blank answers are stored as empty
    ''' strings. Errors are logged and swallowed.
    ''' </summary>
    Public Sub AssignOMRBufferSCAF(ByVal pNCSData As String)
        Dim strDelim As String = ","
        Dim iLitsPOs As Int16 = 0
        Dim strLTVal As String = ""
        Dim strResponses As String = ""
        Dim iResLength As Int16 = 0
        Dim strStudResp As String = ""
        Dim sChar As String = ""
        Dim strQN As String = ""

        Try
            With ExamDetails
                If ReadIni("REPORT", "RotatePic").Trim.Length = 0 Then
                    .Medium = ""
                Else
                    .Medium = "R"
                End If

                ' Status is emptied before the read, so a failing read leaves no form number from
                ' the previous sheet. The stored value is trimmed, and ExistInCurrentSession
                ' compares it with trimmed list entries.
                If ReadIni("REPORT", "LiteralCode").Trim.Length = 0 Then
                    .Status = ""
                Else
                    .Status = ""
                    iLitsPOs = Val(ReadIni("REPORT", "LiteralCode").Trim)
                    strLTVal = Mid(pNCSData, iLitsPOs, 10).Trim
                    .Status = strLTVal
                End If

                strResponses = ReadIni("REPORT", "Responses").Trim
                ' piece1 is called twice on the same setting: the first result is used as the
                ' start position of the answer text and the second as its length.
                iLitsPOs = Val(ExportEngineInstance.piece1(strResponses, strDelim))
                iResLength = Val(ExportEngineInstance.piece1(strResponses, strDelim))
                strStudResp = Mid(pNCSData, iLitsPOs, iResLength).Trim

                'QN Reading
                strQN = ReadIni("REPORT", "QuestionNo")
                Dim iIdx As Int32 = 0
                For iIdx = 1 To Settings.MaxQuestionsPerForm
                    ' Sections(i) holds the label that ValidateDocSCAF puts in front of each
                    ' message for question i.
                    .Sections(iIdx) = ExportEngineInstance.piece1(strQN, strDelim)
                Next


                iIdx = 0
                ' The loop stops when strStudResp is empty or after MaxQuestionsPerForm answers,
                ' whichever comes first. Questions after the last piece keep their previous
                ' Subjects values.
                Do Until strStudResp = ""
                    iIdx = iIdx + 1
                    If iIdx <= Settings.MaxQuestionsPerForm Then
                        sChar = ExportEngineInstance.piece1(strStudResp, strDelim)
                        If sChar.Trim = "" Then
                            .Subjects(iIdx) = ""
                        Else
                            .Subjects(iIdx) = sChar.Trim
                        End If
                    Else
                        Exit Do
                    End If
                Loop
            End With
        Catch ex As Exception
            Call LogMessage("clsOMRform: AssignOMRBufferSCAF: EXERROR: ")
            Call LogMessage("", ex, True)

        End Try

    End Sub

    ''' <summary>
    ''' Reads four clip images into Groups(1) to Groups(4) and the form image into Teachers(1). Each
    ''' comes from a 100-character path field whose start is set in REPORT. Every one of these
    ''' settings must hold a start of at least 1, because an empty setting reads as 0 and Mid
    ''' rejects a start of 0 with an exception that is not caught here.
    ''' </summary>
    Public Sub AssignOMRFormPageSCAF(ByVal pNCSData As String)
        With ExamDetails
            .Groups(1) = GetImageFNameFromPath(Mid(pNCSData, Val(ReadIni("REPORT", "ClipImage1").Trim), 100).Trim)
            .Groups(2) = GetImageFNameFromPath(Mid(pNCSData, Val(ReadIni("REPORT", "ClipImage2").Trim), 100).Trim)
            .Groups(3) = GetImageFNameFromPath(Mid(pNCSData, Val(ReadIni("REPORT", "ClipImage3").Trim), 100).Trim)
            .Groups(4) = GetImageFNameFromPath(Mid(pNCSData, Val(ReadIni("REPORT", "ClipImage4").Trim), 100).Trim)

            .Teachers(1) = GetImageFNameFromPath(Mid(pNCSData, Val(ReadIni("REPORT", "FormImage1").Trim), 100).Trim)
        End With

    End Sub

    ''' <summary>
    ''' Checks a sheet read by AssignOMRBufferSCAF and returns every problem in one message list,
    ''' with each line led by the question's label from Sections. When a LiteralCode position is
    ''' configured, the form number in Status must be new to the scan list and to the database. Each
    ''' question then gets rules by its number. BlankCheckBox and MultipleCheckBox turn off the
    ''' blank and multiple-shading checks where those apply. On an exception it logs and returns
    ''' Nothing.
    ''' </summary>
    Public Function ValidateDocSCAF(ByVal pFORM As ScanForm4) As String
        Dim strMsg As String = ""
        Dim strMsg_Proj As String = ""
        Dim strQN_DataType As String = ""
        Try
            GetProjStartDate()
            If ReadIni("REPORT", "LiteralCode").Trim.Length > 0 Then


                ' The database is queried only when the form number is not already in the scan
                ' list, so at most one duplicate message is added.
                If ExistInCurrentSession(pFORM.ScanListView, ExamDetails.Status) Then
                    strMsg &= "( Form No.: " & ExamDetails.Status & " ) Exist In Current Session. " & vbNewLine
                Else


                    If ExistInDatabaseSession(MainForm.lvwMAIN, ExamDetails.Status) Then strMsg &= "( Form No.: " & ExamDetails.Status & " ) Exist In Database." & vbNewLine

                End If
            End If
            ' Question 6's answer decides whether questions 4, 9, 10 and 11 are checked at all.
            ' Question 40 is decided by question 7 instead.
            strQN_DataType = ExamDetails.Subjects(6).Trim
            For iQnIdx As Short = 1 To Settings.MaxQuestionsPerForm
                Select Case iQnIdx
                    Case 1
                        strMsg_Proj = ""
                        strMsg_Proj = CheckProjNo(ExamDetails.Subjects(iQnIdx))
                        If strMsg_Proj.Trim <> "" Then strMsg &= strMsg_Proj

                    ' Questions 2, 12 and 20 are the dates that SaveRecordSCAF reformats. They are
                    ' checked for inner blanks and for date validity whatever the checkboxes say.
                    Case 2, 12, 20
                        strMsg_Proj = ""
                        If ContainsSpacePlain(ExamDetails.Subjects(iQnIdx).Trim) Then strMsg &= ExamDetails.Sections(iQnIdx) & " Is Not Completed. (" & ExamDetails.Subjects(iQnIdx) & ")" & vbNewLine
                        If IsInvalidDate(ExamDetails.Subjects(iQnIdx)) Then strMsg &= ExamDetails.Sections(iQnIdx) & " Is Not Valid Date. (" & ExamDetails.Subjects(iQnIdx) & ")" & vbNewLine
                    Case 4, 9, 10, 11
                        ' Unless question 6 reads "Re-erection", questions 4, 9, 10 and 11 are
                        ' skipped entirely. When it does, questions 4 and 11 must also be exactly
                        ' three characters with no inner blank.
                        If strQN_DataType = "Re-erection" Then
                            If iQnIdx = 11 Or iQnIdx = 4 Then
                                If ContainsSpacePlain(ExamDetails.Subjects(iQnIdx).Trim) Or Len(ExamDetails.Subjects(iQnIdx).Trim) <> 3 Then strMsg &= ExamDetails.Sections(iQnIdx) & " Is Not Completed. (" & ExamDetails.Subjects(iQnIdx) & ")" & vbNewLine
                            End If

                            If Not pFORM.BlankCheckBox.Checked Then

                                If IsBlank(ExamDetails.Subjects(iQnIdx).Trim) Then

                                    strMsg &= ExamDetails.Sections(iQnIdx) & " Is Not Shaded." & vbNewLine
                                End If
                            End If

                            If pFORM.MultipleCheckBox.Checked = False Then
                                If ExamDetails.Subjects(iQnIdx) <> "" Then

                                    If ContainsStarText(ExamDetails.Subjects(iQnIdx).Trim) Then
                                        strMsg &= ExamDetails.Sections(iQnIdx) & " has Multiple Shading._ (" & ExamDetails.Subjects(iQnIdx) & ")" & vbNewLine
                                    End If
                                End If

                            End If
                        End If

                    ' Question 40 is checked only when question 7 reads "Re-erection". With
                    ' MultipleCheckBox ticked, its completeness check is skipped along with the
                    ' multiple-shading check.
                    Case 40
                        If ExamDetails.Subjects(7).Trim = "Re-erection" Then

                            If Not pFORM.BlankCheckBox.Checked Then
                                If IsBlank(ExamDetails.Subjects(iQnIdx).Trim) Then
                                    strMsg &= ExamDetails.Sections(iQnIdx) & " Is Not Shaded." & vbNewLine 'then is Application form fees question
                                End If
                            End If

                            If pFORM.MultipleCheckBox.Checked = False Then
                                If ExamDetails.Subjects(iQnIdx) <> "" Then
                                    If ContainsStarText(ExamDetails.Subjects(iQnIdx).Trim) Then
                                        strMsg &= ExamDetails.Sections(iQnIdx) & " Has Multiple Shading.. (" & ExamDetails.Subjects(iQnIdx) & ")" & vbNewLine
                                    End If
                                    If ContainsSpacePlain(ExamDetails.Subjects(iQnIdx).Trim) Then
                                        strMsg &= ExamDetails.Sections(iQnIdx) & " Is Not Completed. (" & ExamDetails.Subjects(iQnIdx) & ")" & vbNewLine
                                    End If
                                End If
                            End If
                        End If

                    ' Every other question must be shaded, and shaded only once, unless the
                    ' checkboxes say otherwise. Questions 13, 14, 18 and 19 must also have no
                    ' inner blank.
                    Case Else
                        If iQnIdx = 13 Or iQnIdx = 14 Or iQnIdx = 18 Or iQnIdx = 19 Then


                            If ContainsSpacePlain(ExamDetails.Subjects(iQnIdx).Trim) Then strMsg &= ExamDetails.Sections(iQnIdx) & " Is Not Completed. (" & ExamDetails.Subjects(iQnIdx) & ")" & vbNewLine

                        End If
                        If Not pFORM.BlankCheckBox.Checked Then
                            If IsBlank(ExamDetails.Subjects(iQnIdx).Trim) Then strMsg &= ExamDetails.Sections(iQnIdx) & " Is Not Shaded." & vbNewLine


                        End If
                        If Not pFORM.MultipleCheckBox.Checked Then
                            If ExamDetails.Subjects(iQnIdx) <> "" Then

                                If ContainsStarText(ExamDetails.Subjects(iQnIdx).Trim) Then
                                    strMsg &= ExamDetails.Sections(iQnIdx) & " has Multiple Shading. -[" & ExamDetails.Subjects(iQnIdx) & "]-" & vbNewLine

                                End If

                            End If

                        End If
                End Select
            Next iQnIdx
            Return strMsg
        Catch ex As Exception
            Call LogMessage("clsOMRform: ValidateDocSCAF: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Function

    ''' <summary>
    ''' Returns the session's DateStarted from TSESSION as year, month and day digits. The date is
    ''' formatted as day-MonthName-year; then the last four characters, the month name turned into
    ''' two digits by GetMonthNo, and the first two characters are joined. A missing session gives
    ''' an empty string, and a month name that GetMonthNo does not know leaves the month out.
    ''' </summary>
    Private Function GetProjStartDate() As String
        Dim strDTStartDate As String = ""
        Dim strDTF As String = ""
        Dim rsValSCAF As New ADODB.Recordset

        If RunQuery(rsValSCAF, "SELECT * FROM TSESSION WHERE SSID = " & ClassInfo.SSID) Then
            If rsValSCAF.EOF = False Then
                strDTF = Format(rsValSCAF.Fields("DateStarted").Value, "dd-MMM-yyyy")
                strDTStartDate = Right(strDTF, 4) & GetMonthNo(Mid(strDTF, 4, 3)) & Left(strDTF, 2)
            End If
        End If
        rsValSCAF.Close()
        rsValSCAF = Nothing
        Return strDTStartDate
    End Function

    ''' <summary>
    ''' Checks the project number shaded as question 1 against ClassInfo.ClassSuffix. A number that
    ''' does not start with "O" must have no inner blank and no multiple shading, and must then
    ''' equal the suffix exactly. A number starting with "O" passes whenever the suffix also starts
    ''' with "O", with no other check. For example, "O12" passes against "O99" but fails against
    ''' "123".
    ''' </summary>
    Private Function CheckProjNo(ByVal pRsp As String) As String
        Dim strMsg_Proj As String = ""
        If IsBlank(pRsp.Trim) Then
            strMsg_Proj &= "- Project No. Is Not Shaded." & vbNewLine
        Else
            If Mid(pRsp.Trim, 1, 1) <> "O" Then
                If ContainsSpaceText(pRsp.Trim) Then
                    strMsg_Proj &= "- Project No. Has Blank In Between Shading. (" & pRsp.Trim & ")" & vbNewLine
                End If
                If ContainsStarText(pRsp.Trim) Then
                    strMsg_Proj &= "- Project No. has Multiple Shading. ~(" & pRsp.Trim & ")" & vbNewLine
                End If
                If strMsg_Proj = "" Then
                    If pRsp.Trim <> ClassInfo.ClassSuffix Then
                        strMsg_Proj &= "- Project No. Shaded (" & pRsp.Trim & ") Not Tally With The Selection." & vbNewLine
                    End If
                End If
            ElseIf Mid(ClassInfo.ClassSuffix, 1, 1) <> "O" Then
                strMsg_Proj &= "- Project No. Shaded (" & pRsp.Trim & ") Not Tally With The Selection." & vbNewLine
            End If
        End If

        Return strMsg_Proj

    End Function

    ''' <summary>
    ''' Maps a two-digit month with its leading zero to a three-letter English name, so "08" gives
    ''' "Aug". Input such as "8" or "13" gives an empty string.
    ''' </summary>
    Private Function GetMonth(ByVal strMonth As String) As String
        Dim strMonthTxt As String = ""
        If strMonth = "01" Then
            strMonthTxt = "Jan"
        ElseIf strMonth = "02" Then
            strMonthTxt = "Feb"
        ElseIf strMonth = "03" Then
            strMonthTxt = "Mar"
        ElseIf strMonth = "04" Then
            strMonthTxt = "Apr"
        ElseIf strMonth = "05" Then
            strMonthTxt = "May"
        ElseIf strMonth = "06" Then
            strMonthTxt = "Jun"
        ElseIf strMonth = "07" Then
            strMonthTxt = "Jul"
        ElseIf strMonth = "08" Then
            strMonthTxt = "Aug"
        ElseIf strMonth = "09" Then
            strMonthTxt = "Sep"
        ElseIf strMonth = "10" Then
            strMonthTxt = "Oct"
        ElseIf strMonth = "11" Then
            strMonthTxt = "Nov"
        ElseIf strMonth = "12" Then
            strMonthTxt = "Dec"
        End If
        Return strMonthTxt
    End Function

    ''' <summary>
    ''' Maps an English month name, full or three-letter, to two digits. "May" needs only one test
    ''' because both forms are the same. Any other text gives an empty string.
    ''' </summary>
    Private Function GetMonthNo(ByVal strMonth As String) As String
        Dim strMonthTxt As String = ""
        If strMonth = "January" Or strMonth = "Jan" Then
            strMonthTxt = "01"
        ElseIf strMonth = "February" Or strMonth = "Feb" Then
            strMonthTxt = "02"
        ElseIf strMonth = "March" Or strMonth = "Mar" Then
            strMonthTxt = "03"
        ElseIf strMonth = "April" Or strMonth = "Apr" Then
            strMonthTxt = "04"
        ElseIf strMonth = "May" Then
            strMonthTxt = "05"
        ElseIf strMonth = "June" Or strMonth = "Jun" Then
            strMonthTxt = "06"
        ElseIf strMonth = "July" Or strMonth = "Jul" Then
            strMonthTxt = "07"
        ElseIf strMonth = "August" Or strMonth = "Aug" Then
            strMonthTxt = "08"
        ElseIf strMonth = "September" Or strMonth = "Sep" Then
            strMonthTxt = "09"
        ElseIf strMonth = "October" Or strMonth = "Oct" Then
            strMonthTxt = "10"
        ElseIf strMonth = "November" Or strMonth = "Nov" Then
            strMonthTxt = "11"
        ElseIf strMonth = "December" Or strMonth = "Dec" Then
            strMonthTxt = "12"
        End If
        Return strMonthTxt
    End Function

    ''' <summary>
    ''' Reports whether the trimmed SubItems(1) of any scan-list row equals pFormNo. pFormNo itself
    ''' is compared as given.
    ''' </summary>
    Private Function ExistInCurrentSession(ByVal pLVW As ListView, ByVal pFormNo As String) As Boolean
        Dim iIdx As Integer
        Dim blnExistInDB As Boolean = False
        With pLVW
            For iIdx = 0 To .Items.Count - 1
                If .Items(iIdx).SubItems(1).Text.Trim = pFormNo Then
                    blnExistInDB = True
                    Exit For
                End If
            Next
        End With
        Return blnExistInDB
    End Function

    ''' <summary>
    ''' Returns whatever RunQuery reports for the SELECT of SCANDATA rows with this session and form
    ''' number, with the form number quoted through SqlText.
    ''' </summary>
    Private Function ExistInDatabaseSession(ByVal pLVW As ListView, ByVal pFormNo As String) As Boolean
        Dim blnExistInDB As Boolean = False
        Dim rs As New ADODB.Recordset
        Dim strSQL As String = ""

        strSQL = "SELECT * FROM SCANDATA WHERE SSID = " & ClassInfo.SSID & " AND FormNo = '" & SqlText(pFormNo) & "'"
        If RunQuery(rs, strSQL) Then
            blnExistInDB = True
        End If
        rs.Close()
        rs = Nothing
        Return blnExistInDB
    End Function


    ''' <summary>
    ''' Renames a scanned image in Settings.ImagePath to SubjectCode, then the SSID as three digits,
    ''' pSNo as six digits and the last two characters of the old name, with ".jpg". For example,
    ''' SubjectCode "5", SSID 12, pSNo 345 and a name ending "02" give "501200034502". A name
    ''' starting with "R" is read without that letter and written through RotateImage, which also
    ''' deletes the source. There is no Try here, so a failed move reaches the caller.
    ''' </summary>
    Public Function RenameImageFName(ByVal pFName As String, ByVal pSNo As Int64, ByVal pRotate As String) As String
        Dim objImgFile As New FileInfo(Settings.ImagePath & pFName & ".jpg")
        Dim strImageFName As String = ""

        If pFName.Trim <> "" Then
            strImageFName = ClassInfo.SubjectCode & Format(ClassInfo.SSID, "000") & Format(pSNo, "000000") & Right(pFName, 2)
            If Mid(pFName, 1, 1) = "R" Then
                RotateImage(Settings.ImagePath & Mid(pFName, 2, pFName.Length - 1) & ".jpg", Settings.ImagePath & strImageFName & ".jpg", pRotate)
            Else
                objImgFile.MoveTo(Settings.ImagePath & strImageFName & ".jpg")
            End If
        End If
        objImgFile = Nothing

        Return strImageFName
    End Function

    ''' <summary>
    ''' Always rotates by 270 degrees; pRotateDegree only appears in the log lines. convert.exe is
    ''' looked up in the application's startup folder. When the tool can't be started or ends with
    ''' a non-zero exit code, the unrotated copy below is made.
    ''' </summary>
    Private Sub RotateImage(ByVal pSourceImageName As String, ByVal pRotatedImageName As String, ByVal pRotateDegree As String)
        Dim oProcess As New Process
        Try
            With oProcess.StartInfo
                .FileName = EnsureTrailingSlash(Application.StartupPath) & "convert.exe"
            End With
            ' Both paths are wrapped in double quotes, so paths containing spaces reach the tool
            ' as single arguments.
            oProcess.StartInfo.Arguments = " -rotate 270 """ & pSourceImageName & """ """ & pRotatedImageName & """"
            oProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            oProcess.Start()
            oProcess.WaitForExit()
            If oProcess.ExitCode <> 0 Then Throw New Exception("convert.exe exit code " & oProcess.ExitCode)
            oProcess.Close()
        Catch ex As Exception
            Call LogMessage("OMRF:RotateImage failed", ex, True)
            Call LogMessage("OMRF:Supporting Arguments " & pRotateDegree & """" & pSourceImageName & """ """ & pRotatedImageName & """")
            Call WriteSupportLog("Function RotateImage() Failed " & ex.Message)
            Call WriteSupportLog("Supporting Arguments " & pRotateDegree & """" & pSourceImageName & """ """ & pRotatedImageName & """")
            Call LogMessage("Supporting Arguments " & pRotateDegree & """" & pSourceImageName & """ """ & pRotatedImageName & """")
            'This is workaround on before converting method was not failing in the form feed time. 
            System.IO.File.Copy(pSourceImageName, pRotatedImageName, True)
            Call WriteSupportLog("Just Copy file without rotate -Done")
            Call LogMessage("OMRF:Just Copy file without rotate -Done")
        Finally
            ' The source is deleted in every outcome, whether rotated, copied or failed.
            ' Afterwards, the only copy of the image is whatever reached pRotatedImageName.
            If System.IO.File.Exists(pSourceImageName) Then System.IO.File.Delete(pSourceImageName)
            oProcess = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Moves one image from Settings.TempFolder to Settings.ImageFolder by copying with overwrite
    ''' and then deleting the original. A name without a dot after its first character gets ".jpg".
    ''' Otherwise, the extension from GetFileExtension is cut out of the name and added back. A
    ''' blank name, or a file missing from TempFolder, does nothing. Both folder settings are joined
    ''' directly to the name, so each must end with a path separator.
    ''' </summary>
    Private Sub MoveImageFileToStoreFolder(ByVal pFNAME As String)
        Dim strExt As String = ".jpg"
        With Settings

            'Image File Confirm
            If pFNAME.Trim <> "" Then
                '//Get the file Extension
                If pFNAME.IndexOf(".") > 0 Then
                    strExt = GetFileExtension(pFNAME)
                    pFNAME = pFNAME.Replace(strExt, "")
                End If

                If File.Exists(.TempFolder & pFNAME & strExt) Then
                    File.Copy(.TempFolder & pFNAME & strExt, .ImageFolder & pFNAME & strExt, True)
                    File.Delete(.TempFolder & pFNAME & strExt)

                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Works like the three-argument RotateImage but turns the image 180 degrees. It runs
    ''' convert.exe from the startup folder, falls back to an unrotated copy when the tool fails or
    ''' exits with a non-zero code, and always deletes the source.
    ''' </summary>
    Private Sub RotateImage(ByVal pSourceImageName As String, ByVal pRotatedImageName As String)
        Dim oProcess As New Process
        Try
            With oProcess.StartInfo
                .FileName = EnsureTrailingSlash(Application.StartupPath) & "convert.exe"
            End With
            oProcess.StartInfo.Arguments = " -rotate 180 """ & pSourceImageName & """ """ & pRotatedImageName & """"
            oProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            oProcess.Start()
            oProcess.WaitForExit()
            If oProcess.ExitCode <> 0 Then Throw New Exception("convert.exe exit code " & oProcess.ExitCode)
            oProcess.Close()
        Catch ex As Exception
            Call LogMessage("OMRF:RotateImage:2:", ex, True)
            Call LogMessage("OMRF:Supporting Arguments  -rotate 180 """ & pSourceImageName & """ """ & pRotatedImageName & """")
            Call WriteSupportLog("Function RotateImage() Failed " & ex.Message)
            Call WriteSupportLog("Supporting Arguments  -rotate 180 """ & pSourceImageName & """ """ & pRotatedImageName & """")

            'This is workaround on before converting method was failing in the form feed time. 
            System.IO.File.Copy(pSourceImageName, pRotatedImageName, True)
            Call WriteSupportLog("OMRF:Just Copy file without rotate -Done")
            Call LogMessage("OMRF:Just Copy file without rotate -Done")
        Finally
            If System.IO.File.Exists(pSourceImageName) Then System.IO.File.Delete(pSourceImageName)
            oProcess = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns the part after the last backslash with its final four characters removed, which
    ''' drops a dot and a three-letter extension: "C:\scan\p0001.jpg" gives "p0001". Blank input, or
    ''' a path without a backslash, gives an empty string. A file part shorter than four characters
    ''' makes Left throw.
    ''' </summary>
    Private Function GetImageFNameFromPath(ByVal pFULLPATH As String) As String
        Dim strFName As String = ""
        Dim strSlashPos As Int16 = 0
        If pFULLPATH.Trim <> "" Then
            For iIdx As Int16 = pFULLPATH.Trim.Length To 1 Step -1
                If Mid(pFULLPATH, iIdx, 1) = "\" Then
                    strSlashPos = iIdx + 1
                    Exit For
                End If
            Next
            If strSlashPos > 0 Then
                strFName = Mid(pFULLPATH, strSlashPos).Trim
                strFName = Left(strFName, Len(strFName) - 4)
            End If
        End If
        Return strFName
    End Function


    ''' <summary>
    ''' Names a scanned image from the SSID as three digits, Settings.Ticks as ten digits, and the
    ''' last two characters of the old name. For example, SSID 4, Ticks 1234 and a name ending "01"
    ''' give "004000000123401". Ticks is advanced and handed to ScanControl.SaveSystemControlSetting
    ''' before the rename, even for a blank name, so every call uses up a number. Names starting
    ''' with "R" go through the 180-degree RotateImage.
    ''' </summary>
    Public Function RenameImageFName(ByVal pFNAME As String) As String
        Dim strImageFName As String = ""

        Try
            Dim objImgFile As FileInfo = New FileInfo(Settings.ImagePath & pFNAME & ".jpg")
            Settings.Ticks = Settings.Ticks + 1
            ScanControl.SaveSystemControlSetting()

            If pFNAME.Trim <> "" Then
                strImageFName = Format(ClassInfo.SSID, "000") & Format(Settings.Ticks, "0000000000") & Right(pFNAME, 2)

                If Mid(pFNAME, 1, 1) = "R" Then
                    RotateImage(Settings.ImagePath & Mid(pFNAME, 2, pFNAME.Length - 1) & ".jpg", Settings.ImagePath & strImageFName & ".jpg")
                Else
                    objImgFile.MoveTo(Settings.ImagePath & strImageFName & ".jpg")
                End If
            End If
            objImgFile = Nothing
        Catch ex As Exception
            Dim stkTrace As New StackTrace(True)
            stkTrace = New StackTrace(ex, True)
            System.Windows.Forms.MessageBox.Show(Settings.ImagePath & " " & ex.Message)
            Call WriteSupportLog("ClsOMRForm, " & Settings.ImagePath & " " & ex.Message & " Images will be lost.")
            Call LogMessage("OMRF:RenameImageFName:1: ClsOMRForm, " & Settings.ImagePath & " Images will be lost. ")
            Call LogMessage("", ex, True)

        End Try
        Return strImageFName
    End Function

    ''' <summary>
    ''' Renames an image while keeping its extension pFNAMEExt. The new name is SubjectCode, a dash,
    ''' the current time as yyMMddhhmmssfff, a dash and the SSID as three digits. Settings.Ticks
    ''' still advances and is saved on every call. Errors show a message box, are logged, and return
    ''' whatever name had been built.
    ''' </summary>
    Public Function RenameImageFName(ByVal pFNAME As String, ByVal pFNAMEExt As String) As String
        Dim strImageFName As String = ""

        Try
            Dim objImgFile As FileInfo = New FileInfo(Settings.ImagePath & pFNAME & pFNAMEExt)
            Settings.Ticks = Settings.Ticks + 1
            ScanControl.SaveSystemControlSetting()

            If pFNAME.Trim <> "" Then
                strImageFName = ClassInfo.SubjectCode & "-" & Now.ToString("yyMMddhhmmssfff") & "-" & Format(ClassInfo.SSID, "000")

                If Mid(pFNAME, 1, 1) = "R" Then
                    RotateImage(Settings.ImagePath & Mid(pFNAME, 2, pFNAME.Length - 1) & pFNAMEExt, Settings.ImagePath & strImageFName & pFNAMEExt)
                Else
                    objImgFile.MoveTo(Settings.ImagePath & strImageFName & pFNAMEExt)

                End If
            End If
            objImgFile = Nothing
        Catch ex As Exception
            Dim stkTrace As New StackTrace(True)
            stkTrace = New StackTrace(ex, True)
            System.Windows.Forms.MessageBox.Show(Settings.ImagePath & " " & ex.Message)
            Call WriteSupportLog("clsOMRForm, " & Settings.ImagePath & " " & ex.Message & " Images will be lost.")
            Call LogMessage("clsOMRForm, " & Settings.ImagePath & " Images will be lost.")
            Call LogMessage("RenameImageFName:2:", ex, True)
        End Try
        Return strImageFName
    End Function

    ''' <summary>
    ''' Works like the two-argument overload but appends a dash and a student part. The student part
    ''' is the type and number joined; for type "N" it is just "N" and the last four characters, so
    ''' "N" and "12345678" give "N5678".
    ''' </summary>
    Public Function RenameImageFName(ByVal pFNAME As String, ByVal pFNAMEExt As String, ByVal pStudType As String, ByVal pStudNo As String) As String
        Dim strImageFName As String = ""
        Dim strStudNo As String = ""

        Try
            Dim objImgFile As FileInfo = New FileInfo(Settings.ImagePath & pFNAME & pFNAMEExt)
            Settings.Ticks = Settings.Ticks + 1
            ScanControl.SaveSystemControlSetting()

            If pFNAME.Trim <> "" Then
                strStudNo = pStudType.Trim & pStudNo.Trim
                If pStudType.Trim = "N" Then strStudNo = "N" & Right(pStudNo.Trim, 4)

                strImageFName = ClassInfo.SubjectCode & "-" & Now.ToString("yyMMddhhmmssfff") & "-" & Format(ClassInfo.SSID, "000") & "-" & strStudNo

                ' A "*" cannot appear in a Windows file name. When HasNoAsterisk returns False,
                ' the student part is cut at its first "*", "Error" is appended, and the time part
                ' is taken again. For example, type "S" and number "12*4" first give "S12*4" and
                ' then "S12Error".
                If Not HasNoAsterisk(strImageFName) Then
                    WriteSupportLog("Image file rename..Invalid filename characters for " & strImageFName)
                    LogMessage("OMRF:Image file rename..Invalid filename characters for " & strImageFName)
                    strStudNo = strStudNo.Substring(0, strStudNo.IndexOf("*")) & "Error"
                    strImageFName = ClassInfo.SubjectCode & "-" & Now.ToString("yyMMddhhmmssfff") & "-" & Format(ClassInfo.SSID, "000") & "-" & strStudNo
                End If

                If Mid(pFNAME, 1, 1) = "R" Then
                    RotateImage(Settings.ImagePath & Mid(pFNAME, 2, pFNAME.Length - 1) & pFNAMEExt, Settings.ImagePath & strImageFName & pFNAMEExt)
                Else
                    objImgFile.MoveTo(Settings.ImagePath & strImageFName & pFNAMEExt)
                End If
            End If
            objImgFile = Nothing
        Catch ex As Exception
            Dim stkTrace As New StackTrace(True)
            stkTrace = New StackTrace(ex, True)
            System.Windows.Forms.MessageBox.Show(Settings.ImagePath & " " & ex.Message)
            Call WriteSupportLog("clsOMRForm, " & Settings.ImagePath & " " & ex.Message & " Images will be lost. -Line: " & stkTrace.GetFrame(0).GetFileLineNumber.ToString)
            Call LogMessage("clsOMRForm, " & Settings.ImagePath & "  Images will be lost.")
            Call LogMessage("RenameImageFName:4:", ex, True)
        End Try
        Return strImageFName
    End Function

    ''' <summary>
    ''' Checks one sheet before it joins the scan list. Unless SkipCheckBox is ticked, the student
    ''' number in YearText must be shaded with no inner blank and no multiple shading, and must not
    ''' already be in the list. If it is already in the database, the user is asked whether to
    ''' replace it, and No turns it into an error. Yes adds nothing; for class types "C" and "V",
    ''' SaveRecord then deletes the earlier scan.
    ''' </summary>
    Public Function ValidateDoc(ByVal pFORM As ScanForm) As String
        Dim strMsg As String = ""
        Try
            With ExamDetails
                If Not pFORM.SkipCheckBox.Checked Then
                    If IsBlank(.YearText) Then
                        strMsg = strMsg & "- Student No. Not Shaded" & vbNewLine
                    Else
                        If ContainsSpacePlain(.YearText) Then
                            strMsg = strMsg & "- Student No. (" & .YearText & ") Has Blank In Between Shading" & vbNewLine
                        Else
                            If ContainsStarChar(.YearText) Then
                                strMsg = strMsg & "- Student No. (" & .YearText & ")~ has Multiple Shading" & vbNewLine
                            End If
                        End If
                    End If
                End If
                ' The later checks run only if the student number passed. The list and database
                ' tests are skipped again when SkipCheckBox is ticked, while the student-list test
                ' for class type "C" runs either way.
                If strMsg = "" Then
                    Dim iQnNo As Integer
                    If Not pFORM.SkipCheckBox.Checked Then
                        For iIdx As Integer = 0 To pFORM.ScanListView.Items.Count - 1
                            If pFORM.ScanListView.Items(iIdx).SubItems(1).Text = .YearText Then
                                strMsg = strMsg & "- Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix) & vbNewLine & "- Student No. (" & .YearText & ") Exist In Current Scan Session" & vbNewLine
                                Exit For
                            End If
                        Next
                        If strMsg = "" Then
                            If ScanControl.StudentNoExist(.YearText) Then
                                ' The question is also written to the log, so the MB:->>Yes or
                                ' MB:->>No entry that follows records the answer.
                                LogMessage(Format(Date.Now, "dd_MM_yyyy hh:mm:ss") & "  OMRF:Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix) & "Student No. (" & .YearText & ") Exist In Database. Do You Want To Replace ?", False)
                                If MsgBox("Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix) & vbNewLine & "Student No. (" & .YearText & ") Exist In Database" & vbNewLine & vbNewLine & "Do You Want To Replace ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                                    LogMessage("MB:->>No")
                                    strMsg = strMsg & "- Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix) & vbNewLine & "- Student No. (" & .YearText & ") Exist In Database" & vbNewLine
                                Else
                                    LogMessage("MB:->>Yes")

                                End If

                            End If
                        End If

                    End If
                    If ClassInfo.ClassType = "C" Then
                        If Not ScanControl.StudentNoExistInStudList(.YearText, .BatchText) Then
                            strMsg = strMsg & "- Student No. (" & .YearText & ") Does Not Exist In Student List" & vbNewLine
                        End If
                    End If

                    ' iQnNo is only a flag. The first question problem, on a sheet with no earlier
                    ' message, is preceded by one "Student No." line; iQnNo then becomes 2 and no
                    ' further header is added. Only questions with a key in LabelList are checked,
                    ' so questions up to Questions.Pages that have no key are ignored.
                    iQnNo = 1
                    For iIdx As Short = 1 To Questions.Pages
                        If Not pFORM.MultipleCheckBox.Checked Then
                            If Questions.LabelList(iIdx) <> "" AndAlso .Subjects(iIdx) <> "" Then
                                If ContainsStarChar(.Subjects(iIdx)) Then
                                    If iQnNo = 1 And strMsg.Trim = "" Then
                                        strMsg = strMsg & "Student No. (" & .YearText & ") " & vbNewLine
                                        iQnNo = iQnNo + 1
                                    End If
                                    strMsg = strMsg & "~ Question " & iIdx & " has Multiple Shading. {" & .Subjects(iIdx) & "}" & vbNewLine

                                End If
                            End If

                        End If
                        If Not pFORM.BlankCheckBox.Checked Then
                            If Questions.LabelList(iIdx) <> "" Then
                                If IsBlank(.Subjects(iIdx)) Then

                                    If iQnNo = 1 And strMsg.Trim = "" Then
                                        strMsg = strMsg & "Student No. (" & .YearText & ") " & vbNewLine
                                        iQnNo = iQnNo + 1
                                    End If
                                    strMsg = strMsg & "- Question " & iIdx & " Is Not Shaded." & vbNewLine
                                End If
                            End If

                        End If
                    Next iIdx
                End If

            End With

            Return strMsg


        Catch ex As Exception
            Call LogMessage("clsOMRForm: ValidateDoc(frmScan): EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Function

    ''' <summary>
    ''' Grid counterpart of the ScanForm overload. It differs only in how a number already in the
    ''' database is handled. With AnswerAutoMarking 1, the user is asked as before. Otherwise, the
    ''' two document scanner models reject the sheet without asking, and every other model asks.
    ''' </summary>
    Public Function ValidateDoc(ByVal pFORM As ScanForm3) As String
        Dim strMsg As String = ""
        Try
            With ExamDetails
                If Not pFORM.SkipCheckBox.Checked Then
                    If IsBlank(.YearText) Then
                        strMsg = strMsg & "- Student No. Not Shaded" & vbNewLine
                    Else
                        If ContainsSpacePlain(.YearText) Then
                            strMsg = strMsg & "- Student No. (" & .YearText & ") Has Blank In Between Shading" & vbNewLine
                        Else
                            If ContainsStarChar(.YearText) Then
                                strMsg = strMsg & "- Student No. (" & .YearText & ") Has Multiple Shading" & vbNewLine
                            End If
                        End If
                    End If
                End If
                If strMsg = "" Then
                    Dim iQnNo As Integer
                    If Not pFORM.SkipCheckBox.Checked Then
                        For iIdx As Integer = 0 To pFORM.ScanGrid.Rows.Count - 1
                            If pFORM.ScanGrid(1, iIdx).Value = .YearText Then

                                strMsg = strMsg & "- Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix) & vbNewLine & "- Student No. (" & .YearText & ") Exist In Current Scan Session" & vbNewLine
                                Exit For
                            End If
                        Next
                        If strMsg = "" Then
                            If ScanControl.StudentNoExist(.YearText) Then
                                If Settings.AnswerAutoMarking = 1 Then
                                    LogMessage(Format(Date.Now, "dd_MM_yyyy hh:mm:ss") & "  OMRF:Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix) & "Student No. (" & .YearText & ") Exist In Database. Do You Want To Replace ?", False)
                                    If MsgBox("Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix) & vbNewLine & "Student No. (" & .YearText & ") Exist In Database" & vbNewLine & vbNewLine & "Do You Want To Replace ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                                        LogMessage("MB:->>No")
                                        strMsg = strMsg & "- Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix) & vbNewLine & "- Student No. (" & .YearText & ") Exist In Database" & vbNewLine
                                    Else
                                        LogMessage("MB:->>Yes")
                                    End If

                                Else

                                    If Settings.ScannerModel.Trim = "Document - Scan" Or Settings.ScannerModel.Trim = "Document - Import" Then
                                        strMsg = strMsg & "- Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix) & vbNewLine & "- Student No. (" & .YearText & ") Exist In Database" & vbNewLine
                                    Else
                                        LogMessage("OMRF:Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix) & "Student No. (" & .YearText & ") Exist In Database. Do You Want To Replace ?", False)
                                        If MsgBox("Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix) & vbNewLine & "Student No. (" & .YearText & ") Exist In Database" & vbNewLine & vbNewLine & "Do You Want To Replace ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                                            LogMessage("MB:->>No")
                                            strMsg = strMsg & "- Student Name : " & ScanControl.StudentName(ExamDetails.YearText, ExamDetails.BatchText, ClassInfo.StdSuffix) & vbNewLine & "- Student No. (" & .YearText & ") Exist In Database" & vbNewLine
                                        Else
                                            LogMessage("MB:->>Yes")

                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If


                    If ClassInfo.ClassType = "C" Then


                        If Not ScanControl.StudentNoExistInStudList(.YearText, .BatchText) Then
                            strMsg = strMsg & "- Student No. (" & .YearText & ") Does Not Exist In Student List" & vbNewLine
                        End If
                    End If

                    iQnNo = 1


                    For iIdx As Short = 1 To Questions.Pages
                        If Not pFORM.MultipleCheckBox.Checked Then
                            If Questions.LabelList(iIdx) <> "" AndAlso .Subjects(iIdx) <> "" Then
                                If ContainsStarChar(.Subjects(iIdx)) Then
                                    If iQnNo = 1 And strMsg.Trim = "" Then
                                        strMsg = strMsg & "Student No. (" & .YearText & ") " & vbNewLine
                                        iQnNo = iQnNo + 1
                                    End If
                                    strMsg = strMsg & "- Question " & iIdx & " has Multiple Shading. ~(" & .Subjects(iIdx) & ")" & vbNewLine
                                End If

                            End If

                        End If
                        If Not pFORM.BlankCheckBox.Checked Then
                            If Questions.LabelList(iIdx) <> "" Then
                                If IsBlank(.Subjects(iIdx)) Then
                                    If iQnNo = 1 And strMsg.Trim = "" Then
                                        strMsg = strMsg & "Student No. (" & .YearText & ") " & vbNewLine
                                        iQnNo = iQnNo + 1
                                    End If
                                    strMsg = strMsg & "- Question " & iIdx & " Is Not Shaded." & vbNewLine
                                End If
                            End If
                        End If
                    Next iIdx

                End If

            End With
            Return strMsg
        Catch ex As Exception
            Call LogMessage("clsOMRForm: ValidateDoc(frmScanPro): EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Function

    ''' <summary>
    ''' Checks survey answers 1 to ClassInfo.Priority, with no identity checks and no key. Unless
    ''' the matching checkbox is ticked, each answer must be shaded, and shaded only once. A
    ''' Priority of 0 or less checks nothing.
    ''' </summary>
    Public Function ValidateDoc(ByVal pFORM As ScanSurveyForm) As String
        Dim strMsg As String = ""
        Try
            For iIdx As Int16 = 1 To ClassInfo.Priority
                If Not pFORM.MultipleCheckBox.Checked Then
                    If ExamDetails.Subjects(iIdx) <> "" Then
                        If ContainsStarChar(ExamDetails.Subjects(iIdx)) Then
                            strMsg &= "- Question " & iIdx & " has Multiple Shading. [-" & ExamDetails.Subjects(iIdx) & "-]" & vbNewLine
                        End If
                    End If

                End If
                If Not pFORM.BlankCheckBox.Checked Then
                    If IsBlank(ExamDetails.Subjects(iIdx)) Then
                        strMsg &= "- Question " & iIdx & " Is Not Shaded." & vbNewLine
                    End If

                End If
            Next iIdx
            Return strMsg
        Catch ex As Exception
            Call LogMessage("clsOMRForm: ValidateDoc(frmScanSurvey): EXERROR: ")
            Call LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Checks the identity number in Term. It must be shaded, and inner blanks and multiple shading
    ''' are each reported separately. Only if those pass is it looked for in the scan list's Text
    ''' column, required to exist in the student list, and required not to be in the database yet.
    ''' Unless BypassCheckBox is ticked, answers up to Questions.Pages are then checked for multiple
    ''' shading; blank answers are never reported. On an exception it logs and returns Nothing.
    ''' </summary>
    Public Function ValidateDocTORRILIX(ByVal pFORM As ScanForm2) As String
        Dim strMsg As String = ""

        Dim iQnIdx As Int32
        Try
            With ExamDetails
                If IsBlank(.Term) Then
                    strMsg &= "- NRIC No. Not Shaded" & vbNewLine
                Else
                    If ContainsSpacePlain(.Term) Then strMsg &= "- NRIC No. Has Blank In The Shading" & vbNewLine
                    If ContainsStarChar(.Term) Then strMsg &= "- NRIC No. Has Multiple Shading" & vbNewLine
                End If


                If strMsg = "" Then
                    For iIdx As Integer = 0 To pFORM.ScanListView.Items.Count - 1
                        If pFORM.ScanListView.Items(iIdx).Text = .Term Then
                            strMsg &= "- NRIC No. Exist In Current Scanning Session" & vbNewLine
                            Exit For
                        End If
                    Next
                    ' Both lookups run even when the number is already in the list, so one sheet
                    ' can collect several identity messages.
                    If Not ReportEngineInstance.NRICNoExistInStudList(.Term) Then strMsg &= "- NRIC No. Does Not Exist In Student List" & vbNewLine
                    If ReportEngineInstance.NRICNoExist(.Term) Then strMsg &= "- NRIC No. Already Exist In Database" & vbNewLine
                End If
                If Not pFORM.BypassCheckBox.Checked Then
                    For iQnIdx = 1 To Questions.Pages
                        If ContainsStarChar(.Subjects(iQnIdx)) Then strMsg &= "- Question No. " & iQnIdx & " has Multiple Shading --(" & .Subjects(iQnIdx) & ")" & vbNewLine
                    Next iQnIdx
                End If

                Return strMsg
            End With
        Catch ex As Exception
            Call LogMessage("clsOMRForm: ValidateDocTORRILIX: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Function

    ''' <summary>
    ''' Checks keys 1 to Rows. With OptionCheck clear, every key must be shaded, and shaded only
    ''' once. With it ticked, blank keys are allowed and only multiple shading is reported. Keys
    ''' after Rows, the last shaded question, are never checked.
    ''' </summary>
    Public Function ValidateAnsKey(ByVal pFORM As AnswerKeyForm) As String
        Dim strMsg As String = ""
        Try
            Dim iQnIdx As Int32
            With Questions

                For iQnIdx = 1 To .Rows
                    If Not pFORM.OptionCheck.Checked Then
                        If IsBlank(.LabelList(iQnIdx)) Then
                            strMsg &= "- Question " & iQnIdx & " Not Shaded" & vbNewLine

                        Else


                            If ContainsStarChar(.LabelList(iQnIdx)) Then

                                strMsg &= "- Question " & iQnIdx & " has Multiple Shading --[" & .LabelList(iQnIdx) & "]" & vbNewLine
                            End If
                        End If
                    Else
                        If ContainsStarChar(.LabelList(iQnIdx)) Then
                            strMsg &= "- Question " & iQnIdx & " Has Multiple Shading (" & .LabelList(iQnIdx) & ")" & vbNewLine

                        End If
                    End If

                Next iQnIdx
            End With

            Return strMsg


        Catch ex As Exception
            Call LogMessage("clsOMRForm: ValidateAnsKey(frmAnsKey): EXERROR: ")
            Call LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Appends to the caller's pstrMsg and returns the same text. The three checks are independent,
    ''' so one question can produce several lines, and each line starts with "#" instead of "-".
    ''' </summary>
    Public Function ValidateAnsKey(ByRef pstrMsg As String) As String
        Try
            Dim iQnIdx As Int32
            With Questions
                For iQnIdx = 1 To .Rows
                    If ContainsStarChar(.LabelList(iQnIdx)) Then
                        pstrMsg = pstrMsg & "#Question " & iQnIdx & " has Multiple Shading. (" & .LabelList(iQnIdx) & ")" & vbNewLine
                    End If
                    If IsBlank(.LabelList(iQnIdx)) Then
                        pstrMsg = pstrMsg & "#Question " & iQnIdx & " Is Blank. (" & .LabelList(iQnIdx) & ")" & vbNewLine
                    End If
                    If ContainsSpacePlain(.LabelList(iQnIdx)) Then
                        pstrMsg = pstrMsg & "#Question " & iQnIdx & " Has Blank Space In Between Value. (" & .LabelList(iQnIdx) & ")" & vbNewLine
                    End If
                Next
            End With
            Return pstrMsg
        Catch ex As Exception
            Call LogMessage("clsOMRForm: ValidateAnskey(String): EXERROR: ")
            Call LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest question, up to MaxQuestionsPerForm, whose key is not blank after
    ''' trimming, or 0 when every key is blank. LabelList entries in that range must not be Nothing,
    ''' because .Trim is called on each one; InitAnswerKey sets them all to empty.
    ''' </summary>
    Private Function GetQNShaded() As Integer
        Dim iQnIdx As Int32 : Dim iQnShaded As Integer

        With Questions
            For iQnIdx = Settings.MaxQuestionsPerForm To 1 Step -1
                If .LabelList(iQnIdx).Trim <> "" Then
                    iQnShaded = iQnIdx
                    Exit For
                End If
            Next

        End With
        Return iQnShaded
    End Function

    ' The images named in pKeepNames stay: the row being saved refers to them.
    Public Sub DeleteImages(ByVal pSTUDNO As String, ByVal pKeepNames As String())
        ' Deletes the page-image files named in the student's earlier SCANFORM rows for the
        ' current year, level, class and session, which are the same rows SaveRecord deletes next.
        ' A stored name with a dot after its first character is used as it is; otherwise ".jpg" is
        ' added. Files are looked for in Settings.ImageFolder. Errors are logged, and the caller
        ' carries on.
        Dim rs As New ADODB.Recordset
        Try
            If RunQuery(rs, "SELECT * FROM SCANFORM WHERE Yr = " & Val(ClassInfo.SubjectCode) & " AND StudLevel = '" & SqlText(ClassInfo.LevelCode) & "' AND StudClass = '" & SqlText(ClassInfo.StdSuffix) & "' " & _
                                    "AND SSID = " & ClassInfo.SSID & " AND StudentNo = '" & SqlText(pSTUDNO) & "'") Then
                While rs.EOF = False
                    ' Array.IndexOf returns -1 when the stored name is not among pKeepNames, so
                    ' only names missing from the keep list are deleted.
                    If rs.Fields("FormPg1").Value <> "" AndAlso Array.IndexOf(pKeepNames, rs.Fields("FormPg1").Value.ToString) < 0 Then
                        If rs.Fields("FormPg1").Value.ToString.Trim.IndexOf(".") > 0 Then
                            If File.Exists(Settings.ImageFolder & rs.Fields("FormPg1").Value & "") Then
                                File.Delete(Settings.ImageFolder & rs.Fields("FormPg1").Value & "")

                            End If
                        Else

                            If File.Exists(Settings.ImageFolder & rs.Fields("FormPg1").Value & ".jpg") Then
                                File.Delete(Settings.ImageFolder & rs.Fields("FormPg1").Value & ".jpg")

                            End If
                        End If
                    End If
                    If rs.Fields("FormPg2").Value <> "" AndAlso Array.IndexOf(pKeepNames, rs.Fields("FormPg2").Value.ToString) < 0 Then
                        If rs.Fields("FormPg2").Value.ToString.Trim.IndexOf(".") > 0 Then
                            If File.Exists(Settings.ImageFolder & rs.Fields("FormPg2").Value & "") Then
                                File.Delete(Settings.ImageFolder & rs.Fields("FormPg2").Value & "")
                            End If
                        Else

                            If File.Exists(Settings.ImageFolder & rs.Fields("FormPg2").Value & ".jpg") Then
                                File.Delete(Settings.ImageFolder & rs.Fields("FormPg2").Value & ".jpg")
                            End If
                        End If
                    End If
                    rs.MoveNext()
                End While
                rs.Close()
            End If

            rs = Nothing

        Catch ex As Exception
            Call LogMessage("clsOMRForm: DeleteImages: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Session counterpart of DeleteImages. Rows are matched by SSID, class type and student
    ''' number, plus the year column chosen by YearKeyField when OperatedByYear is set, which is the
    ''' same filter as SaveRecord's session delete. Here ".jpg" is always added to the stored name.
    ''' </summary>
    Private Sub DeleteImagesSession(ByVal pSTUDNO As String, ByVal pKeepNames As String())
        Dim rs As New ADODB.Recordset
        Dim strSQL As String = ""
        Dim strField As String = ""
        Dim strValue As String = ""
        Dim blnYrSec As Boolean = True

        Try
            If Settings.YearKeyField.Trim = "txtAcademicYr" Then
                strField = "AcademicYr"
                strValue = ClassInfo.Room.Trim
                blnYrSec = False
            Else
                strField = "Yr"
                strValue = ClassInfo.SubjectCode.Trim
            End If

            If Settings.OperatedByYear Then
                strSQL = "SELECT * FROM SCANFORM WHERE " & strField & " = " & IIf(blnYrSec, Val(strValue), "'" & SqlText(strValue) & "'") & " " & _
                         "AND SSID = " & ClassInfo.SSID & " " & _
                         "AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' " & _
                         "AND StudentNo = '" & SqlText(pSTUDNO) & "' "
            Else
                strSQL = "SELECT * FROM SCANFORM WHERE SSID = " & ClassInfo.SSID & " AND ClassType = '" & SqlText(ClassInfo.ClassType) & "' AND StudentNo = '" & SqlText(pSTUDNO) & "' "
            End If

            If RunQuery(rs, strSQL) Then
                While rs.EOF = False
                    If rs.Fields("FormPg1").Value <> "" AndAlso Array.IndexOf(pKeepNames, rs.Fields("FormPg1").Value.ToString) < 0 Then
                        If File.Exists(Settings.ImageFolder & rs.Fields("FormPg1").Value & ".jpg") Then
                            File.Delete(Settings.ImageFolder & rs.Fields("FormPg1").Value & ".jpg")
                        End If
                    End If
                    If rs.Fields("FormPg2").Value <> "" AndAlso Array.IndexOf(pKeepNames, rs.Fields("FormPg2").Value.ToString) < 0 Then
                        If File.Exists(Settings.ImageFolder & rs.Fields("FormPg2").Value & ".jpg") Then
                            File.Delete(Settings.ImageFolder & rs.Fields("FormPg2").Value & ".jpg")
                        End If
                    End If
                    rs.MoveNext()
                End While
                rs.Close()
            End If

            rs = Nothing

        Catch ex As Exception
            Call LogMessage("clsOMRForm: DeleteImagesSession: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the same rules as ValidateAnsKey for AnswerKeyForm, with BypassBlankCheckBox in
    ''' place of OptionCheck.
    ''' </summary>
    Public Function ValidateAnsKeyS(ByVal pFORM As AnswerKeyForm4) As String
        Dim strMsg As String = ""
        Try
            Dim iQnIdx As Int32
            With Questions

                For iQnIdx = 1 To .Rows
                    If Not pFORM.BypassBlankCheckBox.Checked Then
                        If IsBlank(.LabelList(iQnIdx)) Then
                            strMsg &= "- Question " & iQnIdx & " Not Shaded" & vbNewLine

                        Else
                            If ContainsStarChar(.LabelList(iQnIdx)) Then
                                strMsg &= "- Question " & iQnIdx & " has Multiple Shading <" & .LabelList(iQnIdx) & ">" & vbNewLine
                            End If
                        End If
                    Else
                        If ContainsStarChar(.LabelList(iQnIdx)) Then
                            strMsg &= "- Question " & iQnIdx & " Has Multiple Shading (" & .LabelList(iQnIdx) & ")" & vbNewLine

                        End If
                    End If

                Next iQnIdx
            End With

            Return strMsg


        Catch ex As Exception
            Call LogMessage("clsOMRForm: ValidaeAnskeyS: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Deletes the image files named in FormPg1 of the ANSWERKEY rows that are about to be
    ''' replaced. The stored value is used as a full path, not joined to ImageFolder, matching the
    ''' path the delimited AssignOMRAnsKey methods put in Questions.Remark. Type "S" narrows the
    ''' match by level only, and type "C" by level and class. DISTINCT makes a path shared by many
    ''' question rows come back once.
    ''' </summary>
    Public Sub DeleteAnsKeyImage(ByVal intSSID As Integer, ByVal strClassType As String, ByVal strStudLevel As String, ByVal strStudClass As String)
        Dim rs As New ADODB.Recordset
        Try
            Dim strSQL As String = "SELECT DISTINCT FormPg1 FROM ANSWERKEY WHERE SSID = " & intSSID & " AND Yr = " & Val(ClassInfo.SubjectCode) & " AND ClassType = '" & SqlText(strClassType) & "' "
            If strClassType = "C" Or strClassType = "S" Then
                strSQL = strSQL & "AND StudLevel = '" & SqlText(strStudLevel) & "' "
                If strClassType = "C" Then strSQL = strSQL & "AND StudClass = '" & SqlText(strStudClass) & "'"
            End If

            If RunQuery(rs, strSQL) Then

                While rs.EOF = False
                    If rs.Fields("FormPg1").Value <> "" Then
                        If rs.Fields("FormPg1").Value.ToString.Trim.IndexOf(".") > 0 Then
                            If File.Exists(rs.Fields("FormPg1").Value & "") Then
                                File.Delete(rs.Fields("FormPg1").Value & "")
                            End If
                        Else

                            If File.Exists(rs.Fields("FormPg1").Value & ".jpg") Then
                                File.Delete(rs.Fields("FormPg1").Value & ".jpg")
                            End If

                        End If
                    End If


                    rs.MoveNext()
                End While
                rs.Close()
            End If

            rs = Nothing

        Catch ex As Exception
            Call LogMessage("clsOMRForm: DeleteAnskeyImage: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Counts the files directly inside pDirPath, not in subfolders. With pFileExt set, it counts
    ''' only files whose extension matches, ignoring case. FileInfo.Extension includes the dot, so
    ''' pass ".jpg" rather than "jpg". A missing folder is logged and 0 is returned.
    ''' </summary>
    Public Function getTotalFiles(ByVal pDirPath As String, Optional ByVal pFileExt As String = "") As Int32
        Dim iCnt As Int32 = 0
        Try
            Dim files() As String = Directory.GetFiles(pDirPath)
            If pFileExt.Trim = "" Then
                iCnt = files.Length
            Else
                For iIdx As Int32 = 0 To files.Length - 1
                    Dim objFInfo As New System.IO.FileInfo(files(iIdx).ToString())
                    If objFInfo.Extension.Trim.ToLower = pFileExt.Trim.ToLower Then
                        iCnt = iCnt + 1
                    End If
                Next
            End If
        Catch ex As Exception
            Call LogMessage("clsOMRForm: getTotalFiles:", ex, True)
        End Try
        Return iCnt
    End Function

    ''' <summary>
    ''' Loads a 60-question scheme key. Each key is the raw character at pStartPos + i, so a blank
    ''' stays a single space; GetQnShadedScheme trims when it looks for the last shaded key. IIf
    ''' evaluates both branches, so ScoreData.Weights is read for every question even when Grade is
    ''' not "A", and it must reach index 60.
    ''' </summary>
    Public Sub AssignOMRAnsKeyScheme(ByVal pNCSData As String, ByVal pStartPos As Int32)

        Try
            Dim iQnIdx As Int32
            Dim strData As String = pNCSData
            With Questions
                For iQnIdx = 1 To 60
                    .Ids(iQnIdx) = iQnIdx
                    .LabelList(iQnIdx) = ""
                    .LabelList(iQnIdx) = Mid(strData, pStartPos + iQnIdx, 1)
                    ' With Grade "A", each question's score comes from ScoreData.Weights.
                    ' Otherwise it is 1.
                    .ScoreA(iQnIdx) = IIf(Questions.Grade = "A", ScoreData.Weights(iQnIdx), 1)
                    .ScoreB(iQnIdx) = 0
                    .ScoreC(iQnIdx) = 0
                    .ScoreD(iQnIdx) = 0
                    .Keys(iQnIdx) = 0
                Next iQnIdx

                ' With Grade "A", Rows is ScoreData.Pages rather than the last shaded
                ' question.
                .Rows = GetQnShadedScheme()
            End With
        Catch ex As Exception
            Call LogMessage("clsOMRForm: AssignOMRAnsKeyScheme: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' With Grade "A", the count comes from ScoreData.Count rather than from the key. Otherwise it
    ''' is the highest of questions 60 down to 1 whose key is not blank after trimming, or 0. On an
    ''' exception it logs and returns 0.
    ''' </summary>
    Private Function GetQnShadedScheme() As Integer
        Dim iQnIdx As Int32 : Dim iQnShaded As Integer
        Try
            With Questions
                If .Grade = "A" Then
                    iQnShaded = ScoreData.Count
                Else
                    For iQnIdx = 60 To 1 Step -1
                        If .LabelList(iQnIdx).ToString.Trim <> "" Then
                            iQnShaded = iQnIdx
                            Exit For
                        End If
                    Next

                End If
                Return iQnShaded
            End With
        Catch ex As Exception
            Call LogMessage("clsOMRForm: GetQnShadedSheme: EXERROR: ")
            Call LogMessage("", ex, True)
        End Try

    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '…' SQL literal: "it's" becomes
    ''' "it''s". Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal pValue As String) As String
        If pValue Is Nothing Then Return ""
        Return pValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Removes every "#" so the value cannot end the #…# date literal it is placed in. Nothing
    ''' becomes an empty string.
    ''' </summary>
    Private Shared Function SqlDate(ByVal pValue As String) As String
        If pValue Is Nothing Then Return ""
        Return pValue.Replace("#", "")
    End Function

End Class
