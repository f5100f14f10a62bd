' Describes a value map for a data column. It names the table that holds the values, the column
' whose value is stored, the column shown instead, extra list columns, a filter and a sort order.
' All six are plain strings stored and returned unchanged, with no check that the table or columns
' exist. Each is Nothing until set.
Option Compare Text

''' <summary>
''' 用于定义数据列的值对照表
''' </summary>
''' <remarks></remarks>
Public Class TableDataMap
    ''' <summary>
    ''' A table name, not a table object.
    ''' </summary>
    Private _DataTable As String
    ''' <summary>
    ''' The column whose value is kept in the data.
    ''' </summary>
    Private _ValueCol As String
    ''' <summary>
    ''' The column whose text stands in for the stored value.
    ''' </summary>
    Private _DisplayCol As String
    Private _ListCols As String
    Private _Filter As String
    Private _Sort As String

    ''' <summary>
    ''' 获取或设置用于保存数据的数据表名
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property DataTable() As String
        Get
            Return _DataTable
        End Get
        Set(ByVal value As String)
            _DataTable = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置用于保存数据的数据列名
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property ValueCol() As String
        Get
            Return _ValueCol
        End Get
        Set(ByVal value As String)
            _ValueCol = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置用于显示的数据列名
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property DisplayCol() As String
        Get
            Return _DisplayCol
        End Get
        Set(ByVal value As String)
            _DisplayCol = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置列表中的附加列
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property ListCols() As String
        Get
            Return _ListCols
        End Get
        Set(ByVal value As String)
            ' Stored as given; this class does not split or check the text.
            _ListCols = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置过滤语句
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Filter() As String
        Get
            Return _Filter
        End Get
        Set(ByVal value As String)
            ' Kept as text and not parsed here.
            _Filter = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置排序语句
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Sort() As String
        Get
            Return _Sort
        End Get
        Set(ByVal value As String)
            _Sort = value
        End Set
    End Property

End Class
