' Gathers the settings of a joined SQL table and keeps inner, left and right join builders of this
' same type in private lists, so each join can carry further joins of its own. Each public
' property stores its value as given. Top is held as text rather than a number, and Distinct can
' only be written.
Option Compare Text

''' <summary>
''' SQL连接表构造器
''' </summary>
Public Class SQLJoinTableBuilder

    ''' <summary>
    ''' 获取或者设置连接名称
    ''' </summary>
    Public Property ConnectionName() As String
        Get
            Return Me.connectionNameValue
        End Get
        Set(ByVal value As String)
            Me.connectionNameValue = value
        End Set
    End Property
    Private connectionNameValue As String

    ''' <summary>
    ''' 设置基表
    ''' </summary>
    Public Property BaseTable() As String
        Get
            Return Me.baseTableValue
        End Get
        Set(ByVal value As String)
            Me.baseTableValue = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as given, with no check that the table exists.
    ''' </summary>
    Private baseTableValue As String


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
    Private tableNameValue As String

    ''' <summary>
    ''' 获取或者设置过滤表达式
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
    ''' 获取或者设置排序表达式
    ''' </summary>
    Public Property Order() As String
        Get
            Return Me.orderValue
        End Get
        Set(ByVal value As String)
            Me.orderValue = value
        End Set
    End Property
    Private orderValue As String

    ''' <summary>
    ''' 获取或者设置返回记录数
    ''' </summary>
    Public Property Top() As String
        Get
            Return Me.topValue
        End Get
        Set(ByVal value As String)
            Me.topValue = value
        End Set
    End Property
    ''' <summary>
    ''' Top is a string, so any text is accepted here; this class parses no number from it.
    ''' </summary>
    Private topValue As String

    ''' <summary>
    ''' 获取或者设置函数运行最长运行时间（超时返回），单位为秒
    ''' </summary>
    Public Property CommandTimeOut() As Integer
        Get
            Return Me.commandTimeOutValue
        End Get
        Set(ByVal value As Integer)
            Me.commandTimeOutValue = value
        End Set
    End Property
    ''' <summary>
    ''' Measured in seconds, and 0, the Integer default, until set.
    ''' </summary>
    Private commandTimeOutValue As Integer

    ''' <summary>
    ''' 设置是否消除重复行
    ''' </summary>
    Public WriteOnly Property Distinct() As Boolean
        Set(ByVal value As Boolean)
            Me.isDistinct = value
        End Set
    End Property
    ''' <summary>
    ''' Distinct has no getter, so the flag is held only in this field.
    ''' </summary>
    Private isDistinct As Boolean

    ''' <summary>
    ''' 获取或者设置表是否可见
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


    ''' <summary>
    ''' 获取或者设置表标题
    ''' </summary>
    Public Property Caption() As String
        Get
            Return Me.captionValue
        End Get
        Set(ByVal value As String)
            Me.captionValue = value
        End Set
    End Property
    Private captionValue As String

    ''' <summary>
    ''' The three join lists start as Nothing; no member of this class creates them.
    ''' </summary>
    Private innerJoins As List(Of SQLJoinTableBuilder)
    Private leftJoins As List(Of SQLJoinTableBuilder)
    Private rightJoins As List(Of SQLJoinTableBuilder)
    Private relationTables As List(Of RelationTableInfo)
    ''' <summary>
    ''' Maps each string key to an array of strings.
    ''' </summary>
    Private joinColumns As Dictionary(Of String, String())

End Class
