' Holds the settings of a table built from a query: the select string, connection name, table name
' and caption, visibility, and an internal IsDataTable flag. Each property stores and returns its
' value unchanged; nothing here runs the query.
Option Compare Text

Public Class QueryBuilder

    ''' <summary>
    ''' 获取或者设置查询语句
    ''' </summary>
    Public Property SelectString() As String
        Get
            Return Me.selectStringValue
        End Get
        Set(ByVal value As String)
            Me.selectStringValue = value
        End Set
    End Property
    ''' <summary>
    ''' Holds Nothing until set; there is no default select string.
    ''' </summary>
    Private selectStringValue As String

    ''' <summary>
    ''' 设置连接名称
    ''' </summary>
    Public Property ConnectionName() As String
        Get
            Return Me.connectionNameValue
        End Get
        Set(ByVal value As String)
            Me.connectionNameValue = value
        End Set
    End Property
    ''' <summary>
    ''' Has both a getter and a setter, and stores the name as given.
    ''' </summary>
    Private connectionNameValue As String

    ''' <summary>
    ''' 获取或者设置表名
    ''' </summary>
    Public Property TableName() As String
        Get
            Return Me.tableNameValue
        End Get
        Set(ByVal value As String)
            Me.tableNameValue = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as given, with no check against existing tables.
    ''' </summary>
    Private tableNameValue As String

    ''' <summary>
    ''' 获取或者设置表标题
    ''' </summary>
    Public Property TableCaption() As String
        Get
            Return Me.tableCaptionValue
        End Get
        Set(ByVal value As String)
            Me.tableCaptionValue = value
        End Set
    End Property
    Private tableCaptionValue As String

    ''' <summary>
    ''' 获取或者是设置是否是数据表
    ''' </summary>
    Friend Property IsDataTable As Boolean
        Get
            Return Me.isDataTableValue
        End Get
        Set(ByVal value As Boolean)
            Me.isDataTableValue = value
        End Set
    End Property
    ''' <summary>
    ''' Friend, so only this assembly can read or set it; starts False.
    ''' </summary>
    Private isDataTableValue As Boolean

    ''' <summary>
    ''' 获取或者设置是否可见
    ''' </summary>
    Public Property TableVisible() As Boolean
        Get
            Return Me.tableVisibleValue
        End Get
        Set(ByVal value As Boolean)
            Me.tableVisibleValue = value
        End Set
    End Property
    ''' <summary>
    ''' Starts False until set.
    ''' </summary>
    Private tableVisibleValue As Boolean

End Class
