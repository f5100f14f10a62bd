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

    ''' <summary>
    ''' Size of the drawing buffer and of the scrollable area, when larger than the surface.
    ''' </summary>
    Public Property ExtendSize() As Size
        Get
            Return AutoScrollMinSize
        End Get
        Set(ByVal value As Size)
            AutoScrollMinSize = value
        End Set
    End Property

    ''' <summary>
    ''' The buffer drawn on the surface, made on first use as large as the surface or ExtendSize.
    ''' </summary>
    Public ReadOnly Property Image() As System.Drawing.Image
        Get
            If _BMP Is Nothing Then _BMP = New Bitmap(Math.Max(1, Math.Max(Width, ExtendSize.Width)), Math.Max(1, Math.Max(Height, ExtendSize.Height)))
            Return _BMP
        End Get
    End Property

    ''' <summary>
    ''' A new Graphics on the buffer; the surface is repainted to show what is drawn with it.
    ''' </summary>
    Public ReadOnly Property Graphics() As System.Drawing.Graphics
        Get
            Invalidate()
            Return System.Drawing.Graphics.FromImage(Image)
        End Get
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If _BMP IsNot Nothing Then e.Graphics.DrawImage(_BMP, AutoScrollPosition)
        MyBase.OnPaint(e)
    End Sub
End Class
