' ADOX stand-in: the catalog of an ADODB stand-in connection, read from SQLite's own lists.
Public Class Catalog
    Public Property ActiveConnection As ADODB.Connection

    Public ReadOnly Property Tables As Tables
        Get
            Dim list As New Tables
            ' Only tables and views are listed, and Table has no Type; ADOX's Tables also holds
            ' system tables and gives each a Type.
            For Each name In Names(ActiveConnection, "SELECT name FROM sqlite_master WHERE type IN ('table', 'view')")
                list.Add(New Table With {.Name = name, .Connection = ActiveConnection})
            Next
            Return list
        End Get
    End Property

    ' The first column of each row of the query.
    Friend Shared Function Names(conn As ADODB.Connection, sql As String, ParamArray values() As Object) As List(Of String)
        Dim cmd As New ADODB.Command With {.ActiveConnection = conn, .CommandText = sql}
        For Each value In values
            cmd.Parameters.Append(cmd.CreateParameter(, ADODB.DataTypeEnum.adVarWChar, , , value))
        Next
        Dim rs As New ADODB.Recordset
        Dim list As New List(Of String)
        rs.Open(cmd)
        Do While Not rs.EOF
            list.Add(CStr(rs.Fields(0).Value))
            rs.MoveNext()
        Loop
        rs.Close()
        Return list
    End Function
End Class

' Looked up by name without case, as in ADOX.
Public Class Tables
    Inherits List(Of Table)

    Default Public Overloads ReadOnly Property Item(Name As String) As Table
        Get
            Dim found = Find(Function(t) t.Name.Equals(Name, StringComparison.OrdinalIgnoreCase))
            If found Is Nothing Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
            Return found
        End Get
    End Property
End Class

Public Class Table
    Public Property Name As String
    Friend Connection As ADODB.Connection

    Public ReadOnly Property Columns As List(Of Column)
        Get
            Return Catalog.Names(Connection, "SELECT name FROM pragma_table_info(?)", Name).ConvertAll(Function(n) New Column With {.Name = n})
        End Get
    End Property
End Class

Public Class Column
    Public Property Name As String
End Class
