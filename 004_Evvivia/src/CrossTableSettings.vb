Option Compare Text

''' <summary>
''' 交叉统计表设置
''' </summary>
''' <remarks></remarks>
Friend Class CrossTableSettings
    ''' <summary>
    ''' Settings holder; the shown properties are write-only, so callers can set but not read them
    ''' back.
    ''' </summary>
    Private _Builder As CrossTableBuilder
    ''' <summary>
    ''' Group and total columns are kept as raw strings; nothing here splits or checks them.
    ''' </summary>
    Private _HGroups As String
    Private _VGroups As String
    Private _Totals As String
    Private _CrossTableName As String
    Private _CrossTableCaption As String
    Private _OrderByTotal As Boolean
    Private _HorizontalTotal As Boolean
    Private _VerticalTotal As Boolean
    Private _CrossTableFilter As String
    Private _HorizontalProportion As Boolean
    Private _VerticalProportion As Boolean
    Private _HorizontalProportionCaption As String
    Private _VerticalProportionCaption As String
    Private _Decimals As Integer
    Private _Subtotal As Boolean
    Private _FromServer As Boolean

    ''' <summary>
    ''' 设置水平分组列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property CrossTableHGroups() As String
        Set(ByVal value As String)
            ' Stored as given, replacing any earlier value.
            _HGroups = value
        End Set
    End Property

    ''' <summary>
    ''' 设置垂直分组列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property CrossTableVGroups() As String
        Set(ByVal value As String)
            _VGroups = value
        End Set
    End Property

    ''' <summary>
    ''' 设置统计列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property CrossTableTotals() As String
        Set(ByVal value As String)
            _Totals = value
        End Set
    End Property
End Class
