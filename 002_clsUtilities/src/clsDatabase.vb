' Runs SQL against an ODBC data source and returns scalar ids, success flags, rows or whole
' DataSets. Each public operation opens its own connection through ConnectDB, does its work, and
' closes it through DisconnectDB, both on success and in its Catch block. The connection fields
' must be filled before the first call. The string built from them is cached in sConnectionString,
' so later changes to those fields have no effect until that string is cleared. Exceptions never
' reach the caller: they are written to objLog, and the method returns 0, False or Nothing
' instead.
Imports System
Imports System.Data
Imports System.Data.Odbc

Public Class clsDatabase
    Public objLog As New clsLog

    Public sDBMode As ODBC_MODE = ODBC_MODE.SQLDRIVER_MODE
    Public sDBDriver As String = ""
    Public sDBHost As String = ""
    Public sDBName As String = ""
    Public sDSNName As String = ""
    Public sDBUid As String = ""
    Public sDBPwd As String = ""
    ''' <summary>
    ''' When this is non-empty it is used exactly as given and the fields above are ignored.
    ''' ConnectDB fills it on its first successful build.
    ''' </summary>
    Public sConnectionString As String = ""

#Region "Class Variables"
    ''' <summary>
    ''' Holds only the connection of the operation in progress. Every public method replaces it by
    ''' calling ConnectDB and closes it before returning, so one instance runs one operation at a
    ''' time.
    ''' </summary>
    Private objConnection As OdbcConnection

    Public Enum ODBC_MODE
        SQLDRIVER_MODE
        DSN_MODE
    End Enum
#End Region

    ''' <summary>
    ''' Returns True only when the connection ends in the Open state. Any exception is logged and
    ''' yields False, which makes the calling method skip its work and return its default value.
    ''' </summary>
    Private Function ConnectDB() As Boolean
        Dim bReturn As Boolean = False

        Try
            ' Construct the ODBC Connection string if not yet supplied
            If sConnectionString.Length = 0 Then
                With Me
                    Select Case sDBMode
                        Case ODBC_MODE.SQLDRIVER_MODE
                            ' Produces, for example, "Driver={X};Server=h;Database=d;UID=u;Pwd=p;"
                            ' from driver X, host h, database d, user u and password p.
                            .sConnectionString = "Driver={" + sDBDriver + "};" + _
                                                    "Server=" + sDBHost + ";" + _
                                                    "Database=" + sDBName + ";" + _
                                                    "UID=" + sDBUid + ";" + _
                                                    "Pwd=" + sDBPwd + ";"

                        ' DSN mode leaves driver, server and database to the named data source and
                        ' adds only the credentials.
                        Case ODBC_MODE.DSN_MODE
                            .sConnectionString = "DSN=" + sDSNName + ";" + _
                                                "UID=" + sDBUid + ";" + _
                                                "Pwd=" + sDBPwd + ";"
                    End Select
                End With
            End If

            ' Establish connection
            objConnection = New OdbcConnection(sConnectionString)
            objConnection.Open()
            ' Waits until the connection has left the Connecting state, so the state check below
            ' sees the final outcome.
            Do
            Loop While objConnection.State = ConnectionState.Connecting

            If objConnection.State = ConnectionState.Open Then
                bReturn = True
            End If
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' Called from the Catch blocks as well as the success paths, so any failure in Close or
    ''' Dispose is logged and swallowed and never hides the original error.
    ''' </summary>
    Private Sub DisconnectDB()
        Try
            objConnection.Close()
            objConnection.Dispose()
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try
    End Sub

    ' Inserts a new row in an existing table via stored procedure
    ' which also returns the resulting row id 
    Public Function InsertNewRowNReturnRowID(ByVal sStoredProcName As String, _
                                        ByVal sParam1Name As String, _
                                        ByVal sParam1Value As Object, _
                                        ByVal sqlParam1Type As SqlDbType, _
                                        Optional ByVal sParam2Name As String = "", _
                                        Optional ByVal sParam2Value As Object = Nothing, _
                                        Optional ByVal sqlParam2Type As SqlDbType = SqlDbType.NVarChar, _
                                        Optional ByVal sParam3Name As String = "", _
                                        Optional ByVal sParam3Value As Object = Nothing, _
                                        Optional ByVal sqlParam3Type As SqlDbType = SqlDbType.NVarChar, _
                                        Optional ByVal sParam4Name As String = "", _
                                        Optional ByVal sParam4Value As Object = Nothing, _
                                        Optional ByVal sqlParam4Type As SqlDbType = SqlDbType.NVarChar, _
                                        Optional ByVal sParam5Name As String = "", _
                                        Optional ByVal sParam5Value As Object = Nothing, _
                                        Optional ByVal sqlParam5Type As SqlDbType = SqlDbType.NVarChar, _
                                        Optional ByVal sOutputParamName As String = "") As Integer


        ' Stays 0 when the connection fails or any step throws, so callers cannot tell a failure
        ' apart from an id of 0.
        Dim iReturn As Integer = 0

        Try

            If ConnectDB() Then

                Dim objCommand As OdbcCommand
                Dim objParameter1 As OdbcParameter
                Dim objOutputParameter As OdbcParameter
                ' ODBC binds parameters by position, so one placeholder is added for each input
                ' whose name is non-empty, plus one for the output. For example, with parameters 1
                ' and 3 named, the command becomes "{ CALL proc(?, ?, ?) }".
                Dim sParamPlaceHolders As String = "?"

                ' An optional parameter counts as present by its name, not its value. A named
                ' parameter with a Nothing value still takes a slot.
                If sParam2Name <> "" Then
                    sParamPlaceHolders += ", ?"
                End If

                If sParam3Name <> "" Then
                    sParamPlaceHolders += ", ?"
                End If

                If sParam4Name <> "" Then
                    sParamPlaceHolders += ", ?"
                End If

                If sParam5Name <> "" Then
                    sParamPlaceHolders += ", ?"
                End If

                ' Out parameter
                sParamPlaceHolders += ", ?"

                ' Uses the ODBC call escape syntax, so the driver translates it into its own
                ' stored-procedure call.
                objCommand = New OdbcCommand("{ CALL " + sStoredProcName + "(" + sParamPlaceHolders + ") }", objConnection)
                objCommand.CommandType = CommandType.StoredProcedure

                objParameter1 = objCommand.Parameters.AddWithValue(sParam1Name, sParam1Value)
                objParameter1.Direction = ParameterDirection.Input

                ' These blocks test the same names, in the same order, as the placeholder blocks
                ' above. That keeps parameters and placeholders aligned even when a middle
                ' parameter such as 2 is skipped.
                If sParam2Name <> "" Then
                    Dim objParameter As OdbcParameter = objCommand.Parameters.AddWithValue(sParam2Name, sParam2Value)
                    objParameter.Direction = ParameterDirection.Input
                End If

                If sParam3Name <> "" Then
                    Dim objParameter As OdbcParameter = objCommand.Parameters.AddWithValue(sParam3Name, sParam3Value)
                    objParameter.Direction = ParameterDirection.Input
                End If

                If sParam4Name <> "" Then
                    Dim objParameter As OdbcParameter = objCommand.Parameters.AddWithValue(sParam4Name, sParam4Value)
                    objParameter.Direction = ParameterDirection.Input
                End If

                If sParam5Name <> "" Then
                    Dim objParameter As OdbcParameter = objCommand.Parameters.AddWithValue(sParam5Name, sParam5Value)
                    objParameter.Direction = ParameterDirection.Input
                End If

                ' Added last to match the final placeholder. It is declared InputOutput with an
                ' integer type, so the procedure must write the new row id into its last
                ' parameter.
                objOutputParameter = objCommand.Parameters.Add(sOutputParamName, OdbcType.Int)
                objOutputParameter.Direction = ParameterDirection.InputOutput

                ' The scalar result is discarded. The id is read from the output parameter after
                ' execution.
                objCommand.ExecuteScalar()
                ' If the procedure leaves the output unset, CInt fails on the database null. The
                ' Catch then logs the error and the method returns 0.
                iReturn = CInt(objCommand.Parameters(sOutputParamName).Value)

                objCommand = Nothing
                objParameter1 = Nothing
                objOutputParameter = Nothing

                ' Disconnect the DB connection after successfully getting the specific output parameter value
                DisconnectDB()
            End If

        Catch ex As Exception
            DisconnectDB()
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return iReturn
    End Function

    ' Updates row values via a given SQL statement string.
    Public Function UpdateRows(ByVal sSQLStatement As String, Optional ByVal bCheckRowsAffected As Boolean = True) As Boolean
        ' With checking on, an UPDATE that matches no rows returns False even though it ran
        ' without error.
        Dim bReturn As Boolean = False

        Try
            If ConnectDB() Then
                Dim iResult As Integer
                Dim objCommand As OdbcCommand = New OdbcCommand(sSQLStatement, objConnection)

                ' ExecuteNonQuery returns the affected row count. For statements that report no
                ' count it can be -1, which also fails the check below.
                iResult = objCommand.ExecuteNonQuery

                If bCheckRowsAffected = True Then
                    ' Check if there is/are any row affected by the update SQL statement
                    If iResult > 0 Then
                        bReturn = True
                    End If
                Else
                    ' No checking of rows affected by the query
                    ' (If this is set by the calling function, this is implicitly accepting a negative effect)
                    bReturn = True
                End If

                objCommand.Dispose()
                DisconnectDB()
            End If
        Catch ex As Exception
            DisconnectDB()
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return bReturn
    End Function

    ' Returns a set of rows based on the sSQLStatement SELECT SQL statement.
    ' The caller should be responsible for iterating the columns and rows of the returned DataRowCollection object
    Public Function ReturnRows(ByVal sSQLStatement As String) As DataRowCollection
        Dim objReturn As DataRowCollection = Nothing

        Try
            ' Returns Nothing on connection or query failure. A query that matches nothing still
            ' returns an empty collection, not Nothing.
            If ConnectDB() Then
                Dim objDataAdapter As OdbcDataAdapter = New OdbcDataAdapter(sSQLStatement, objConnection)
                Dim objDataSet As DataSet = New DataSet

                objDataAdapter.Fill(objDataSet)
                ' Only the first result table is returned. Any further result sets the statement
                ' produces are filled but dropped.
                objReturn = objDataSet.Tables(0).Rows

                objDataAdapter.Dispose()
                objDataSet.Dispose()

                DisconnectDB()
            End If
        Catch ex As Exception
            DisconnectDB()
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return objReturn
    End Function

    ' Returns an single row based on the sSQLStatement SELECT SQL statement.
    Public Function ReturnSingleRow(ByVal sSQLStatement As String) As DataRow
        ' Returns Nothing both when the query fails and when it matches no rows. Rows after the
        ' first are ignored.
        Dim objReturn As DataRow = Nothing

        Try
            ' Opens and closes its own connection through ReturnRows. Its errors are already
            ' logged there, so this Try mainly guards the indexing.
            Dim objRowCol As DataRowCollection = ReturnRows(sSQLStatement)
            If Not objRowCol Is Nothing Then
                If objRowCol.Count > 0 Then
                    objReturn = objRowCol(0)
                End If
            End If
            objRowCol = Nothing
        Catch ex As Exception
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return objReturn
    End Function

    ' Returns a dataset with a collection of datatables, given a set of table names and their respective SELECT queries.
    ' The caller should be responsible for iterating the columns and rows of the returned DataTableCollection object
    ' The table name and SQL statement should be stored in htTableQueries HashTable object
    ' (e.g. htTableQueries.Add("Name of Table", "SELECT * FROM <table name> <other sub-queries>")
    Public Function ReturnMultiTables(ByVal htTableQueries As Hashtable) As DataSet
        ' Any single failing query makes the whole call return Nothing, even if earlier tables
        ' were filled.
        Dim objReturn As DataSet = Nothing

        Try
            If ConnectDB() Then
                Dim objDataAdapter As OdbcDataAdapter = New OdbcDataAdapter
                Dim objDataSet As DataSet = New DataSet
                ' Declared without a type, so each entry is a late-bound DictionaryEntry whose Key
                ' names the table and whose Value is the SELECT text.
                Dim objItem

                ' Hashtable enumeration order does not follow insertion order, so the tables may
                ' be filled, and listed in the DataSet, in any order.
                For Each objItem In htTableQueries
                    ' Releases the previous adapter before a new one is made for the next query.
                    ' On the first pass this disposes the unused parameterless adapter created
                    ' above.
                    objDataAdapter.Dispose()
                    objDataAdapter = New OdbcDataAdapter(objItem.Value, objConnection)
                    ' Each Fill creates or fills the table named by the key in the shared DataSet.
                    ' Two queries that map to the same name would merge into one table.
                    objDataAdapter.Fill(objDataSet, objItem.Key)
                Next

                objDataAdapter.Dispose()

                objReturn = objDataSet

                DisconnectDB()
            End If
        Catch ex As Exception
            DisconnectDB()
            objLog.Log(ex.Message + " (" + ex.StackTrace + ")")
        End Try

        Return objReturn
    End Function
End Class
