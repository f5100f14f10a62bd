Partial Friend Class PixelPickerForm
    Implements InterfaceTabindexHandler

    Friend _dataRow As DataRow
    Private _isMouseDown As Boolean
    Private clickLocation As Point
    Private _selectionRect As Rectangle
    Private _savedPixels As List(Of PixlColor)
    Private _lastRect As Rectangle
    Private _maxTabIndex As Integer
    Private _maxTabOrder As Integer
    Friend _controlPanels As List(Of ControlPanel)
    Friend _propertyValues As Dictionary(Of String, Object)
    Friend _defaultValues As Dictionary(Of String, Object)
    Friend _propertyDefinitions As Dictionary(Of String, PropertyBase)
    Friend _formProperty As FormProperty
    Friend _undoItems As List(Of IUndoBase)
    Friend _selectedPanels As List(Of ControlPanel)
    Private _propertyUndo As FormPropertyValueUndo

    ''' <summary>
    ''' GetPixel returns a GDI COLORREF packed into an Integer, or CLR_INVALID (-1) when the
    ''' point is outside the clipping region.
    ''' </summary>
    Private Declare Function GetPixel Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer) As Integer
    ''' <summary>
    ''' SetPixel returns the color actually drawn, which can be the nearest available color, or
    ''' -1 on failure.
    ''' </summary>
    Private Declare Function SetPixel Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal Color As Integer) As Integer

    Private Sub HandleControlEvent(ByVal sender As Object, ByVal e As ControlEventArgs)

    End Sub

    ''' <summary>
    ''' Private and write-only, so the stored tab order cannot be read back through this
    ''' property.
    ''' </summary>
    Private WriteOnly Property MaxTabOrder() As Integer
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

    Public ReadOnly Property DisplayName() As String
        Get
        End Get
    End Property

    ''' <summary>
    ''' Coordinates plus a COLORREF value, matching the arguments SetPixel takes.
    ''' </summary>
    Private Structure PixlColor
        Friend x As Integer
        Friend y As Integer
        Friend _color As Integer
    End Structure

End Class
