' Orders two DataGridView rows by the text of one column, choosing among a day-month-name date
' comparison, a slash date-time comparison, a case-insensitive text comparison and a numeric
' comparison. Compare reads both cells, looks for letters in either text, then for month names or
' slashes in both, and builds sortable yyyyMMdd-style numbers when a date format is chosen. It
' flips the sign at the end for descending order. SortColumn and Order set the shared column index
' and direction before sorting; the defaults are column 0, ascending.
Imports System.Windows.Forms
Imports System.ComponentModel

''' <summary>
''' Sorts DataGridView rows by one column. The format is chosen from both rows' cell text,
''' so both rows are read in the same format whichever comes first.
''' </summary>
Public Class DataGridRowComparer
    Implements IComparer
    ''' <summary>
    ''' Zero-based cell index read from both rows during every comparison.
    ''' </summary>
    Dim ColToSort As Integer = 0
    Dim SortOrder As ListSortDirection = ListSortDirection.Ascending
    ''' <summary>
    ''' Shared by every branch; in the date and numeric branches it receives Doubles from Val, so
    ''' those compare by value rather than as text.
    ''' </summary>
    Dim CaseInsensitiveComparer As New CaseInsensitiveComparer()

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        Dim CompareResult As Integer
        Dim ListViewX As DataGridViewRow
        Dim ListViewY As DataGridViewRow

        ' cast the objects to be compared to DataGridViewRow objects
        ListViewX = CType(x, DataGridViewRow)
        ListViewY = CType(y, DataGridViewRow)
        Dim TextX As String = Convert.ToString(ListViewX.Cells(ColToSort).Value)
        Dim TextY As String = Convert.ToString(ListViewY.Cells(ColToSort).Value)

        ' A cell whose Value is Nothing is read as an empty string here. An empty cell has no letters and
        ' no slash, so it never selects the text or date formats by itself.
        If CheckForAlphaCharacters(TextX) OrElse CheckForAlphaCharacters(TextY) Then
            ' Both texts must carry a month abbreviation at characters 4 to 6; if only one does,
            ' the pair falls back to plain text ordering.
            If CheckForddMonthyyyy(TextX) AndAlso CheckForddMonthyyyy(TextY) Then
                'ddMMMyyyy Date Format
                Dim strStrDate As String
                Dim strEndDate As String

                'Convert ddMMMyyyy to yyyyMMdd
                strStrDate = ListViewX.Cells(ColToSort).Value.ToString
                strEndDate = ListViewY.Cells(ColToSort).Value.ToString

                ' Example: "05-Mar-2021" gives "2021" + "03" + "05" = "20210305", so later dates
                ' give larger numbers.
                Dim str1 As String = Mid(strStrDate, 8, 4) + GetMonthNo(Mid(strStrDate, 4, 3)) + Mid(strStrDate, 1, 2)
                Dim str2 As String = Mid(strEndDate, 8, 4) + GetMonthNo(Mid(strEndDate, 4, 3)) + Mid(strEndDate, 1, 2)

                CompareResult = CaseInsensitiveComparer.Compare(Val(str1), Val(str2))

            Else
                'Alphanumeric Sorting
                CompareResult = CaseInsensitiveComparer.Compare(TextX, TextY)
            End If
        ElseIf CheckForSalahCharacters(TextX) AndAlso CheckForSalahCharacters(TextY) Then
            Dim strStrDate As String
            Dim strEndDate As String

            'Convert dd/mm/yyyy hh:nn:ss to yyyymmdd hhnnss
            strStrDate = ListViewX.Cells(ColToSort).Value.ToString
            strEndDate = ListViewY.Cells(ColToSort).Value.ToString

            ' Example: "05/03/2021 14:07:09" becomes "20210305 140709", and Val skips the space to
            ' give 20210305140709; a date with no time gives "20210305 " because Mid returns ""
            ' past the end.
            Dim str1 As String = Mid(strStrDate, 7, 4) + Mid(strStrDate, 4, 2) + Mid(strStrDate, 1, 2) + " " + Mid(strStrDate, 12, 2) + Mid(strStrDate, 15, 2) + Mid(strStrDate, 18, 2)
            Dim str2 As String = Mid(strEndDate, 7, 4) + Mid(strEndDate, 4, 2) + Mid(strEndDate, 1, 2) + " " + Mid(strEndDate, 12, 2) + Mid(strEndDate, 15, 2) + Mid(strEndDate, 18, 2)

            CompareResult = CaseInsensitiveComparer.Compare(Val(str1), Val(str2))
        Else
            'Numeric Sorting
            CompareResult = CaseInsensitiveComparer.Compare(Val(TextX), Val(TextY))
        End If

        If SortOrder = ListSortDirection.Descending Then
            Return -CompareResult
        ElseIf SortOrder = ListSortDirection.Ascending Then
            Return CompareResult
        Else
            ' Reached only for a direction value outside Ascending and Descending, which makes
            ' every pair equal.
            Return 0
        End If

    End Function

    Public Property SortColumn As Integer
        Set(ByVal value As Integer)
            ColToSort = value
        End Set
        Get
            Return ColToSort
        End Get
    End Property

    Public Property Order As ListSortDirection
        Set(ByVal value As ListSortDirection)
            SortOrder = value
        End Set
        Get
            Return SortOrder
        End Get
    End Property

    ''' <summary>
    ''' A single letter anywhere in either cell is enough to move the pair out of the slash and
    ''' numeric branches.
    ''' </summary>
    Public Function CheckForAlphaCharacters(ByVal StringToCheck As String) As Boolean
        For i As Integer = 0 To StringToCheck.Length - 1
            If Char.IsLetter(StringToCheck.Chars(i)) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Strings shorter than four characters give "" from Mid and so return False.
    ''' </summary>
    Public Function CheckForddMonthyyyy(ByVal StringToCheck As String) As Boolean
        Select Case Mid(StringToCheck, 4, 3)
            Case "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Returns "" for anything not listed; Compare calls it only after CheckForddMonthyyyy has
    ''' accepted the same three characters.
    ''' </summary>
    Private Function GetMonthNo(ByVal pstrMonth As String) As String
        GetMonthNo = ""
        Select Case pstrMonth
            Case "Jan"
                GetMonthNo = "01"
            Case "Feb"
                GetMonthNo = "02"
            Case "Mar"
                GetMonthNo = "03"
            Case "Apr"
                GetMonthNo = "04"
            Case "May"
                GetMonthNo = "05"
            Case "Jun"
                GetMonthNo = "06"
            Case "Jul"
                GetMonthNo = "07"
            Case "Aug"
                GetMonthNo = "08"
            Case "Sep"
                GetMonthNo = "09"
            Case "Oct"
                GetMonthNo = "10"
            Case "Nov"
                GetMonthNo = "11"
            Case "Dec"
                GetMonthNo = "12"
        End Select

    End Function


    ''' <summary>
    ''' InStr on a single character returns 1 or 0, which converts to True or False, so any one
    ''' slash in the text returns True.
    ''' </summary>
    Function CheckForSalahCharacters(ByVal StringToCheck As String) As Boolean
        For i As Integer = 0 To StringToCheck.Length - 1
            If InStr(1, StringToCheck.Chars(i), "/") Then
                Return True
            End If
        Next
        Return False
    End Function
End Class
