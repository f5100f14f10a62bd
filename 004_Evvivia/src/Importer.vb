Option Compare Text

''' <summary>
''' 表示数据导入对象
''' </summary>
''' <remarks></remarks>
Public Class Importer

    ''' <summary>
    ''' Plain holder: every property stores and returns its value unchanged, with no validation.
    ''' </summary>
    Private _SourcePath As String
    ''' <summary>
    ''' The SourceTableName property reads and writes this field; the names differ.
    ''' </summary>
    Private _DataSource As String
    Private _Format As String
    ''' <summary>
    ''' Fields is a comma-joined column list, e.g. "Name,Age", as built by ImportColumnsForm.
    ''' </summary>
    Private _Fields As String
    Private _PassWord As String
    Private _Filter As String
    ''' <summary>
    ''' ImportColumnsForm fills this from its combo text, which may be a typed name rather than a
    ''' listed table.
    ''' </summary>
    Private _NewTableName As String
    Private _NewTableCaption As String
    ''' <summary>
    ''' Defaults to False until a caller sets it.
    ''' </summary>
    Private _Header As Boolean

    ''' <summary>
    ''' 获取或设置源文件路径 
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property SourcePath() As String
        Get
            Return _SourcePath
        End Get
        Set(ByVal value As String)
            _SourcePath = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置源数据来自的工作表或文本文件名
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property SourceTableName() As String
        Get
            Return _DataSource
        End Get
        Set(ByVal value As String)
            _DataSource = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置导入的数据格式
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    Public Property Format() As String
        Get
            Return _Format
        End Get
        Set(ByVal value As String)
            _Format = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置选取的列名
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
    ''' 获取或设置源文件密码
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
    ''' 获取或设置导入到新表的表名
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
    ''' 获取或设置导入到新表的表标题
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property NewTableCaption() As String
        Get
            Return _NewTableCaption
        End Get
        Set(ByVal value As String)
            _NewTableCaption = value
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
