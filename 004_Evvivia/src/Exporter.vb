Option Compare Text

Imports C1.C1Excel
''' <summary>
''' 用于将表导出到新表的类
''' </summary>
''' <remarks></remarks>
Public Class Exporter
    ''' <summary>
    ''' Plain holder: every property stores and returns its value unchanged, with no validation.
    ''' </summary>
    Private _SourceTableName As String
    Private _Filter As String
    ''' <summary>
    ''' Fields is a comma-joined column list, e.g. "Id,Name,Price", as built by ExportColumnsForm.
    ''' </summary>
    Private _Fields As String
    Private _FilePath As String
    ''' <summary>
    ''' ExportColumnsForm sets this from its text box and never passes an empty name.
    ''' </summary>
    Private _NewTableName As String
    Private _Format As String
    Private _PassWord As String
    Private _SheetName As String
    ''' <summary>
    ''' Defaults to False until a caller sets it.
    ''' </summary>
    Private _Header As Boolean

    ''' <summary>
    ''' dtSource and Book are not assigned by any member shown here.
    ''' </summary>
    Private dtSource As DataTable
    Private Book As C1XLBook

    ''' <summary>
    ''' 获取或设置要导出的源表名称
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property SourceTableName() As String
        Get
            Return _SourceTableName
        End Get
        Set(ByVal value As String)
            _SourceTableName = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置过滤条件
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Filter() As String
        Get
            Return _Filter
        End Get
        Set(ByVal value As String)
            _Filter = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置要导出的列
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Fields() As String
        Get
            Return _Fields
        End Get
        Set(ByVal value As String)
            _Fields = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置目标文件的路径
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property FilePath() As String
        Get
            Return _FilePath
        End Get
        Set(ByVal value As String)
            _FilePath = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置导出到新表的表名
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property NewTableName() As String
        Get
            Return _NewTableName
        End Get
        Set(ByVal value As String)
            _NewTableName = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置导出到新表的数据格式
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Format() As String
        Get
            Return _Format
        End Get
        Set(ByVal value As String)
            _Format = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置目标文件密码
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property PassWord() As String
        Get
            Return _PassWord
        End Get
        Set(ByVal value As String)
            _PassWord = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置是否包含标题
    ''' </summary>
    ''' <value></value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Property Header() As Boolean
        Get
            Return _Header
        End Get
        Set(ByVal value As Boolean)
            _Header = value
        End Set
    End Property

End Class
