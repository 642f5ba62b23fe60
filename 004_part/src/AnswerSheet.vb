''' <summary>
''' Holds one exam's answer key and one scanned student sheet, each as a string of two-digit bubble
''' codes, and decodes them into an array of AnswerItem records. The key must be loaded first,
''' through KeyAnswers, AssignValue with keyAnswer, or SetFormattedAnswerKey, because only those
''' paths size the item array. The student answers and the per-item "|"-separated points, weights,
''' caps and bonuses then fill that same array by index. GetAnswer turns a code into an option
''' number or letter according to ScoringMode, and GetBinaryAns encodes the other way from a
''' ListView column. The totals read back across all items.
''' </summary>
Public Class AnswerSheet

    '
    ' Begin Module Level Constant Declarations
    '
    Private Const strDelimitor As String = "|"

    ''' <summary>
    ''' Selects which string GetBinaryAns and AssignValue write: the key, which AssignValue also
    ''' decodes into fresh items, or the student scan.
    ''' </summary>
    Public Enum AnswerSource
        keyAnswer = 0
        studentAnswer = 1
    End Enum

    '
    ' Begin Module Level Variable Declarations
    '
    Private strStudentAnswers As String
    ''' <summary>
    ''' Holds one two-character code per item, in item order. A single mark is a power of two such
    ''' as 04, 00 is blank, and any other value decodes as a multiple mark.
    ''' </summary>
    Private strKeyAnswers As String
    Private strItemWeights As String
    Private strItemPoints As String
    Private strItemCaps As String
    Private strItemBonuses As String
    ''' <summary>
    ''' "N" decodes to option numbers and "A" to letters. With any other value, GetAnswer returns "
    ''' " for a single mark and GetBinaryAns appends nothing for that row.
    ''' </summary>
    Private strScoringMode As String
    Private strLabel As String
    Private strSubject As String
    Private strSection As String
    Private strStudentId As String
    Private strStudentName As String
    Private strTerm As String
    Private strCourse As String
    Private strRemarks As String
    Private strComment As String
    Private strTag As String
    ''' <summary>
    ''' Built only by the key paths. Every other setter and total walks it from 0 to UBound, so it
    ''' must exist first.
    ''' </summary>
    Private udtItems() As AnswerItem
    Private lngExamId As Long
    Private lngRevision As Long
    Private sngPassingScore As Single
    Private sngFullScore As Single

    '
    ' Begin Class Level Property Declarations
    '
    Public ReadOnly Property Items() As AnswerItem()
        Get
            ' Returns the array reference itself, not a copy, so changes to its elements reach
            ' this sheet.
            Items = udtItems
        End Get
    End Property

    Public Property KeyAnswers() As String
        Get
            KeyAnswers = strKeyAnswers
        End Get
        Set(value As String)
            Dim intLoopCounter As Long
            Dim lngTempKey As Long
            '
            lngTempKey = -1
            strKeyAnswers = value
            ' Allows two characters per item: a 6-character key gives UBound 2, which is three
            ' items. Any previous items are discarded.
            ReDim udtItems(CInt(strKeyAnswers.Length / 2 - 1))

            ' Reads the pairs starting at characters 1, 3, 5 and so on. In mode A, "0401" gives
            ' the items "C" and "A".
            For intLoopCounter = 1 To strKeyAnswers.Length Step 2
                lngTempKey = lngTempKey + 1
                udtItems(lngTempKey) = New AnswerItem
                udtItems(lngTempKey).strKeyAnswer = GetAnswer(Mid(strKeyAnswers, intLoopCounter, 2))
            Next
        End Set
    End Property

    Public Property StudentAnswers() As String
        Get
            StudentAnswers = strStudentAnswers
        End Get
        Set(value As String)
            Dim intLoopCounter As Long
            Dim lngTempKey As Long
            '
            lngTempKey = -1
            strStudentAnswers = value

            ' Decodes exactly as many pairs as the key has items, starting at characters 1, 3, 5.
            ' Extra characters are ignored.
            For intLoopCounter = 0 To UBound(udtItems)
                lngTempKey = lngTempKey + 2
                udtItems(intLoopCounter).strScanAnswer = GetAnswer(Mid(strStudentAnswers, lngTempKey, 2))
            Next
        End Set
    End Property

    Public Property ScoringMode() As String
        Get
            ScoringMode = strScoringMode
        End Get
        Set(value As String)
            strScoringMode = value
        End Set
    End Property

    Public Property Label() As String
        Get
            Label = strLabel
        End Get
        Set(value As String)
            strLabel = value
        End Set
    End Property

    Public Property ExamId() As Long
        Get
            ExamId = lngExamId
        End Get
        Set(value As Long)
            lngExamId = value
        End Set
    End Property

    Public Property Subject() As String
        Get
            Subject = strSubject
        End Get
        Set(value As String)
            strSubject = value
        End Set
    End Property

    Public Property StudentId() As String
        Get
            StudentId = strStudentId
        End Get
        Set(value As String)
            Dim lngLoopCounter As Long
            '
            strStudentId = value

            ' Strips one leading "0" per pass, with the number of passes bounded by the original
            ' length. "00123" becomes "123", and "000" becomes "".
            For lngLoopCounter = 1 To strStudentId.Length
                If Mid(strStudentId, 1, 1) <> "0" Then
                    Exit For
                End If
                strStudentId = Mid(strStudentId, 2)
            Next
            ' Trim runs after the stripping, so a value with leading spaces such as " 007" keeps
            ' its zeros and becomes "007".
            strStudentId = strStudentId.Trim()
        End Set
    End Property

    Public Property StudentName() As String
        Get
            StudentName = strStudentName
        End Get
        Set(value As String)
            strStudentName = value
        End Set
    End Property

    Public Property Section() As String
        Get
            Section = strSection
        End Get
        Set(value As String)
            strSection = value
        End Set
    End Property

    Public Property Term() As String
        Get
            Term = strTerm
        End Get
        Set(value As String)
            strTerm = value
        End Set
    End Property

    Public Property Course() As String
        Get
            Course = strCourse
        End Get
        Set(value As String)
            strCourse = value
        End Set
    End Property

    Public Property Revision() As Long
        Get
            Revision = lngRevision
        End Get
        Set(value As Long)
            lngRevision = value
        End Set
    End Property

    Public Property Remarks() As String
        Get
            Remarks = strRemarks
        End Get
        Set(value As String)
            strRemarks = value
        End Set
    End Property

    Public Property Comment() As String
        Get
            Comment = strComment
        End Get
        Set(value As String)
            strComment = value
        End Set
    End Property

    Public Property Tag() As String
        Get
            Tag = strTag
        End Get
        Set(value As String)
            strTag = value
        End Set
    End Property

    '
    ' Begin Additional Property Declarations
    '
    Public Property ItemPoints() As String
        Get
            ItemPoints = strItemPoints
        End Get
        Set(value As String)
            Dim intLoopCounter As Long
            Dim strArr() As String
            '
            strItemPoints = value
            '
            strArr = Split(value, strDelimitor, -1, CompareMethod.Text)
            '
            For intLoopCounter = 0 To UBound(udtItems)
                ' Val reads the leading number of each field and gives 0 for blank or non-numeric
                ' text. The split needs at least one field per item, or the index runs past it.
                udtItems(intLoopCounter).sngMaxMarks = Val(strArr(intLoopCounter))
            Next
        End Set
    End Property

    Public Property ItemWeights() As String
        Get
            ItemWeights = strItemWeights
        End Get
        Set(value As String)
            Dim intLoopCounter As Long
            Dim strArr() As String
            '
            strItemWeights = value
            '
            strArr = Split(value, strDelimitor, -1, CompareMethod.Text)
            '
            For intLoopCounter = 0 To UBound(udtItems)
                ' Uses the same per-item split as ItemPoints, stored as the negative-marking
                ' allocation.
                udtItems(intLoopCounter).sngNegMarkingAlloc = Val(strArr(intLoopCounter))
            Next
        End Set
    End Property

    Public Property ItemCaps() As String
        Get
            ItemCaps = strItemCaps
        End Get
        Set(value As String)
            Dim intLoopCounter As Long
            Dim strArr() As String
            '
            strItemCaps = value
            '
            strArr = Split(value, strDelimitor, -1, CompareMethod.Text)
            '
            For intLoopCounter = 0 To UBound(udtItems)
                ' Uses the same per-item split as ItemPoints, stored as the minimum allocation.
                udtItems(intLoopCounter).sngMinMarkingAlloc = Val(strArr(intLoopCounter))
            Next
        End Set
    End Property

    Public Property ItemBonuses() As String
        Get
            ItemBonuses = strItemBonuses
        End Get
        Set(value As String)
            Dim intLoopCounter As Long
            Dim strArr() As String
            '
            strItemBonuses = value
            '
            strArr = Split(value, strDelimitor, -1, CompareMethod.Text)
            '
            For intLoopCounter = 0 To UBound(udtItems)
                ' Unlike Val in the three sibling setters, CSng raises an error on a blank or
                ' non-numeric field and reads numbers by the current culture.
                udtItems(intLoopCounter).sngPartMarkingAlloc = CSng(strArr(intLoopCounter))
            Next
        End Set
    End Property

    Public ReadOnly Property TotalItemValue() As Single
        Get
            Dim singMarks As Single = 0.0
            Dim lngTempKey As Long
            '
            For lngTempKey = 0 To UBound(udtItems)
                ' Sums each item's sngTotalMarkAllocated; no member of this class assigns that
                ' field.
                singMarks = singMarks + udtItems(lngTempKey).sngTotalMarkAllocated
            Next
            TotalItemValue = singMarks

        End Get
    End Property

    Public ReadOnly Property TotalPoints() As Single
        Get
            Dim singMarks As Single = 0.0
            Dim lngTempKey As Long
            '
            For lngTempKey = 0 To UBound(udtItems)
                ' Sums the per-item maximum marks set from ItemPoints, so "2|3|1" gives 6.
                singMarks = singMarks + udtItems(lngTempKey).sngMaxMarks
            Next
            TotalPoints = singMarks

        End Get
    End Property

    Public ReadOnly Property TotalMinimum() As Single
        Get
            Dim singMarks As Single = 0.0
            Dim lngTempKey As Long
            '
            For lngTempKey = 0 To UBound(udtItems)
                ' Adds, for each item, the smallest of its weight, cap and bonus values. An item
                ' with 1, -0.5 and 0 contributes -0.5.
                singMarks = singMarks + DetermineMinimum(udtItems(lngTempKey).sngNegMarkingAlloc, udtItems(lngTempKey).sngMinMarkingAlloc, udtItems(lngTempKey).sngPartMarkingAlloc)
            Next
            TotalMinimum = singMarks

        End Get
    End Property

    Public Property PassingScore() As Single
        Get
            PassingScore = sngPassingScore
        End Get
        Set(value As Single)
            sngPassingScore = value
        End Set
    End Property

    Public Property FullScore() As Single
        Get
            FullScore = sngFullScore
        End Get
        Set(value As Single)
            sngFullScore = value
        End Set
    End Property

    '
    ' Begin Public Helper Methods
    '
    Public Sub GetBinaryAns(lvw As System.Windows.Forms.ListView, Index As Integer, udeScan As AnswerSource)
        Dim intItemIndex As Integer
        Dim answer As String = ""
        Dim keyAnswerSingle As String
        Dim itemCount As Integer
        Dim strType As String

        ' Encodes column Index of every row, the reverse of GetAnswer. The result is stored
        ' without rebuilding udtItems, so the items keep their old decoded answers.
        itemCount = lvw.Items.Count

        For intItemIndex = 0 To itemCount - 1
            keyAnswerSingle = lvw.Items.Item(intItemIndex).SubItems.Item(Index).Text

            ' A single space means blank and becomes "00". A "*" means a multiple mark and becomes
            ' 12, which GetAnswer reads back as "*" because 12 is not a power of two.
            If keyAnswerSingle = " " Then
                answer = answer & "00"
            Else
                If keyAnswerSingle = "*" Then
                    answer = answer & "12"
                Else

                    strType = strScoringMode
                    Select Case strType
                        Case "N"
                            ' Option n becomes 2^(n-1), padded to two digits, so "3" gives 04.
                            answer = answer & Format(2 ^ (Val(keyAnswerSingle) - 1), "00")

                        Case "A"
                            ' Letters count from A, so "C" gives 2^2, written as 04.
                            answer = answer & Format(2 ^ (Asc(keyAnswerSingle) - Asc("A")), "00")
                    End Select
                End If
            End If
        Next
        '
        '
        Select Case udeScan

            Case AnswerSource.keyAnswer
                strKeyAnswers = answer

            Case AnswerSource.studentAnswer
                strStudentAnswers = answer
        End Select

    End Sub

    Public Sub SetFormattedAnswerKey(strValue As String)
        Dim arrAns() As String
        Dim arrKey() As String
        Dim intLoopCounter As Long

        ' Expects at least four ";;"-separated fields. The fourth is kept as the raw key string,
        ' and the third holds the decoded answers joined by "|", one item per entry, so nothing is
        ' decoded here.
        arrAns = Split(strValue, ";;")
        strKeyAnswers = arrAns(3)
        arrKey = Split(arrAns(2), strDelimitor)
        ReDim udtItems(UBound(arrKey))

        For intLoopCounter = 0 To UBound(arrKey)
            udtItems(intLoopCounter) = New AnswerItem
            udtItems(intLoopCounter).strKeyAnswer = arrKey(intLoopCounter)
        Next
        ' Assigning each stored string back to its own property re-runs that setter over the new
        ' item array. Each string must already hold a field per item, and ItemBonuses raises an
        ' error on a blank field.
        ItemPoints = strItemPoints
        ItemBonuses = strItemBonuses
        ItemCaps = strItemCaps
        ItemWeights = strItemWeights
    End Sub

    Public Function AssignValue(udeScan As AnswerSource, strBuffer As String) As String
        Dim lngTempKey As Long
        Dim intSplitLength As Integer
        Dim lngLoopCounter As Long
        '
        lngTempKey = -1
        ' Returns "" on success, and a message only when a key scan is all blanks.
        AssignValue = ""

        Select Case udeScan

            Case AnswerSource.keyAnswer
                intSplitLength = strBuffer.Length - 1

                ' Drops trailing "00" pairs. Mid without a length returns the tail, which after
                ' each cut is the last pair, so "040000" becomes "04". Blanks in the middle stay.
                For lngLoopCounter = intSplitLength To 1 Step -2
                    If Mid(strBuffer, lngLoopCounter) <> "00" Then
                        Exit For
                    Else
                        strBuffer = Left(strBuffer, lngLoopCounter - 1)
                    End If
                Next

                ' An all-blank key is refused, and the previous key and items are kept.
                If strBuffer = "" Then
                    AssignValue = "Empty Answer Key is scanned"
                    Exit Function
                End If

                strKeyAnswers = strBuffer
                ReDim udtItems(CInt(strKeyAnswers.Length / 2 - 1))

                For lngLoopCounter = 1 To strKeyAnswers.Length Step 2
                    lngTempKey = lngTempKey + 1
                    udtItems(lngTempKey) = New AnswerItem
                    udtItems(lngTempKey).strKeyAnswer = GetAnswer(Mid(strKeyAnswers, lngLoopCounter, 2))
                Next

            Case AnswerSource.studentAnswer
                ' Decoded against the current item count as in the StudentAnswers setter, with no
                ' trimming.
                strStudentAnswers = strBuffer

                For lngLoopCounter = 0 To UBound(udtItems)
                    lngTempKey = lngTempKey + 2
                    udtItems(lngLoopCounter).strScanAnswer = GetAnswer(Mid(strStudentAnswers, lngTempKey, 2))
                Next

        End Select
    End Function

    Public Function GetAnswer(strValue As String) As String
        GetAnswer = " "

        ' A blank code gives " ". A value whose base-2 log has a fractional part, such as 03 or
        ' 12, means more than one bubble was marked and gives "*".
        If strValue = "00" Then
        Else
            If InStr(1, (Math.Log(Val(strValue)) / Math.Log(2)).ToString(System.Globalization.CultureInfo.InvariantCulture), ".", CompareMethod.Text) > 0 Then
                GetAnswer = "*"
            Else
                Select Case strScoringMode
                    Case "N"
                        ' In mode N, "04" gives a log of 2, plus 1, so "3"; the number is
                        ' converted to the string result implicitly.
                        GetAnswer = Math.Log(Val(strValue)) / Math.Log(2) + 1
                    Case "A"
                        ' In mode A, 65 is the character code of "A", so "04" gives 2 + 65, which
                        ' is "C".
                        GetAnswer = Chr(Math.Log(Val(strValue)) / Math.Log(2) + 65)
                End Select
            End If
        End If
    End Function

    Public Function GetFormattedAns(strValue As String) As String
        Dim intCounter As Long

        ' Decodes each pair and joins the results with "|", the form SetFormattedAnswerKey splits.
        ' In mode A, "0401" gives "C|A".
        GetFormattedAns = GetAnswer(Mid(strValue, 1, 2))

        For intCounter = 3 To strValue.Length Step 2
            GetFormattedAns = GetFormattedAns + "|" + GetAnswer(Mid(strValue, intCounter, 2))
        Next
    End Function

    '
    ' Begin Class Level Private Functions
    '
    Private Function DetermineMinimum(sng1 As Single, sng2 As Single, sng3 As Single) As Single
        '
        DetermineMinimum = sng1

        ' Keeps the smallest of the three values; on a tie, the earlier argument is kept.
        If sng2 < DetermineMinimum Then
            DetermineMinimum = sng2
        End If

        If sng3 < DetermineMinimum Then
            DetermineMinimum = sng3
        End If

    End Function

End Class

' ======  End of Class AnswerSheet ====================
