' Small label grip that follows a left-button drag and raises ResizeControl on every move, so its
' owner can size a control to it. OnMouseDown records the press point and the start location.
' OnMouseMove shifts the grip by the mouse's screen travel while a drag is on and the grip is both
' enabled and visible. OnMouseUp ends the drag.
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
    ''' The grip of the form designer's selected control at the given corner or edge: dragged, it
    ''' moves with the mouse and raises ResizeControl, so the control is sized up to it.
    ''' </summary>
    Friend Sub New(ByVal direction As SizerDirection)
        Me.Direction = direction
        Me.Size = New Size(7, 7)
        Me.BackColor = Color.Navy
        ' The two diagonal corners get the diagonal sizing cursor; every other direction shows the
        ' four-way cursor.
        Me.Cursor = If(direction = SizerDirection.RightBottom OrElse direction = SizerDirection.LeftTop, Cursors.SizeNWSE, Cursors.SizeAll)
    End Sub

    Private Property Direction() As SizerDirection
        Get
            Return _direction
        End Get
        Set(ByVal Value As SizerDirection)
            _direction = Value
        End Set
    End Property

    Public ReadOnly Property IsEnabled() As Boolean
        Get
            Return Me.Enabled AndAlso Me.Visible
        End Get
    End Property

    Private ReadOnly Property CanBeDraged() As Boolean
        Get
            Return _isDragging AndAlso Me.IsEnabled
        End Get
    End Property

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button <> MouseButtons.Left Then Return
        ' Screen coordinates are used because the grip itself moves, so later client coordinates
        ' would be measured from a shifted origin.
        _mouseDownPoint = PointToScreen(e.Location)
        _startLocation = Me.Location
        _isDragging = True
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        ' A grip hidden or disabled mid-drag stops following the mouse, though the drag flag stays
        ' set until the button is released.
        If Not CanBeDraged Then Return
        Dim p As Point = PointToScreen(e.Location)
        ' Example: pressed at screen (100,100) with the grip at (50,50); the mouse at (110,95)
        ' puts the grip at (60,45).
        Me.Location = _startLocation + New Size(p.X - _mouseDownPoint.X, p.Y - _mouseDownPoint.Y)
        RaiseEvent ResizeControl(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        _isDragging = False
    End Sub

End Class
