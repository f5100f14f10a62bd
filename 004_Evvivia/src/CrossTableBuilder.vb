Option Compare Text
''' <summary>
''' Builds cross-tab summary tables. Group settings live in a GroupCollection and a
''' CrossGroupCollection, and totals in a CrossTotalCollection.
''' </summary>
Public Class CrossTableBuilder
    Private _selectstring As String
    Private _sqlconnection As Boolean
    Private _connectionname As String
    Private _tablename As String
    Private HGr As GroupCollection
    Private VGr As CrossGroupCollection
    Private TL As CrossTotalCollection

    Private rst As DataTable
    Private _subtotal As Boolean
    Private _horizontalTotal As Boolean
    Private _verticalTotal As Boolean
    Private DistinctCount As Integer
    Private _orderByTotal As Boolean
    Private _horizontalProportion As Boolean
    Private _horizontalProportionCaption As String
    Private _verticalProportionCaption As String
    Private _verticalProportion As Boolean
    Private _tableVisible As Boolean
    Private _decimals As Integer
    Private _totalColumns As List(Of String)
    Private _commandTimeOut As Integer
    Private _groupColumns As List(Of String)
    Private _caption As String
    Private _filter As String
    Private _orderString As String
    Private _tempTotalName As String
    Private _tempGroupName As String

    ''' <summary>
    ''' Write-only, and stored unchanged; no default is applied when the value is empty or Nothing.
    ''' </summary>
    Public WriteOnly Property HorizontalProportionCaption() As String
        Set(ByVal value As String)
            _horizontalProportionCaption = value
        End Set
    End Property

    Public WriteOnly Property VerticalProportionCaption() As String
        Set(ByVal value As String)
            _verticalProportionCaption = value
        End Set
    End Property

    ''' <summary>
    ''' Stored with no range check, so zero or negative values are kept.
    ''' </summary>
    Public WriteOnly Property CommandTimeOut() As Integer
        Set(ByVal value As Integer)
            _commandTimeOut = value
        End Set
    End Property

End Class
