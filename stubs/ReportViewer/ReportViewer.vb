' Stand-in for the ReportViewer control (Microsoft.Reporting.WinForms), a renderer: RefreshReport shows each data source's rows in a grid, one tab a source.
Imports System.Windows.Forms

Public Class ReportViewer
    Inherits UserControl
    Private ReadOnly Pages As New TabControl With {.Dock = DockStyle.Fill}
    Public ReadOnly Property LocalReport As New LocalReport
    Public Property ShowExportButton As Boolean = True
    Public Property ZoomMode As ZoomMode

    Public Sub New()
        Controls.Add(Pages)
    End Sub
    ' Print layout and zoom change nothing: the grid has one layout.
    Public Sub SetDisplayMode(Mode As DisplayMode)
    End Sub
    Public Sub RefreshReport()
        Pages.TabPages.Clear()
        For Each source In LocalReport.DataSources
            Dim page As New TabPage(source.Name)
            page.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .DataSource = source.Value})
            Pages.TabPages.Add(page)
        Next
    End Sub
End Class

Public Class LocalReport
    Public ReadOnly Property DataSources As New List(Of ReportDataSource)
    Public Property ReportEmbeddedResource As String
    Public Property ReportPath As String
    Public Property EnableExternalImages As Boolean
End Class

Public Class ReportDataSource
    Public Property Name As String
    Public Property Value As Object
End Class

Public Enum DisplayMode
    PrintLayout = 1
End Enum

Public Enum ZoomMode
    FullPage
    PageWidth
End Enum
