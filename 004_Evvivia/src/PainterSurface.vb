Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing

Partial Friend Class PainterSurface
    Private _BMP As Bitmap
    Public WriteOnly Property BMP() As Bitmap
        Set(ByVal value As Bitmap)
            ' Keeps the caller's reference, not a copy, so disposing that bitmap elsewhere
            ' affects this surface.
            _BMP = value
        End Set
    End Property
End Class
