''' <summary>
''' ClassManagementForm's import settings: the CVTPARAM format read by GetImportParams (each field
''' a column number or "start-length"), the chosen file, and the "year|level|class" keys already
''' in the database.
''' </summary>
Public Structure ClassEditState
    Public FormatName As String
    Public FormatType As String
    Public Delimiter As String
    Public NRIC As String
    Public StudName As String
    Public Yr As String
    Public StudLevel As String
    Public StudClass As String
    Public RegNo As String
    Public FilePath As String
    Public Part1File As String
    Public FileExtension As String
    Public ExistingKeys As Collection
    Public Action As String
End Structure
