' ADODB stand-in: a Connection opens the file that a Jet connection string's Data Source names, with SQLite.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Class Connection
    Private Db As SqliteConnection

    Shared Sub New()
        Jet.RegisterFunctions()
    End Sub

    ' Every recordset is read whole at Open, so the cursor is always on the client.
    Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer

    Public ReadOnly Property State As Integer
        Get
            Return If(Db Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
        End Get
    End Property

    ' The provider, password and user are not needed by SQLite; a missing file fails as in Jet.
    Public Sub Open(ConnectionString As String, Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
        If Db IsNot Nothing Then Throw Recordset.Opened()
        Dim file = Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim().Replace("\"c, "/"c)
        If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Could not find file '" & file & "'.", file)
        Dim conn As New SqliteConnection("Data Source=" & file & ";Pooling=False")
        conn.Open()
        Db = conn
    End Sub

    ' Releases the file at once, so that it can be copied or replaced.
    Public Sub Close()
        If Db Is Nothing Then Throw Recordset.Closed()
        Db.Dispose()
        Db = Nothing
    End Sub

    ' A transaction on the connection, one level deep: BeginTrans returns the level, 1, as ADO returns its nesting level.
    Public Function BeginTrans() As Integer
        Execute("BEGIN")
        Return 1
    End Function

    Public Sub CommitTrans()
        Execute("COMMIT")
    End Sub

    Public Sub RollbackTrans()
        Execute("ROLLBACK")
    End Sub

    Public Sub Execute(CommandText As String, Optional ByRef RecordsAffected As Integer = 0)
        Using cmd = Prepare(CommandText, Nothing)
            RecordsAffected = cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' The statement in SQLite's dialect with the parameters bound to its ? marks in order.
    Friend Function Prepare(sql As String, params As Parameters) As SqliteCommand
        If Db Is Nothing Then Throw Recordset.Closed()
        Dim cmd = Db.CreateCommand()
        cmd.CommandText = Jet.ToSqlite(sql)
        If params IsNot Nothing Then
            For Each p In params
                cmd.Parameters.Add(New SqliteParameter With {.Value = p.SqlValue})
            Next
        End If
        Return cmd
    End Function
End Class

Public Class Command
    Public Property ActiveConnection As Connection
    Public Property CommandText As String = ""
    Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdUnspecified
    Public ReadOnly Property Parameters As New Parameters

    Public Function CreateParameter(Optional Name As String = "", Optional Type As DataTypeEnum = DataTypeEnum.adEmpty, Optional Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional Size As Integer = 0, Optional Value As Object = Nothing) As Parameter
        Return New Parameter With {.Type = Type, .Value = Value}
    End Function

    Public Sub Execute(Optional ByRef RecordsAffected As Integer = 0)
        Using cmd = ActiveConnection.Prepare(CommandText, Parameters)
            RecordsAffected = cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class

Public Class Parameters
    Inherits List(Of Parameter)

    Public Sub Append(Item As Parameter)
        Add(Item)
    End Sub
End Class

Public Class Parameter
    Public Property Type As DataTypeEnum
    Public Property Value As Object

    ' The value converted to the parameter's type, as ADO converts it; dates as Jet.DateText.
    Friend ReadOnly Property SqlValue As Object
        Get
            If Value Is Nothing OrElse IsDBNull(Value) Then Return DBNull.Value
            Select Case Type
                Case DataTypeEnum.adInteger : Return CInt(Value)
                Case DataTypeEnum.adSingle, DataTypeEnum.adDouble : Return CDbl(Value)
                Case DataTypeEnum.adDate : Return Jet.DateText(CDate(Value))
                Case DataTypeEnum.adVarWChar : Return CStr(Value)
            End Select
            Return Value
        End Get
    End Property
End Class
