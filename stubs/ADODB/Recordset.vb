' ADODB stand-in: a client-side Recordset; all rows are read at Open and then walked in memory.

Public Class Recordset
    Friend ReadOnly Names As New List(Of String)
    Private Rows As List(Of Object())
    Private Position As Integer

    Public ReadOnly Property Fields As New Fields(Me)

    ' rs!Name and rs("Name")
    Default Public ReadOnly Property Item(Index As Object) As Field
        Get
            Return Fields(Index)
        End Get
    End Property

    ' Source is the SQL text (on ActiveConnection) or a Command; none opens a recordset of the appended fields.
    Public Sub Open(Optional Source As Object = Nothing, Optional ActiveConnection As Object = Nothing, Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional Options As Integer = -1)
        ' CursorType, LockType and Options are ignored; ADO uses them to choose the cursor and
        ' locking.
        If Rows IsNot Nothing Then Throw Opened()
        Dim table As New List(Of Object())
        If Source IsNot Nothing Then
            Dim cmd = TryCast(Source, Command)
            Using sql = If(cmd Is Nothing, CType(ActiveConnection, Connection).Prepare(CStr(Source), Nothing), cmd.ActiveConnection.Prepare(cmd.CommandText, cmd.Parameters)),
                  r = sql.ExecuteReader()
                Names.Clear()
                For i = 0 To r.FieldCount - 1
                    Names.Add(r.GetName(i))
                Next
                While r.Read()
                    Dim row(r.FieldCount - 1) As Object
                    For i = 0 To r.FieldCount - 1
                        row(i) = Jet.ReadValue(r, i)
                    Next
                    table.Add(row)
                End While
            End Using
        End If
        Rows = table
        Position = 0
    End Sub

    Public Sub Close()
        If Rows Is Nothing Then Throw Closed()
        Rows = Nothing
    End Sub

    Public ReadOnly Property State As Integer
        Get
            Return If(Rows Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
        End Get
    End Property

    Public ReadOnly Property EOF As Boolean
        Get
            Return Position >= Data.Count
        End Get
    End Property

    Public ReadOnly Property BOF As Boolean
        Get
            ' True only when there are no rows; in ADO it is also true when the position is before
            ' the first record.
            Return Data.Count = 0
        End Get
    End Property

    Public ReadOnly Property RecordCount As Integer
        Get
            Return Data.Count
        End Get
    End Property

    Public Sub MoveFirst()
        If Data.Count = 0 Then Throw NoRecord()
        Position = 0
    End Sub

    Public Sub MoveNext()
        If EOF Then Throw NoRecord()
        Position += 1
    End Sub

    Public Sub AddNew()
        ' The new row stays in memory and is never written to the database, where ADO saves it on
        ' Update.
        Data.Add(Enumerable.Repeat(Of Object)(DBNull.Value, Names.Count).ToArray())
        Position = Data.Count - 1
    End Sub

    ' One field name, optionally followed by ASC or DESC.
    Public WriteOnly Property Sort As String
        Set(value As String)
            ' Takes one field, and an empty value throws; ADO takes a comma-separated list, and an
            ' empty string restores the original order.
            Dim key = value.Trim().Split(" "c)
            Dim i = Fields(key(0)).Index
            Dim sorted = Data.OrderBy(Function(row) row(i))
            If key.Last().Equals("DESC", StringComparison.OrdinalIgnoreCase) Then sorted = Data.OrderByDescending(Function(row) row(i))
            Rows = sorted.ToList()
            Position = 0
        End Set
    End Property

    Private ReadOnly Property Data As List(Of Object())
        Get
            If Rows Is Nothing Then Throw Closed()
            Return Rows
        End Get
    End Property

    Friend Property Cell(index As Integer) As Object
        Get
            If EOF Then Throw NoRecord()
            Return Rows(Position)(index)
        End Get
        Set(value As Object)
            If EOF Then Throw NoRecord()
            Rows(Position)(index) = value
        End Set
    End Property

    Friend Shared Function Opened() As Exception
        Return New InvalidOperationException("Operation is not allowed when the object is open.")
    End Function

    Friend Shared Function Closed() As Exception
        Return New InvalidOperationException("Operation is not allowed when the object is closed.")
    End Function

    Private Shared Function NoRecord() As Exception
        Return New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
    End Function
End Class

Public Class RecordsetClass
    Inherits Recordset
End Class

Public Class Fields
    Private ReadOnly Owner As Recordset

    Friend Sub New(owner As Recordset)
        Me.Owner = owner
    End Sub

    ' By name without case, as ADO, or by ordinal.
    Default Public ReadOnly Property Item(Index As Object) As Field
        Get
            Dim i = If(TypeOf Index Is String, Owner.Names.FindIndex(Function(n) n.Equals(CStr(Index), StringComparison.OrdinalIgnoreCase)), CInt(Index))
            If i < 0 OrElse i >= Owner.Names.Count Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal.")
            Return New Field(Owner, i)
        End Get
    End Property

    Public Sub Append(Name As String, Type As DataTypeEnum, Optional DefinedSize As Integer = 0, Optional Attrib As FieldAttributeEnum = FieldAttributeEnum.adFldUnspecified)
        ' Only the name is kept; ADO also records the field's type, size and attributes.
        Owner.Names.Add(Name)
    End Sub
End Class

Public Class Field
    Private ReadOnly Owner As Recordset
    Friend ReadOnly Index As Integer

    Friend Sub New(owner As Recordset, index As Integer)
        Me.Owner = owner
        Me.Index = index
    End Sub

    Public Property Value As Object
        Get
            Return Owner.Cell(Index)
        End Get
        Set(value As Object)
            Owner.Cell(Index) = value
        End Set
    End Property
End Class
