''' <summary>
''' 表单容器
''' </summary>
Partial Friend Class TabPanel
    Inherits C1.Win.C1Command.C1DockingTabPage
    Implements InterfaceTabindexHandler

    Private imageFileName As String

    ''' <summary>
    ''' Tab index and tab order are tracked separately. MaxTabOrder is write-only, so the stored
    ''' order cannot be read back through a property.
    ''' </summary>
    Private _maxTabIndex As Integer
    Private _maxTabOrder As Integer

    Public Sub New()
    End Sub

    ''' <summary>
    ''' 图片地址
    ''' </summary>
    Public Property ImageFile() As String
        Get
            Return Me.imageFileName
        End Get
        Set(ByVal Value As String)
            ' Stores the path as given. Nothing checks that the file exists.
            Me.imageFileName = Value
        End Set
    End Property

    Public WriteOnly Property MaxTabOrder() As Integer
        Set(ByVal Value As Integer)
            Me._maxTabOrder = Value
        End Set
    End Property

    ' Setting the tab order numbers the controls from the start again; when it stops, the
    ' number reached is kept as the highest tab order.
    Public Sub StartSetTabOrder() Implements InterfaceTabindexHandler.StartSetTabOrder
        _maxTabIndex = 0
    End Sub

    Public Sub StopSetTabOrder() Implements InterfaceTabindexHandler.StopSetTabOrder
        _maxTabOrder = _maxTabIndex
    End Sub
End Class
