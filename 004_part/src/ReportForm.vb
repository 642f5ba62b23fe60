''' <summary>
''' The start-up splash of modules 1 and 8, the same window as ScanForm7.
''' </summary>
Public Class ReportForm
    Inherits ScanForm7
End Class
