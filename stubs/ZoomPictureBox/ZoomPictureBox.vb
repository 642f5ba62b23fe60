' Stand-in for ZPBlib.ZoomPictureBox: draws its Image at ImagePosition, zoomed by ZoomFactor (0: fitted to the control); the mouse settings are kept and unused.
Imports System.Drawing
Imports System.Windows.Forms

Public Class ZoomPictureBox
    Inherits Control
    Private _image As Image
    Private _zoomFactor As Double
    Public Property ImagePosition As Point
    Public Property EnableMouseDragging As Boolean
    Public Property EnableMouseWheelZooming As Boolean
    Public Property MaximumZoomFactor As Double = 64
    Public Property MinimumImageWidth As Integer
    Public Property MinimumImageHeight As Integer
    Public Property MouseWheelDivisor As Integer

    Public Sub New()
        DoubleBuffered = True
    End Sub
    Public Property Image As Image
        Get
            Return _image
        End Get
        Set(value As Image)
            _image = value
            Invalidate()
        End Set
    End Property
    Public Property ZoomFactor As Double
        Get
            Return _zoomFactor
        End Get
        Set(value As Double)
            _zoomFactor = value
            Invalidate()
        End Set
    End Property
    ' ZoomFactor 0 fits the image to the control; the zoom stays between the minimum image size
    ' and MaximumZoomFactor.
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _image Is Nothing Then Return
        Dim z = If(ZoomFactor > 0, ZoomFactor, Math.Min(Width / _image.Width, Height / _image.Height))
        z = Math.Min(Math.Max(z, Math.Max(MinimumImageWidth / _image.Width, MinimumImageHeight / _image.Height)), MaximumZoomFactor)
        e.Graphics.DrawImage(_image, ImagePosition.X, ImagePosition.Y, CSng(_image.Width * z), CSng(_image.Height * z))
    End Sub
End Class
