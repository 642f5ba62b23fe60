' ADODB stand-in: Jet's SQL dialect and values turned into SQLite's, all in this one place.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Friend Module Jet
    ' Jet's ISNUMERIC and VAL, for every connection opened after this.
    Friend Sub RegisterFunctions()
        SqliteFunction.RegisterFunction(GetType(IsNumericFunction))
        SqliteFunction.RegisterFunction(GetType(ValFunction))
    End Sub

    ' #date# literals, DELETE * FROM, TOP n and a number run into AND/OR, outside string literals.
    Friend Function ToSqlite(sql As String) As String
        Dim parts = Regex.Split(sql, "('(?:[^']|'')*')")
        Dim top As String = Nothing
        For i = 0 To parts.Length - 1 Step 2
            Dim p = Regex.Replace(parts(i), "#([^#]*)#", Function(m) "'" & DateText(JetDate(m.Groups(1).Value)) & "'")
            p = Regex.Replace(p, "\bDELETE\s+\*\s*FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
            p = Regex.Replace(p, "\b(\d+)(AND|OR)\b", "$1 $2", RegexOptions.IgnoreCase)
            If i = 0 Then
                p = Regex.Replace(p, "^(\s*SELECT\s+)TOP\s+(\d+)\s", Function(m)
                                                                         top = m.Groups(2).Value
                                                                         Return m.Groups(1).Value
                                                                     End Function, RegexOptions.IgnoreCase)
            End If
            parts(i) = p
        Next
        sql = String.Concat(parts)
        If top IsNot Nothing Then sql = sql.TrimEnd().TrimEnd(";"c) & " LIMIT " & top
        Return sql
    End Function

    ' Dates are kept as this text, which Mono.Data.Sqlite reads back as DateTime.
    Friend Function DateText(d As Date) As String
        Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    ' Jet reads a date month first, and day first when that is no date.
    Private Function JetDate(text As String) As Date
        Dim d As Date
        If Date.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
        Return Date.Parse(text, CultureInfo.GetCultureInfo("en-GB"))
    End Function

    ' A value typed by its column's declared type; a date that Jet took as text is read as Jet converted it, by the
    ' regional setting the program writes its dates in: day first (dd/MM/yyyy), and month first when that is no date.
    Friend Function ReadValue(r As SqliteDataReader, i As Integer) As Object
        Try
            Return r.GetValue(i)
        Catch ex As FormatException
            Dim d As Date
            If Date.TryParse(r.GetString(i), CultureInfo.GetCultureInfo("en-GB"), DateTimeStyles.None, d) Then Return d
            Return JetDate(r.GetString(i))
        End Try
    End Function

    <SqliteFunction(Name:="ISNUMERIC", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Private Class IsNumericFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            Return If(IsNumeric(args(0)), -1, 0)
        End Function
    End Class

    <SqliteFunction(Name:="VAL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Private Class ValFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Return Val(args(0))
        End Function
    End Class
End Module
