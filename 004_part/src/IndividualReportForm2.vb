' Shows the individual report when the form opens. One connection string is resolved and given to
' both table adapters, then the report dataset is filled. The embedded report definition is
' rendered in print layout at full page, and closing the form disposes it.
Imports Microsoft.Reporting.WinForms


Public Class IndividualReportForm2

    Private Sub frmRptViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'This method bind data to Data
        Try
            Me.Text = "Individual Report"
            Dim DB As New DbConnectionSettings
            ' A blank or whitespace-only string is replaced by getDBConnString before either
            ' adapter opens a connection.
            If DB.ConnectionString.Trim = "" Then DB.ConnectionString = DB.getDBConnString()
            Me.TitleTableAdapter.Connection.ConnectionString = DB.ConnectionString
            Me.IndividualTableAdapter.Connection.ConnectionString = DB.ConnectionString

            Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "TORRERO8.ReportIndvScheme.rdlc"
            Me.IndividualTableAdapter.Fill(Me.ReportDataSet.PTitle)
            Me.TitleTableAdapter.Fill(Me.ReportDataSet.PIndividual)
            Me.ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
            Me.ReportViewer1.ZoomMode = ZoomMode.FullPage

            ' Refreshing runs last, so the viewer renders with the definition, data and display
            ' mode already set.
            Me.ReportViewer1.RefreshReport()

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub


    Private Sub frmRptIndv_FormClosed(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dispose()
    End Sub
End Class
