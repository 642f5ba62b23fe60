Option Strict Off
Option Explicit On

''' <summary>
''' The report viewers' data set "rptSchDataSet": the tables PIndividual (one row a student) and PTitle
''' (the report's title) of rptSch.MDB, filled by the adapters below. All columns are text.
''' </summary>
Partial Public Class ReportScheduleDataSet

    Private tablePIndividual As PIndividualDataTable

    Private tablePTitle As PTitleDataTable

    ''' <summary>
    ''' Both tables are created and added to Tables here, so the data set holds them from
    ''' construction and the PIndividual and PTitle properties only hand back these same instances.
    ''' </summary>
    Public Sub New()
        Me.DataSetName = "rptSchDataSet"
        Me.tablePIndividual = New PIndividualDataTable()
        Me.Tables.Add(Me.tablePIndividual)
        Me.tablePTitle = New PTitleDataTable()
        Me.Tables.Add(Me.tablePTitle)
    End Sub

    Public ReadOnly Property PIndividual() As PIndividualDataTable
        Get
            Return Me.tablePIndividual
        End Get
    End Property

    Public ReadOnly Property PTitle() As PTitleDataTable
        Get
            Return Me.tablePTitle
        End Get
    End Property

    ''' <summary>
    ''' Row-change handlers for PIndividual take the changed row and its DataRowAction, both carried
    ''' by PIndividualRowChangeEvent.
    ''' </summary>
    Public Delegate Sub PIndividualRowChangeEventHandler(ByVal sender As Object, ByVal e As PIndividualRowChangeEvent)

    Partial Public Class PIndividualDataTable

        Public Event PIndividualRowChanging As PIndividualRowChangeEventHandler

        Public Event PIndividualRowChanged As PIndividualRowChangeEventHandler

        Public Sub New()
            ' The adapters' Fill builds its query from TableName, so this name must match a table
            ' in rptSch.MDB, giving "SELECT * FROM PIndividual".
            Me.TableName = "PIndividual"
            Me.InitClass()
        End Sub
    End Class

    Public Class PIndividualRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class PIndividualRowChangeEvent
        Inherits Global.System.EventArgs

        Public Sub New(ByVal row As PIndividualRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub

        Public ReadOnly Property Row As PIndividualRow

        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class

    Public Class PTitleDataTable
        Inherits Global.System.Data.TypedTableBase(Of PTitleRow)

        Public Sub New()
            Me.TableName = "PTitle"
            ' Fill copies each column from the recordset field of the same name, so this column
            ' reads the field "Title".
            Me.Columns.Add("Title", GetType(String)).MaxLength = 255
        End Sub

        ''' <summary>
        ''' Overriding these two makes NewRow, which Fill calls, produce PTitleRow objects instead
        ''' of plain DataRow ones.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PTitleRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PTitleRow)
        End Function
    End Class

    Public Class PTitleRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class

Namespace rptSchDataSetTableAdapters

    ''' <summary>
    ''' Holds the connection string a Fill opens: a Jet string whose Data Source names the database file.
    ''' </summary>
    Public Class AdapterConnection
        ''' <summary>
        ''' The string is built when each AdapterConnection is created, so the database is looked
        ''' for beside the running program.
        ''' </summary>
        Public ConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\rptSch.MDB"
    End Class

    ''' <summary>
    ''' Reads the table of rptSch.MDB named as the data table it fills.
    ''' </summary>
    Public Class PIndividualTableAdapter
        Inherits Global.System.ComponentModel.Component

        ''' <summary>
        ''' When True, Fill empties the table first, so filling twice leaves one copy of each row;
        ''' when False, rows are appended.
        ''' </summary>
        Public ClearBeforeFill As Boolean = True

        Public ReadOnly Connection As New AdapterConnection

        Public Function Fill(ByVal dataTable As Global.System.Data.DataTable) As Integer
            Dim adoCONN As New ADODB.Connection
            Dim rs As New ADODB.Recordset
            ' The table is cleared before the connection opens, so a failed open still leaves it
            ' empty.
            If ClearBeforeFill Then dataTable.Clear()
            adoCONN.Open(Connection.ConnectionString)
            rs.Open("SELECT * FROM " & dataTable.TableName, adoCONN, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                Dim row As Global.System.Data.DataRow = dataTable.NewRow
                ' Columns are matched by name, so a table column with no field of the same name
                ' makes the Fields lookup throw out of Fill.
                For Each C As Global.System.Data.DataColumn In dataTable.Columns
                    row(C) = rs.Fields(C.ColumnName).Value
                Next
                dataTable.Rows.Add(row)
                ' Fill is the function's own return value, starting at 0, so a table of three rows
                ' returns 3.
                Fill += 1
                rs.MoveNext()
            Loop
            rs.Close()
            adoCONN.Close()
        End Function
    End Class

    ''' <summary>
    ''' This class adds nothing, so it reads PTitle only because the table it is given is named
    ''' "PTitle".
    ''' </summary>
    Public Class PTitleTableAdapter
        Inherits PIndividualTableAdapter
    End Class

End Namespace
