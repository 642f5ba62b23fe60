' Stand-in for the Excel interop enums the program names (Microsoft.Office.Interop.Excel), with Excel's values.
Public Enum XlFileFormat
    xlExcel8 = 56
End Enum

Public Enum XlWindowState
    xlMaximized = -4137
    xlMinimized = -4140
End Enum

Public Enum Constants
    xlSolid = 1
    xlAutomatic = -4105
End Enum
