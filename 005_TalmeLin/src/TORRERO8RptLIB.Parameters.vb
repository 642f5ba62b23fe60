' Declares a structure inside the partial class that keeps file names, paths, session and student
' selections, per-question arrays and window object references together as one record. It has
' fields only, so it does nothing unless other code fills it and reads it.
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Imports System


Partial Public Class TORRERO8RptLIB

    Public Structure UDT_PARAMETERS
        Dim INIFileName As String
        Dim DataBaseName As String
        Dim PDataBaseName As String

        Dim AppID As String
        Dim AppTitle As String
        Dim AppVersion As String
        Dim AppPath As String
        Dim ReportPath As String
        Dim ImageStorePath As String

        Dim ReportProcName As String

        Dim Year As String
        Dim SessionNo As Integer
        Dim SessionName As String
        Dim SchoolLevelPrefix As String
        Dim SchoolClassPrefix As String

        Dim StudentLevel As String
        Dim StudentClass As String
        Dim StudentSubject As String
        Dim StudentTest As String
        Dim StudentClassType As String

        Dim StudentNo As String
        Dim StudentName As String

        Dim StudentNoType As String
        Dim RecSourceRef As String
        Dim TotalRecordCount As Integer
        Dim AnswerKeyTimeStamp As String

        ''' <summary>
        ''' These five arrays have no bounds, so in a new instance each one is Nothing until code
        ''' sizes it with ReDim. Indexing before that throws a NullReferenceException.
        ''' </summary>
        Dim Answer() As String
        Dim Correct() As Single
        Dim Wrong() As Single
        Dim Multiple() As Single
        Dim Blank() As Single

        Dim MaxNoOfQns As Short
        Dim MaxActiveQns As Short
        Dim MaxMarks As Single

        ''' <summary>
        ''' Copying this structure copies these references, so the copy shares the same form, list
        ''' view, grid and arrays as the original.
        ''' </summary>
        Dim oForm As System.Windows.Forms.Form
        Dim oListView As System.Windows.Forms.ListView
        Dim colSTUDINFO() As String
        Dim FormImage() As String
        Dim SectionNo() As String
        Dim SectionName() As String

        Dim TotSection As Integer
        Dim TotMergeClass As Integer
        Dim oGridView As DataGridView
        Dim screenPercentage As Integer
        Dim dblLowestQT As Double
        Dim dblHighestQT As Double
        Dim TotSurvey As Integer
        Dim MaxQuestionOnForm As Integer

    End Structure

End Class
