' Lets a BeforeLoadInnerTable handler shape a table load. The handler sees the table name and the
' user, can change the field list, the filter and a custom select string, and can cancel the
' default import. The constructor sets Fields to "*", while Filter and SelectString start as
' Nothing. Cancel is write-only and is read back through the Friend Cancelled property.
Option Compare Text

''' <summary>
''' BeforeLoadInnerTable事件参数
''' </summary>
Public Class BeforeLoadInnerTableEventArgs


    ''' <summary>
    ''' 获取数据表名称
    ''' </summary>
    Public ReadOnly Property DataTableName() As String
        Get
            Return Me.dataTableNameValue
        End Get
    End Property
    Private dataTableNameValue As String

    ''' <summary>
    ''' 获取或者设置导入的字段列表
    ''' </summary>
    Public Property Fields() As String
        Get
            Return Me.fieldsValue
        End Get
        Set(ByVal value As String)
            ' The list is stored as given; nothing here parses or checks it.
            Me.fieldsValue = value
        End Set
    End Property
    Private fieldsValue As String

    ''' <summary>
    ''' 获取或者设置过滤条件
    ''' </summary>
    Public Property Filter() As String
        Get
            Return Me.filterValue
        End Get
        Set(ByVal value As String)
            Me.filterValue = value
        End Set
    End Property
    Private filterValue As String

    ''' <summary>
    ''' 获取当前的用户信息
    ''' </summary>
    Public ReadOnly Property User() As UserInfo
        Get
            Return Me.userValue
        End Get
    End Property
    Private userValue As UserInfo


    ''' <summary>
    ''' 获取或者设置自定义查询语句，查询语句中的别名[]代表数据表
    ''' </summary>
    Public Property SelectString() As String
        Get
            Return Me.selectStringValue
        End Get
        Set(ByVal value As String)
            Me.selectStringValue = value
        End Set
    End Property
    Private selectStringValue As String


    ''' <summary>
    ''' 设置是否取消默认导入方式
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean

        Set(ByVal value As Boolean)
            Me.cancelValue = value
        End Set

    End Property
    Private cancelValue As Boolean

    Friend Sub New(ByVal dataTableName As String, ByVal user As UserInfo)
        dataTableNameValue = dataTableName
        ' Defaults to every field, so a handler that leaves Fields alone keeps all columns.
        fieldsValue = "*"
        userValue = user
    End Sub

    Friend ReadOnly Property Cancelled() As Boolean
        Get
            ' Stays False unless a handler has written True to Cancel.
            Return cancelValue
        End Get
    End Property

End Class
