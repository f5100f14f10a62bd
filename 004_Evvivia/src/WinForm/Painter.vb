' A drawing-surface control: Painter creates a PainterSurface, attaches it under the given name,
' and exposes its border, scrolling, buffer size, bitmap and a Graphics for drawing into that
' bitmap. Drawing goes into the off-screen bitmap, and the surface paints that bitmap at its
' scroll position.
Imports System
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Drawing
Imports System.Drawing.Printing

Namespace WinForm
    Public Class Painter
        Inherits Control

#Region "私有变量"
        Private _Surface As Evvivia.PainterSurface

        Friend Sub New(ByVal name As String)
            _Surface = New Evvivia.PainterSurface()
            Attach(name, _Surface)
        End Sub

#End Region

#Region "公共属性"
        ''' <summary>
        ''' 获取或者设置控件的外边框的类型
        ''' </summary>
        Public Shadows Property BorderStyle() As System.Windows.Forms.BorderStyle
            Get
                Return _Surface.BorderStyle
            End Get
            Set(ByVal value As System.Windows.Forms.BorderStyle)
                _Surface.BorderStyle = value
            End Set
        End Property

        ''' <summary>
        ''' 获取或设置一个值，该值指示是否自动滚动到缓冲区或打印区域。
        ''' </summary>
        Public Property AutoScroll() As Boolean
            Get
                Return _Surface.AutoScroll
            End Get
            Set(ByVal value As Boolean)
                _Surface.AutoScroll = value
            End Set
        End Property
        ''' <summary>
        ''' 获取或者设置缓冲区的扩展大小
        ''' </summary>
        Property ExtendSize() As Size
            Get
                ' The bitmap is sized once, on first access to Image or Graphics, to the larger of
                ' the surface size and this value. Set it before drawing, because later changes
                ' only alter the scrollable area.
                Return _Surface.ExtendSize
            End Get
            Set(ByVal value As Size)
                _Surface.ExtendSize = value
            End Set
        End Property
        ''' <summary>
        ''' 获取可在其中绘制的图形，控件中的一个 Graphics 对象，可以用于绘制.
        ''' </summary>
        Public ReadOnly Property Graphics() As System.Drawing.Graphics
            Get
                ' Each read invalidates the surface and returns a new Graphics over the bitmap.
                ' That Graphics is IDisposable and belongs to the caller.
                Return _Surface.Graphics
            End Get
        End Property
        ''' <summary>
        ''' 获取当前行的缓冲Bitmap图像
        ''' </summary>
        Public ReadOnly Property Image() As System.Drawing.Image
            Get
                Return _Surface.Image
            End Get
        End Property


#End Region


    End Class

End Namespace
