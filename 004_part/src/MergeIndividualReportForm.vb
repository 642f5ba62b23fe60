' Opens a report viewer that, on load, resolves one connection string and points the title and
' merge-individual adapters at it. It then picks the embedded merge report definition and fills
' the report dataset. The report renders full page in print layout, and closing the form disposes
' it.
Imports Microsoft.Reporting.WinForms


Public Class MergeIndividualReportForm

    Private Sub frmRptViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'This method bind data to Data
        Try
            Me.Text = "Merge Individual Report"
            Dim DB As New DbConnectionSettings
            ' The shared connection string is needed before either adapter fills, and a blank or
            ' whitespace-only value falls back to getDBConnString.
            If DB.ConnectionString.Trim = "" Then DB.ConnectionString = DB.getDBConnString()
            Me.TitleTableAdapter.Connection.ConnectionString = DB.ConnectionString
            Me.MergeIndividualTableAdapter.Connection.ConnectionString = DB.ConnectionString

            Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "TORRERO8.ReportMIndvScheme.rdlc"
            Me.MergeIndividualTableAdapter.Fill(Me.ReportDataSet.PTitle)
            Me.TitleTableAdapter.Fill(Me.ReportDataSet.PIndividual)
            Me.ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
            Me.ReportViewer1.ZoomMode = ZoomMode.FullPage

            ' Refreshing comes after the data and display settings, so one render shows all of
            ' them.
            Me.ReportViewer1.RefreshReport()

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub
    Private Sub frmRptIndvMerge_FormClosed(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing here frees the form and the components it holds once it closes.
        Dispose()
    End Sub
End Class
