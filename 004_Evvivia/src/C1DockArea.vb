Option Compare Text
Imports C1.Win.C1Command
Imports Evvivia.Command
Partial Friend Class C1DockArea
    Inherits C1.Win.C1Command.C1CommandDock
    ''' <summary>
    ''' The dock order and dock size are only stored here.
    ''' </summary>
    Dim _dockOrder As String
    Dim _dockSize As Integer
    Dim _autohide As Boolean
    ''' <summary>
    ''' Held WithEvents so that the dock area can handle StyleChanged.
    ''' </summary>
    Private WithEvents US As VisualStyleClass
    Private WithEvents Timer As Windows.Forms.Timer
    Public WriteOnly Property AutoHide() As Boolean
        Set(ByVal value As Boolean)
            _autohide = value
            ' Before the handle exists the flag is only stored, and no timer is started.
            If Not Me.IsHandleCreated Then
                Exit Property
            End If
            If _autohide = True Then
                If Me.Timer IsNot Nothing Then Me.Timer.Stop() : Me.Timer.Dispose()
                Me.Timer = New Windows.Forms.Timer
                ' The auto-hide state is checked every 500 ms.
                Me.Timer.Interval = 500
                Me.Timer.Start()

            ElseIf Me.Timer IsNot Nothing Then
                Me.Timer.Stop()
                ' The handler is removed and the reference dropped so that the stopped timer no
                ' longer fires.
                RemoveHandler Timer.Tick, AddressOf Timer_Tick
                Me.Timer = Nothing

            End If
        End Set
    End Property

    Friend Property DockSize() As Integer
        Get
            Return _dockSize
        End Get
        Set(ByVal value As Integer)
            _dockSize = value
        End Set
    End Property

    Friend WriteOnly Property DockOrder() As String
        Set(ByVal value As String)
            Me._dockOrder = value
        End Set
    End Property

    Private Sub DoAutoHide()
        HideDockArea()
    End Sub

    ''' <summary>
    ''' While auto-hide is on: the area opens to its dock size when the mouse is over it and folds
    ''' away when the mouse has left and the focus is elsewhere.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer.Tick
        If Me.ClientRectangle.Contains(Me.PointToClient(Cursor.Position)) Then
            SetExtent(_dockSize)
        ElseIf Not Me.ContainsFocus Then
            DoAutoHide()
        End If
    End Sub

    ''' <summary>
    ''' Folds the area to a 24-pixel strip along its edge, which the mouse can still reach.
    ''' </summary>
    Private Sub HideDockArea()
        SetExtent(24)
    End Sub

    Private Sub SetExtent(ByVal size As Integer)
        If size <= 0 Then Return
        If Me.Dock = DockStyle.Left OrElse Me.Dock = DockStyle.Right Then Me.Width = size Else Me.Height = size
    End Sub
End Class
