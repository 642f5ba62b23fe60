''' <summary>
''' Database helpers act on the SCANDATA and TSESSION tables through MainDb and RunQuery. They copy
''' a TSESSION row into ClassInfo, clear all rows or one record, test for session or scan rows, and
''' find the highest SNo for the session in ClassInfo.SSID. Small string helpers swap answer codes 1
''' to 8 with A to H and split off delimited pieces. ListViewColumnSorter is an IComparer for list
''' view rows: SortColumn and Order are set before sorting, and each comparison picks a date, text
''' or numeric ordering from the first row's cell text.
''' </summary>
Public Class DatabaseManager

    ''' <summary>
    ''' initialise database DBInit()
    ''' </summary>
    Public Function dBInit() As Boolean

        ' The two tables cleared by the initialise step are emptied in this order: SCANDATA first,
        ' then TSESSION.
        Dim pstrTables(1) As String
        Dim q As Short
        Dim i As Short
        Dim bkiDone As Boolean
        Dim msgmsg As String

        pstrTables(0) = "SCANDATA"
        pstrTables(1) = "TSESSION"

        ' Stays False unless the user answers Yes and every delete finishes, so a No answer
        ' returns False. An error on TSESSION also returns False, even though SCANDATA was already
        ' emptied.
        bkiDone = False

        Try

            msgmsg = "The Function Will Delete All Data and Images From The Database." & vbCrLf & _
                     "Proceed ?"

            If MessageBox.Show(msgmsg, "Initialise Database", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                ' UBound gives 1 here, so the loop runs for indexes 0 and 1.
                For i = 0 To UBound(pstrTables)

                    MainDb.Execute("DELETE * FROM " & pstrTables(i))

                Next i

                MessageBox.Show("All Data Deleted.", "Initialise Database", MessageBoxButtons.OK, MessageBoxIcon.Information)

                bkiDone = True

            End If

            dBInit = bkiDone

        Catch ex As Exception
            ' Any failure in the prompt or the deletes is shown to the user and written to the
            ' support log before the flag is returned.
            MessageBox.Show("Init Error " & vbCrLf & ex.Message _
                , "Application Errors", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            WriteSupportLog("Error dBInit() : " & ex.Message)
            dBInit = bkiDone
        End Try

    End Function

    ''' <summary>
    ''' Fills ClassInfo from the matching TSESSION row, copying each column into a ClassInfo
    ''' property under a different name; when the query fails or finds no row, ClassInfo is left
    ''' unchanged.
    ''' </summary>
    Public Sub GetSSProperties()
        Dim rs As New ADODB.Recordset

        Dim k As Boolean

        ' The session is looked up by ClassInfo.SSID, and only the first row returned is read.
        k = RunQuery(rs, "SELECT * FROM TSESSION WHERE SSID = " & ClassInfo.SSID)
        If k Then
            If rs.EOF = False Then

                With ClassInfo
                    .Tag = rs.Fields("STPAppsNum").Value
                    .ClassSuffix = rs.Fields("Description").Value
                    .Target = rs.Fields("Location").Value
                    ' DateStarted is stored as text with a two-digit month, then a two-digit day,
                    ' then a four-digit year, joined by dashes.
                    .Region = Format(rs.Fields("DateStarted").Value, "MM-dd-yyyy")
                    .Level = rs.Fields("MaxQNs").Value
                    .SubjectCode = rs.Fields("Yr").Value
                End With

            End If
        End If

        ' The recordset is closed whether or not a row was read.
        rs.Close()
        rs = Nothing

    End Sub

    ''' <summary>
    '''   dBDeleteRecord() - deletes one scan data record
    ''' </summary>
    ''' <param name="pRecNo"></param>
    ''' <returns>true-false</returns>
    Public Function dBDeleteRecord(ByVal pRecNo As String) As Boolean

        ' Starts True and is cleared only when Execute raises, so the result reports whether the
        ' statement ran, not whether a row matched.
        Dim okdbDelete As Boolean

        okdbDelete = True

        Try

            ' Val reads the leading number from pRecNo, so "12abc" targets RecNo 12 and a
            ' non-numeric value such as "abc" becomes 0.
            MainDb.Execute("DELETE FROM SCANDATA " & _
                          " WHERE RecNo = " & Val(pRecNo))

        Catch ex As Exception
            MessageBox.Show("Problem Deleting The Record !!!" & vbCrLf & vbCrLf & Err.Description, "Delete Record", MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
            okdbDelete = False
        End Try

        dBDeleteRecord = okdbDelete

    End Function

    ''' <summary>
    ''' The result is RunQuery's return value for the TSESSION lookup by SSID.
    ''' </summary>
    Public Function SessionExist(ByVal pSSID As Short, ByVal pYEAR As Short) As Boolean
        Dim rsSiExist As New ADODB.Recordset
        Dim k As Boolean

        SessionExist = False

        k = RunQuery(rsSiExist, "SELECT SSID,Yr FROM TSESSION " & _
                        "WHERE SSID = " & pSSID & " ")
        If k Then
            SessionExist = True
        End If

        rsSiExist.Close()
        rsSiExist = Nothing

    End Function

    ''' <summary>
    ''' The result is RunQuery's return value for the SCANDATA lookup by SSID.
    ''' </summary>
    Public Function ScanDataExist(ByVal pYEAR As Short, ByVal pSSID As Short) As Boolean
        Dim rsSiExist As New ADODB.Recordset
        Dim k As Boolean

        ScanDataExist = False

        k = RunQuery(rsSiExist, "SELECT * FROM SCANDATA " & _
                        "WHERE SSID = " & pSSID)

        If k Then
            ScanDataExist = True
        End If

        rsSiExist.Close()
        rsSiExist = Nothing

    End Function


    ''' <summary>
    ''' Returns False as soon as ExtraKeys(1) or ExtraKeys(2) holds non-blank text after trimming;
    ''' True means both are blank. Index 0 is not examined.
    ''' </summary>
    Public Function EmptyImages() As Boolean

        Dim x As Short

        EmptyImages = True

        For x = 1 To 2

            If ClassInfo.ExtraKeys(x).Trim = "" Then Continue For

            EmptyImages = False

            Exit For

        Next

    End Function

    ''' <summary>
    ''' Get the last used SNo of the current session.
    ''' </summary>
    Public Function LastUsedSNo() As Integer

        Dim rsSno As New ADODB.Recordset
        Dim pstrSQL As String

        Dim SNo As Long

        SNo = 0

        ' MAX returns one row even when the session has no scan data, with a NULL value in that
        ' case, so the DBNull check leaves SNo at 0.
        pstrSQL = "SELECT MAX(SNo) FROM SCANDATA WHERE SSID = " & ClassInfo.SSID

        rsSno.Open(pstrSQL, MainDb, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If rsSno.EOF = False Then
            If IsDBNull(rsSno.Fields(0).Value) = False Then
                SNo = rsSno.Fields(0).Value
            End If
        End If

        rsSno.Close()
        rsSno = Nothing

        LastUsedSNo = SNo

    End Function


    ''' <summary>
    ''' Converts from alpha to number
    ''' </summary>
    ''' <param name="pValue"></param>
    ''' <returns>String</returns>
    Public Function SwitchToNumber(ByVal pValue As String) As String
        ' Maps A to H onto 1 to 8 and keeps '-' and '*'. Numeric text comes back unchanged. Any
        ' other text gives an empty string, including a lowercase letter or a letter with spaces
        ' around it, because the Select matches the untrimmed value.
        Dim mAns As String
        mAns = ""


        If Not IsNumeric(pValue.Trim) Then

            Select Case pValue

                Case "A"
                    mAns = "1"
                Case "B"
                    mAns = "2"
                Case "C"
                    mAns = "3"
                Case "D"
                    mAns = "4"
                Case "E"
                    mAns = "5"
                Case "F"
                    mAns = "6"
                Case "G"
                    mAns = "7"
                Case "H"
                    mAns = "8"
                Case "-"
                    mAns = "-"
                Case "*"
                    mAns = "*" '' * is for MP

            End Select
        Else
            mAns = pValue
        End If

        SwitchToNumber = mAns

    End Function

    Public Function SwitchToAlpha(ByVal pValue As String) As String

        Dim mAns As String

        ' Digits 1 to 8 map to A to H. Other numeric text such as "9" or "0" gives an empty
        ' string, and non-numeric text, letters included, is returned unchanged.
        mAns = ""

        '' If the it is numeric then Covert to Alpha
        '' upto h
        If IsNumeric(pValue.Trim) Then

            Select Case pValue

                Case "1"
                    mAns = "A"
                Case "2"
                    mAns = "B"
                Case "3"
                    mAns = "C"
                Case "4"
                    mAns = "D"
                Case "5"
                    mAns = "E"
                Case "6"
                    mAns = "F"
                Case "7"
                    mAns = "G"
                Case "8"
                    mAns = "H"
                Case "-"
                    mAns = "-"
                Case "*"
                    mAns = "*" '' MP Answer

            End Select
        Else
            mAns = pValue
        End If

        SwitchToAlpha = mAns

    End Function

    Public Function piece1(ByRef str As String, ByVal delim As String) As String
        Dim pos As Integer

        ' Splits off the text before the first delim and removes it and the delim from str in
        ' place, so repeated calls walk through a list. For str "ab,cd,ef" and delim ",", pos is
        ' 3, the result is "ab" and str becomes Right(str, 8 - 3 - 1 + 1) = "cd,ef".
        pos = InStr(str, delim)

        ' With no delim left, the whole remainder is returned and str is emptied, so the next call
        ' returns an empty string.
        If pos = 0 Then
            piece1 = str
            str = ""
        Else
            piece1 = Left(str, pos - 1)
            str = Right(str, Len(str) - pos - Len(delim) + 1)
        End If

    End Function

End Class

Public Class ListViewColumnSorter
    Implements System.Collections.IComparer

    ''' <summary>
    ''' Index of the SubItem compared; 0 is the item's own text.
    ''' </summary>
    Private mstrColumn As Integer = 0
    ''' <summary>
    ''' With None, Compare returns 0 for every pair, so all rows count as equal.
    ''' </summary>
    Private mstrOrder As SortOrder = SortOrder.None
    Private mCaseInsensitiveComparer As CaseInsensitiveComparer = New CaseInsensitiveComparer()

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Try
            Dim lResult As Integer
            Dim lvX As ListViewItem = DirectCast(x, ListViewItem)
            Dim lvY As ListViewItem = DirectCast(y, ListViewItem)
            Dim cDateFirst As String
            Dim cDateSecond As String
            Dim cDateFirstAdd As String
            Dim cDateSecondAdd As String

            ' Evaluate the comparison between the two, based on the SortColumn.
            If CheckForAlphaCharacters(lvX.SubItems(mstrColumn).Text) = True Then
                ' Only the first item's cell selects the branch; the second item's cell is read
                ' the same way without a check of its own.
                If CheckForddMonthyyyy(lvX.SubItems(mstrColumn).Text) = True Then
                    ' Reconstruct the Alpha Strings into Date numeric for text box to enable sorting
                    cDateFirst = lvX.SubItems(mstrColumn).Text
                    cDateSecond = lvY.SubItems(mstrColumn).Text

                    ' Text laid out as dd-Mon-yyyy is rebuilt as yyyyMMdd. Characters 8-11 give
                    ' the year, GetMonthNo turns characters 4-6 into a two-digit month, and
                    ' characters 1-2 give the day. Val then makes a number that orders
                    ' chronologically.
                    cDateFirstAdd = Mid(cDateFirst, 8, 4) & GetMonthNo(Mid(cDateFirst, 4, 3)) & Mid(cDateFirst, 1, 2)
                    cDateSecondAdd = Mid(cDateSecond, 8, 4) & GetMonthNo(Mid(cDateSecond, 4, 3)) & Mid(cDateSecond, 1, 2)

                    lResult = mCaseInsensitiveComparer.Compare(Val(cDateFirstAdd), Val(cDateSecondAdd))
                Else
                    lResult = mCaseInsensitiveComparer.Compare(lvX.SubItems(mstrColumn).Text, lvY.SubItems(mstrColumn).Text)
                End If
            Else

                ' With no letters present, a '/' anywhere marks the cell as a date-time of the
                ' form dd/MM/yyyy HH:mm:ss.
                If CheckForSalahCharacters(lvX.SubItems(mstrColumn).Text) = True Then
                    Dim astrDate As String
                    Dim bstrDate As String
                    Dim cstrDate As String
                    Dim dstrDate As String

                    ' Reconstruct the Alpha Strings into Date numeric for text box to enable sorting
                    astrDate = lvX.SubItems(mstrColumn).Text
                    bstrDate = lvY.SubItems(mstrColumn).Text

                    ' Positions 7-10, 4-5 and 1-2 give yyyyMMdd, and positions 12-13, 15-16 and
                    ' 18-19 give HHmmss. Val skips the space between them, so the value compares
                    ' as a single yyyyMMddHHmmss number.
                    cstrDate = Mid(astrDate, 7, 4) & Mid(astrDate, 4, 2) & Mid(astrDate, 1, 2) & " " & Mid(astrDate, 12, 2) & Mid(astrDate, 15, 2) & Mid(astrDate, 18, 2)
                    dstrDate = Mid(bstrDate, 7, 4) & Mid(bstrDate, 4, 2) & Mid(bstrDate, 1, 2) & " " & Mid(bstrDate, 12, 2) & Mid(bstrDate, 15, 2) & Mid(bstrDate, 18, 2)

                    lResult = mCaseInsensitiveComparer.Compare(Val(cstrDate), Val(dstrDate))
                Else
                    ' Other cells compare by their leading numeric value, so text with no leading
                    ' number counts as 0.
                    lResult = mCaseInsensitiveComparer.Compare(Val(lvX.SubItems(mstrColumn).Text), Val(lvY.SubItems(mstrColumn).Text))
                End If
            End If
            ' Calculate correct return value based on object comparison.
            If (mstrOrder = SortOrder.Ascending) Then
                ' Ascending sort is selected, return the normal result of the compare operation.
                Return lResult
            ElseIf (mstrOrder = SortOrder.Descending) Then
                ' Descending sort is selected, return the negative result of the compare operation.
                Return (-lResult)
            Else
                ' Return '0' to indicate that they are equal.
                Return 0
            End If
        Catch ex As Exception
            ' After logging, the function ends without a Return and so yields 0, treating the pair
            ' as equal.
            LogMessage("clsListSort: Compare: ExERROR: ")
            LogMessage("", ex, True)
        End Try
    End Function

    Public Property SortColumn() As Integer
        Set(ByVal Value As Integer)
            mstrColumn = Value
        End Set

        Get
            Return mstrColumn
        End Get
    End Property


    Public Property Order() As SortOrder
        Set(ByVal Value As SortOrder)
            mstrOrder = Value
        End Set

        Get
            Return mstrOrder
        End Get
    End Property

    ''' <summary>
    ''' True if any character is a letter; an empty string gives False.
    ''' </summary>
    Public Function CheckForAlphaCharacters(ByVal StringToCheck As String) As Boolean
        Dim x As Integer

        For x = 0 To StringToCheck.Length - 1
            If Char.IsLetter(StringToCheck(x)) Then
                Return (True)
            End If
        Next x
        Return (False)

    End Function

    ''' <summary>
    ''' Checks only characters 4-6 against the English three-letter month abbreviations,
    ''' case-sensitively; the rest of the text is not examined.
    ''' </summary>
    Public Function CheckForddMonthyyyy(ByVal StringToCheck As String) As Boolean

        Select Case Mid(StringToCheck, 4, 3)

            Case "Jan"
                Return (True)
            Case "Feb"
                Return (True)
            Case "Mar"
                Return (True)
            Case "Apr"
                Return (True)
            Case "May"
                Return (True)
            Case "Jun"
                Return (True)
            Case "Jul"
                Return (True)
            Case "Aug"
                Return (True)
            Case "Sep"
                Return (True)
            Case "Oct"
                Return (True)
            Case "Nov"
                Return (True)
            Case "Dec"
                Return (True)

        End Select
        Return (False)

    End Function
    ''' <summary>
    ''' An unmatched name returns an empty string, which shortens the rebuilt yyyyMMdd value in
    ''' Compare.
    ''' </summary>
    Private Function GetMonthNo(ByVal pstrMonth As String) As String
        Dim strMonth As String
        strMonth = ""

        Select Case pstrMonth

            Case "Jan"
                strMonth = "01"
            Case "Feb"
                strMonth = "02"
            Case "Mar"
                strMonth = "03"
            Case "Apr"
                strMonth = "04"
            Case "May"
                strMonth = "05"
            Case "Jun"
                strMonth = "06"
            Case "Jul"
                strMonth = "07"
            Case "Aug"
                strMonth = "08"
            Case "Sep"
                strMonth = "09"
            Case "Oct"
                strMonth = "10"
            Case "Nov"
                strMonth = "11"
            Case "Dec"
                strMonth = "12"

        End Select
        Return strMonth

    End Function
    ''' <summary>
    ''' True when the text contains a '/' anywhere; InStr's nonzero position for that single
    ''' character converts to True.
    ''' </summary>
    Public Function CheckForSalahCharacters(ByVal StringToCheck As String) As Boolean
        Dim x As Integer

        For x = 0 To StringToCheck.Length - 1
            If InStr(1, StringToCheck(x), "/") Then
                Return (True)
            End If
        Next x
        Return (False)

    End Function

End Class
