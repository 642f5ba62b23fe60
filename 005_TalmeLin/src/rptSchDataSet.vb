''' <summary>
''' The print data set of the frmIndividual* reports, as the tables of rptSch.MDB: PIndividual
''' (one row a student: number, ID, name, marks, class line, images, answers "01".."120") and
''' PTitle (the report's title row). All columns are text.
''' </summary>
Public Class rptSchDataSet
    Inherits DataSet
    Public ReadOnly PIndividual As DataTable = Tables.Add("PIndividual")
    Public ReadOnly PTitle As DataTable = Tables.Add("PTitle")

    Public Sub New()
        For Each C As String In Split("IdentityNo IdentityFormatNo IdentityName StudentName Marks Percentage Title CardImage ReportImage")
            PIndividual.Columns.Add(C)
        Next
        For Q As Integer = 1 To 120
            PIndividual.Columns.Add(Format(Q, "00"))
        Next
        For Each C As String In Split("Title Subject Test Footer")
            PTitle.Columns.Add(C)
        Next
    End Sub
End Class

Namespace rptSchDataSetTableAdapters

    ''' <summary>
    ''' Reads the table of rptSch.MDB (beside the program) named as the data table.
    ''' </summary>
    Public Class PIndividualTableAdapter
        Public ClearBeforeFill As Boolean = True

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Dim adoCONN As New ADODB.Connection
            Dim rs As New ADODB.Recordset
            If ClearBeforeFill Then dataTable.Clear()
            adoCONN.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\rptSch.MDB")
            rs.Open("SELECT * FROM " & dataTable.TableName, adoCONN, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                Dim row As DataRow = dataTable.NewRow
                For Each C As DataColumn In dataTable.Columns
                    row(C) = rs.Fields(C.ColumnName).Value
                Next
                dataTable.Rows.Add(row)
                Fill += 1
                rs.MoveNext()
            Loop
            rs.Close()
            adoCONN.Close()
        End Function
    End Class

    Public Class PTitleTableAdapter
        Inherits PIndividualTableAdapter
    End Class

End Namespace
