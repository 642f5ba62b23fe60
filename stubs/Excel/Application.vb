' Stand-in for Excel's Application, Workbooks, Workbook, Sheets and Window (Microsoft.Office.Interop.Excel): CreateObject("Excel.Application") finds it by its ProgId; ClosedXML holds the workbooks.
Imports System.IO
Imports System.Runtime.InteropServices
Imports ClosedXML.Excel

<ProgId("Excel.Application")>
Public Class Application
    Public ReadOnly Property Workbooks As New Workbooks(Me)
    ' Display settings are kept and change nothing: there is no window.
    Public Property DisplayAlerts As Object = True
    Public Property ScreenUpdating As Object = True
    Public Property EnableEvents As Object = True
    Public Property Visible As Object = False
    Public Property WindowState As Object
    ' The range of the last Selection.Copy and the text it put on the clipboard.
    Friend CopiedRange As Range
    Friend CopiedText As String

    Public ReadOnly Property Application As Application
        Get
            Return Me
        End Get
    End Property
    Public ReadOnly Property ActiveWorkbook As Workbook
        Get
            Return Workbooks.Active
        End Get
    End Property
    Public ReadOnly Property ActiveSheet As Worksheet
        Get
            Return ActiveWorkbook.ActiveSheet
        End Get
    End Property
    Public ReadOnly Property Sheets As Sheets
        Get
            Return ActiveWorkbook.Sheets
        End Get
    End Property
    Public ReadOnly Property Worksheets As Sheets
        Get
            Return ActiveWorkbook.Sheets
        End Get
    End Property
    Public ReadOnly Property Range(Cell1 As String) As Range
        Get
            Return ActiveSheet.Range(Cell1)
        End Get
    End Property
    Public ReadOnly Property Cells As Range
        Get
            Return ActiveSheet.Cells
        End Get
    End Property
    Public ReadOnly Property Selection As Range
        Get
            Return ActiveSheet.Selection
        End Get
    End Property
    Public ReadOnly Property ActiveCell As Range
        Get
            Return New Range(ActiveSheet, ActiveSheet.Selection.XL.FirstCell().AsRange())
        End Get
    End Property
    Public ReadOnly Property ActiveWindow As Window
        Get
            ' SelectedSheets hides or shows only the active sheet, while its Item and Count still
            ' reach every sheet; in Excel it holds just the selected sheets.
            Return New Window With {.SelectedSheets = New Sheets(ActiveWorkbook, True)}
        End Get
    End Property
    ''' <summary>
    ''' Always a blank Chart, where Excel gives Nothing when no chart is active.
    ''' </summary>
    Public ReadOnly Property ActiveChart As New Chart

    Public Sub Quit()
        ' Unsaved changes are dropped without asking, whatever DisplayAlerts is; Excel asks to
        ' save them when alerts are on.
        Workbooks.Close()
    End Sub
End Class

Public Class Workbooks
    Private ReadOnly App As Application
    Private ReadOnly Books As New List(Of Workbook)
    Friend Active As Workbook

    Friend Sub New(App As Application)
        Me.App = App
    End Sub
    ' Reads the workbook by its content, so an Open XML workbook opens under an .xls name too;
    ' binary .xls (BIFF) files can't be read and throw.
    Public Function Open(Filename As String, Optional [ReadOnly] As Boolean = False) As Workbook
        ' ReadOnly is ignored, so the workbook can still be saved over its file, which Excel
        ' refuses for a read-only workbook.
        Active = New Workbook(App, New XLWorkbook(New MemoryStream(File.ReadAllBytes(Filename))), Filename)
        Books.Add(Active)
        Return Active
    End Function
    ' Closes every workbook without saving it.
    Public Sub Close()
        For Each b In Books.ToArray()
            b.Close(False)
        Next
    End Sub
    Friend Sub Remove(Book As Workbook)
        Books.Remove(Book)
        Active = Books.LastOrDefault()
        Book.XL.Dispose()
    End Sub
End Class

Public Class Workbook
    Friend ReadOnly App As Application
    Friend ReadOnly XL As XLWorkbook
    Private ReadOnly Wrappers As New Dictionary(Of IXLWorksheet, Worksheet)
    Private FullName As String
    Friend Changed As Boolean
    Public Property ActiveSheet As Worksheet

    Friend Sub New(App As Application, XL As XLWorkbook, FullName As String)
        Me.App = App
        Me.XL = XL
        Me.FullName = FullName
        ActiveSheet = Wrap(If(XL.Worksheets.FirstOrDefault(Function(w) w.TabActive), XL.Worksheet(1)))
    End Sub
    Friend Function Wrap(Sheet As IXLWorksheet) As Worksheet
        If Not Wrappers.ContainsKey(Sheet) Then Wrappers(Sheet) = New Worksheet(Me, Sheet)
        Return Wrappers(Sheet)
    End Function
    Public ReadOnly Property Sheets As Sheets
        Get
            Return New Sheets(Me, False)
        End Get
    End Property
    Public ReadOnly Property Worksheets As Sheets
        Get
            Return Sheets
        End Get
    End Property
    ' Writes an Open XML workbook whatever the name or FileFormat (ClosedXML writes no binary .xls).
    Public Sub SaveAs(Filename As String, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing, Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing)
        ' Password and the other options are dropped.
        Using f = File.Create(Filename)
            XL.SaveAs(f)
        End Using
        FullName = Filename
        Changed = False
    End Sub
    Public Sub Close(Optional SaveChanges As Boolean = False)
        ' With SaveChanges omitted nothing is saved here; Excel asks the user.
        If SaveChanges AndAlso Changed Then SaveAs(FullName)
        App.Workbooks.Remove(Me)
    End Sub
End Class

Public Class Sheets
    Private ReadOnly Book As Workbook
    Private ReadOnly SelectedOnly As Boolean

    Friend Sub New(Book As Workbook, SelectedOnly As Boolean)
        Me.Book = Book
        Me.SelectedOnly = SelectedOnly
    End Sub
    ' A name (String) or a 1-based position.
    Default Public ReadOnly Property Item(Index As Object) As Worksheet
        Get
            If TypeOf Index Is String Then Return Book.Wrap(Book.XL.Worksheet(CStr(Index)))
            Return Book.Wrap(Book.XL.Worksheet(CInt(Index)))
        End Get
    End Property
    Public ReadOnly Property Count As Integer
        Get
            Return Book.XL.Worksheets.Count
        End Get
    End Property
    ' Adds "SheetN" before the active sheet and makes it active, as Excel does.
    Public Function Add() As Worksheet
        Dim n = Count + 1
        While Book.XL.Worksheets.Contains("Sheet" & n)
            n += 1
        End While
        Dim added = Book.Wrap(Book.XL.Worksheets.Add("Sheet" & n, Book.ActiveSheet.XL.Position))
        added.Select()
        Book.Changed = True
        Return added
    End Function
    Public WriteOnly Property Visible As Boolean
        Set(value As Boolean)
            For Each s In If(SelectedOnly, {Book.ActiveSheet}, Book.XL.Worksheets.Select(AddressOf Book.Wrap).ToArray())
                s.Show(value)
            Next
        End Set
    End Property
End Class

Public Class Window
    Public Property SelectedSheets As Sheets
End Class
