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
End Class
