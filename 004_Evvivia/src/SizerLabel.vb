Partial Friend Class SizerLabel
    Inherits System.Windows.Forms.Label

    Private _mouseDownPoint As Point
    Private _startLocation As Point
    Private _direction As SizerDirection
    Private _dragState As DragState
    Private _startSize As Size
    Private _isDragging As Boolean

    Public Event ResizeControl As ResizeEventHandler

    ''' <summary>
    ''' Private, so only this label can change its sizing direction.
    ''' </summary>
    Private Property Direction() As SizerDirection
        Get
        End Get
        Set(ByVal Value As SizerDirection)
        End Set
    End Property

    Public ReadOnly Property IsEnabled() As Boolean
        Get
        End Get
    End Property

    ''' <summary>
    ''' A private drag check, kept separate from the public IsEnabled.
    ''' </summary>
    Private ReadOnly Property CanBeDraged() As Boolean
        Get
        End Get
    End Property

End Class
