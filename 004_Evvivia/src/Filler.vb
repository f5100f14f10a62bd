Option Compare Text

''' <summary>
''' Settings for filling a receiving table from a source table: which columns to match, an optional
''' filter, and flags that decide which values are taken.
''' </summary>
Public Class Filler

    ''' <summary>
    ''' 获取或者设置过滤源表
    ''' </summary>
    Public Property SourceTable As DataTable
        Get
            Return Me.sourceTableValue
        End Get
        Set(ByVal value As DataTable)
            Me.sourceTableValue = value
        End Set
    End Property
    ''' <summary>
    ''' The setter keeps the caller's DataTable object itself, so later changes to that table are
    ''' seen here.
    ''' </summary>
    Private sourceTableValue As DataTable

    ''' <summary>
    ''' 获取或者查询接收表
    ''' </summary>
    Public Property DataTable As DataTable
        Get
            Return Me.dataTableValue
        End Get
        Set(ByVal value As DataTable)
            Me.dataTableValue = value
        End Set
    End Property
    Private dataTableValue As DataTable

    ''' <summary>
    ''' 设置用于筛选数据的源表字段
    ''' </summary>
    Public WriteOnly Property SourceCols() As String

        Set(ByVal value As String)
            Me.sourceColsStr = value
        End Set
    End Property
    ''' <summary>
    ''' Kept as the raw string; nothing here splits it or checks it against SourceTable.
    ''' </summary>
    Private sourceColsStr As String

    ''' <summary>
    ''' 设置用于过滤数据的接收表字段
    ''' </summary>
    Public WriteOnly Property DataCols() As String
        Set(ByVal value As String)
            Me.dataColsStr = value
        End Set
    End Property
    ''' <summary>
    ''' Also a raw string, not checked against DataTable when set.
    ''' </summary>
    Private dataColsStr As String

    ''' <summary>
    ''' 获取或者设置用于筛选源表数据的过滤表达式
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
    ''' 获取或者设置是否排除已经存在的数据
    ''' </summary>
    Public Property ExcludeExistValue() As Boolean
        Get
            Return Me.excludeExistValueFlag
        End Get
        Set(ByVal value As Boolean)
            Me.excludeExistValueFlag = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as False until set.
    ''' </summary>
    Private excludeExistValueFlag As Boolean

    ''' <summary>
    ''' 获取或者设置是否排除空数据
    ''' </summary>
    Public Property ExcludeNullValue() As Boolean
        Get
            Return Me.excludeNullValueFlag
        End Get
        Set(ByVal value As Boolean)
            Me.excludeNullValueFlag = value
        End Set
    End Property
    ''' <summary>
    ''' Independent of ExcludeExistValue; both can be on together.
    ''' </summary>
    Private excludeNullValueFlag As Boolean

    ''' <summary>
    ''' 设置是否是在已存在的行上更新数据
    ''' </summary>
    Public WriteOnly Property Append() As Boolean
        Set(ByVal value As Boolean)
            Me.isAppend = value
        End Set
    End Property
    ''' <summary>
    ''' Per its summary this chooses whether existing rows are updated; it can only be set, and
    ''' starts as False.
    ''' </summary>
    Private isAppend As Boolean

    ''' <summary>
    ''' 获取或者设置是否只添加不重复的值
    ''' </summary>
    Public Property Distinct() As Boolean
        Get
            Return Me.distinctValue
        End Get
        Set(ByVal value As Boolean)
            Me.distinctValue = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as False, so repeated values are not filtered out unless this is set.
    ''' </summary>
    Private distinctValue As Boolean

End Class
