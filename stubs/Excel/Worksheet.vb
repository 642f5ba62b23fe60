' Stand-in for Excel's Worksheet, Range and Shape (Microsoft.Office.Interop.Excel) over ClosedXML; formatting, page setup and charts are taken and do nothing.
Imports System.Globalization
Imports System.Windows.Forms
Imports ClosedXML.Excel
Imports ClosedXML.Excel.Drawings

Public Class Worksheet
    Friend ReadOnly Book As Workbook
    Friend ReadOnly XL As IXLWorksheet
    Friend Selection As Range
    Public ReadOnly Property PageSetup As New PageSetup
    Public ReadOnly Property HPageBreaks As New HPageBreaks

    Friend Sub New(Book As Workbook, XL As IXLWorksheet)
        Me.Book = Book
        Me.XL = XL
        Selection = Range("A1")
    End Sub
    Public Property Name As String
        Get
            Return XL.Name
        End Get
        Set(value As String)
            XL.Name = value
            Book.Changed = True
        End Set
    End Property
    Public ReadOnly Property Range(Cell1 As String) As Range
        Get
            Return New Range(Me, XL.Range(Cell1))
        End Get
    End Property
    Public ReadOnly Property Cells As Range
        Get
            Return New Range(Me, XL.Range(1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber))
        End Get
    End Property
    Public ReadOnly Property Shapes As Shapes
        Get
            Return New Shapes(Me)
        End Get
    End Property
    Public Function ChartObjects(Index As Object) As Chart
        ' Any index gives a blank Chart, even with no charts on the sheet, where Excel raises an
        ' error.
        Return New Chart
    End Function

    ''' <summary>
    ''' A hidden sheet is selected like any other; Excel raises an error instead.
    ''' </summary>
    Public Sub [Select]()
        For Each s In Book.XL.Worksheets
            s.TabSelected = False
        Next
        XL.TabSelected = True
        XL.TabActive = True
        Book.ActiveSheet = Me
    End Sub
    ' Hiding the active sheet makes the first visible sheet active, as in Excel.
    Friend Sub Show(Visible As Boolean)
        XL.Visibility = If(Visible, XLWorksheetVisibility.Visible, XLWorksheetVisibility.Hidden)
        If Not Visible AndAlso Book.ActiveSheet Is Me Then Book.Wrap(Book.XL.Worksheets.First(Function(s) s.Visibility = XLWorksheetVisibility.Visible)).Select()
        Book.Changed = True
    End Sub
    ' The copy is named "Name (2)" and becomes the active sheet.
    Public Sub Copy(Optional Before As Worksheet = Nothing, Optional After As Worksheet = Nothing)
        Dim n = 2
        While Book.XL.Worksheets.Contains(Name & " (" & n & ")")
            n += 1
        End While
        ' With neither Before nor After the copy goes to the end of this workbook; Excel puts it
        ' in a new workbook.
        Dim position = If(After IsNot Nothing, After.XL.Position + 1, If(Before IsNot Nothing, Before.XL.Position, Book.XL.Worksheets.Count + 1))
        Book.Wrap(XL.CopyTo(Name & " (" & n & ")", position)).Select()
        Book.Changed = True
    End Sub
    Public Sub Delete()
        ' No confirmation is asked, whatever DisplayAlerts is, unlike Excel.
        XL.Delete()
        If Book.ActiveSheet Is Me Then Book.Wrap(Book.XL.Worksheet(1)).Select()
        Book.Changed = True
    End Sub
    ' Pastes at the selection: the range of the last Selection.Copy while the clipboard still holds
    ' its text, else the clipboard text, tab-separated columns and one row a line.
    Public Sub Paste()
        Dim App = Book.App
        ' An empty clipboard empties the first selected cell; Excel raises an error when there is
        ' nothing to paste.
        Dim text = If(Clipboard.ContainsText(), Clipboard.GetText(), "")
        Dim target = Selection.XL.FirstCell()
        If App.CopiedRange IsNot Nothing AndAlso text = App.CopiedText Then
            target.CopyFrom(App.CopiedRange.XL)
        Else
            Dim rows = text.Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
            For r = 0 To rows.Length - 1
                Dim fields = rows(r).Split(ChrW(9))
                For c = 0 To fields.Length - 1
                    Excel.Range.Put(target.CellBelow(r).CellRight(c), fields(c), False)
                Next
            Next
        End If
        Book.Changed = True
    End Sub
    ''' <summary>
    ''' Shows nothing and returns at once; Excel's preview waits until it is closed.
    ''' </summary>
    Public Sub PrintPreview()
    End Sub
End Class

Public Class Range
    Private ReadOnly Sheet As Worksheet
    Friend ReadOnly XL As IXLRange
    Public ReadOnly Property Font As New Font
    Public ReadOnly Property Interior As New Interior
    Public Property ColumnWidth As Object
    Public Property RowHeight As Object
    Public Property HorizontalAlignment As Object

    Friend Sub New(Sheet As Worksheet, XL As IXLRange)
        Me.Sheet = Sheet
        Me.XL = XL
    End Sub
    ' Puts a value as if typed: text starting with "=" is a formula, text that reads as a number
    ' is that number, empty text empties the cell.
    Friend Shared Sub Put(Cell As IXLCell, Value As Object, R1C1 As Boolean)
        Dim text = TryCast(Value, String)
        Dim number As Double
        If text IsNot Nothing AndAlso text.StartsWith("=") Then
            If R1C1 Then Cell.FormulaR1C1 = text Else Cell.FormulaA1 = text
        ElseIf text IsNot Nothing AndAlso Double.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, number) Then
            Cell.Value = number
        Else
            Cell.Value = XLCellValue.FromObject(If("".Equals(Value), Nothing, Value), CultureInfo.CurrentCulture)
        End If
    End Sub
    Private Sub PutAll(Value As Object, R1C1 As Boolean)
        For Each c In XL.Cells(False)
            Put(c, Value, R1C1)
        Next
        Sheet.Book.Changed = True
    End Sub
    Public WriteOnly Property Value As Object
        Set(value As Object)
            PutAll(value, False)
        End Set
    End Property
    Public WriteOnly Property FormulaR1C1 As Object
        Set(value As Object)
            PutAll(value, True)
        End Set
    End Property
    ' The first cell as Excel shows it.
    Public ReadOnly Property Text As String
        Get
            Return XL.FirstCell().GetFormattedString()
        End Get
    End Property
    ' Points from the sheet's top and left edges (a column of width w takes 7w + 5 pixels).
    Public ReadOnly Property Top As Double
        Get
            Return Enumerable.Range(1, XL.RangeAddress.FirstAddress.RowNumber - 1).Sum(Function(r) XL.Worksheet.Row(r).Height)
        End Get
    End Property
    Public ReadOnly Property Left As Double
        Get
            Return Enumerable.Range(1, XL.RangeAddress.FirstAddress.ColumnNumber - 1).Sum(Function(c) (XL.Worksheet.Column(c).Width * 7 + 5) * 0.75)
        End Get
    End Property
    Public ReadOnly Property EntireColumn As Range
        Get
            Return New Range(Sheet, XL.Worksheet.Range(1, XL.RangeAddress.FirstAddress.ColumnNumber, XLHelper.MaxRowNumber, XL.RangeAddress.LastAddress.ColumnNumber))
        End Get
    End Property

    Public Sub [Select]()
        ' Works on any sheet; Excel raises an error when the range's sheet is not the active one.
        Sheet.Selection = Me
    End Sub
    ' With a destination the cells are copied there; without one the range is kept for the next
    ' Paste and its text goes to the clipboard, as in Excel.
    Public Sub Copy(Optional Destination As Range = Nothing)
        If Destination IsNot Nothing Then
            Destination.XL.FirstCell().CopyFrom(XL)
            Destination.Sheet.Book.Changed = True
            Return
        End If
        Dim App = Sheet.Book.App
        App.CopiedRange = Me
        App.CopiedText = String.Join("", XL.Rows().Select(Function(r) String.Join(vbTab, r.Cells(False).Select(Function(c) c.GetFormattedString())) & vbCrLf))
        Clipboard.SetText(App.CopiedText)
    End Sub
    Public Sub ClearContents()
        XL.Clear(XLClearOptions.Contents)
        Sheet.Book.Changed = True
    End Sub
    Public Sub Merge()
    End Sub
    Public Sub AutoFit()
    End Sub
End Class

Public Class Shapes
    Private ReadOnly Sheet As Worksheet

    Friend Sub New(Sheet As Worksheet)
        Me.Sheet = Sheet
    End Sub
    ' Embeds the picture; Left, Top, Width and Height are in points.
    Public Function AddPicture(Filename As String, LinkToFile As Object, SaveWithDocument As Object, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
        ' A Width or Height of -1, which keeps the picture's own size in Excel, is taken as a size
        ' here.
        Dim picture = Sheet.XL.AddPicture(Filename)
        picture.Placement = XLPicturePlacement.Move
        picture.Width = CInt(Width / 0.75)
        picture.Height = CInt(Height / 0.75)
        Sheet.Book.Changed = True
        Return New Shape(picture) With {.Left = Left, .Top = Top}
    End Function
End Class

Public Class Shape
    Private ReadOnly Picture As IXLPicture
    Public Property Rotation As Object

    Friend Sub New(Picture As IXLPicture)
        Me.Picture = Picture
    End Sub
    Public Property Top As Double
        Get
            Return Picture.Top * 0.75
        End Get
        Set(value As Double)
            Picture.MoveTo(Picture.Left, CInt(value / 0.75))
        End Set
    End Property
    Public Property Left As Double
        Get
            Return Picture.Left * 0.75
        End Get
        Set(value As Double)
            Picture.MoveTo(CInt(value / 0.75), Picture.Top)
        End Set
    End Property
End Class

' A chart object, the active chart, its chart area and title: all accepted, nothing drawn.
Public Class Chart
    Public Property HasTitle As Object
    Public Property Text As Object
    Public ReadOnly Property ChartArea As Chart
        Get
            Return Me
        End Get
    End Property
    Public ReadOnly Property ChartTitle As Chart
        Get
            Return Me
        End Get
    End Property
    Public ReadOnly Property Characters As Chart
        Get
            Return Me
        End Get
    End Property
    Public Sub Activate()
    End Sub
    Public Sub [Select]()
    End Sub
End Class

Public Class Font
    Public Property Name As Object
    Public Property Size As Object
    Public Property ColorIndex As Object
    Public Property Bold As Object
    Public Property Color As Object
    Public Property TintAndShade As Object
End Class

Public Class Interior
    Public Property Pattern As Object
    Public Property PatternColorIndex As Object
    Public Property Color As Object
    Public Property TintAndShade As Object
    Public Property PatternTintAndShade As Object
End Class

Public Class PageSetup
    Public Property LeftHeader As Object
    Public Property CenterHeader As Object
    Public Property RightHeader As Object
    Public Property LeftFooter As Object
    Public Property CenterFooter As Object
    Public Property RightFooter As Object
    Public Property TopMargin As Object
End Class

Public Class HPageBreaks
    Public Sub Add(Before As Object)
    End Sub
End Class
