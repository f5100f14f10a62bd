Option Compare Text

''' <summary>
''' 分组统计表设置
''' </summary>
''' <remarks></remarks>
Friend Class GroupTableSettings
    ''' <summary>
    ''' Settings holder; the shown properties are write-only and store raw strings.
    ''' </summary>
    Private _Builder As GroupTableBuilder
    Private _Groups As String
    Private _Totals As String
    Private _GroupTableName As String
    Private _GroupTableCaption As String
    Private _GroupTableFilter As String
    Private _GrandProportion As Boolean
    Private _GroupProportion As Boolean
    Private _SamePeriodGrowth As Boolean
    Private _CircleGrowth As Boolean
    Private _VerticalTotal As Boolean
    Private _Decimals As Integer
    Private _Subtotal As Boolean
    Private _FromServer As Boolean

    ''' <summary>
    ''' 设置分组列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property GroupTableGroups() As String
        Set(ByVal value As String)
            ' Stored as given with no splitting, so Nothing or an empty string is kept too.
            _Groups = value
        End Set
    End Property

    ''' <summary>
    ''' 设置统计列
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property GroupTableTotals() As String
        Set(ByVal value As String)
            _Totals = value
        End Set
    End Property
End Class
