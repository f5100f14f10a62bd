' Keeps in one place the names of the project database's system tables, the project file extension
' and the template file and table names. Each name sits in a private field and is read through a
' Friend read-only property, so no other code can change it. The Project module builds a new
' project's system tables from these names, and it uses FileExtension to name backup copies.
Option Compare Text
Friend Module SystemNames
    ''' <summary>
    ''' A name/value config table: creating a project writes ApplicationName into it, and the port
    ''' settings go under the Name "Ports".
    ''' </summary>
    Private _projectConfigTableName As String = "SysProject"
    ''' <summary>
    ''' Project.Create does not make this table for a new project, and the same holds for the
    ''' outer-table, temporary and seed names below.
    ''' </summary>
    Private _userConfigTableName As String = "SysUserConfig"
    ''' <summary>
    ''' Created with parent and child table and column pairs, plus CascadeUpdate and CascadeDelete
    ''' flags.
    ''' </summary>
    Private _relationTableName As String = "SysRelation"
    ''' <summary>
    ''' Rows are keyed by TableName and Name, carrying Expression, DataType, Caption, Sort and
    ''' Setting.
    ''' </summary>
    Private _columnExpressionTableName As String = "SysExpression"
    ''' <summary>
    ''' One row per data table; Project.Create adds a row for each new table with Caption equal to
    ''' its name and Sort counting up from 1.
    ''' </summary>
    Private _dataConfigTableName As String = "SysTable"
    ''' <summary>
    ''' Same name as _ribbonTemplateTable, so the ribbon and its template share SysRibbon.
    ''' </summary>
    Private _ribbonTableName As String = "SysRibbon"
    ''' <summary>
    ''' A Name-keyed table whose Config column holds each outer source's settings.
    ''' </summary>
    Private _outerDataSourceTableName As String = "SysOuterSource"
    Private _outerDataTableName As String = "SysOuterTable"
    Private _temporaryTableName As String = "SysTemp"
    Private _incrmentSeedTableName As String = "SysSeed"
    ''' <summary>
    ''' Rows of TableName and Name with BackColor and ForeColor text.
    ''' </summary>
    Private _tableExtendTableName As String = "SysTableExtend"
    ''' <summary>
    ''' Same name as _formTemplateTable, so components and the form template share SysForm.
    ''' </summary>
    Private _componentTableName As String = "SysForm"
    Private _dataTableCodePassWord As String
    Private _commonCodePassword As String
    Private _dataTableCodePassWord2 As String
    Private _commonCodePassword2 As String
    ''' <summary>
    ''' A backup copy is named after the project, then "_" and a yyyyMMddHHmmss stamp, then this
    ''' extension.
    ''' </summary>
    Private _fileExtension As String = ".db"
    Private _formTemplateFile As String = "DefaultForm.xml"
    Private _formTemplateTable As String = "SysForm"
    Private _ribbonTemplateFile As String = "DefaultRibbon.xml"
    Private _RibbonTemplateFile2 As String
    Private _ribbonTemplateTable As String = "SysRibbon"

#Region "内部系统保留数据表名"
    ''' <summary>
    ''' 用于保存项目设置的系统表名
    ''' </summary>
    Friend ReadOnly Property ProjectConfigTableName() As String
        Get
            Return _projectConfigTableName
        End Get
    End Property
    ''' <summary>
    ''' 用于保存用户设置的系统表名
    ''' </summary>
    Friend ReadOnly Property UserConfigTableName() As String
        Get
            Return _userConfigTableName
        End Get
    End Property
    ''' <summary>
    ''' 用于保存关联信息的系统表名
    ''' </summary>
    Friend ReadOnly Property RelationTableName() As String
        Get
            Return _relationTableName
        End Get
    End Property
    ''' <summary>
    ''' 用于保存列表达式的系统表名
    ''' </summary>
    Friend ReadOnly Property ColumnExpressionTableName() As String
        Get
            Return _columnExpressionTableName
        End Get
    End Property

    ''' <summary>
    ''' 用于保存数据配置信息的系统表名
    ''' </summary>
    Friend ReadOnly Property DataConfigTableName() As String
        Get
            ' Project.Create reads this when it registers each table the user defines.
            Return _dataConfigTableName
        End Get
    End Property

    ''' <summary>
    ''' 用于保存功能区设置的系统表名
    ''' </summary>
    Friend ReadOnly Property RibbonTableName() As String
        Get
            Return _ribbonTableName
        End Get
    End Property
    ''' <summary>
    ''' 用于保存外部数据源信息的系统表名
    ''' </summary>
    Friend ReadOnly Property OuterDataSourceTableName() As String
        Get
            Return _outerDataSourceTableName
        End Get
    End Property
    ''' <summary>
    ''' 用于保存外部数据表信息的系统表名
    ''' </summary>
    Friend ReadOnly Property OuterDataTableName() As String
        Get
            Return _outerDataTableName
        End Get
    End Property
    ''' <summary>
    ''' 用于临时存放数据的系统表名
    ''' </summary>
    Friend ReadOnly Property TemporaryTableName() As String
        Get
            Return _temporaryTableName
        End Get
    End Property
    ''' <summary>
    ''' 用于保存行号列最大ID的系统表名
    ''' </summary>
    Friend ReadOnly Property IncrmentSeedTableName() As String
        Get
            Return _incrmentSeedTableName
        End Get
    End Property
    ''' <summary>
    ''' 用于保存数据表扩展的系统表名
    ''' </summary>
    Friend ReadOnly Property TableExtendTableName() As String
        Get
            Return _tableExtendTableName
        End Get
    End Property
    ''' <summary>
    ''' 用于保存组件的系统表名
    ''' </summary>
    Friend ReadOnly Property ComponentTableName() As String
        Get
            Return _componentTableName
        End Get
    End Property
    ''' <summary>
    ''' 用于保存数据表代码的默认密码
    ''' </summary>
    Friend ReadOnly Property DataTableCodePassWord() As String
        Get
            Return _dataTableCodePassWord
        End Get
    End Property
    ''' <summary>
    ''' 用于保存通用代码的默认密码
    ''' </summary>
    Friend ReadOnly Property CommonCodePassword() As String
        Get
            Return _commonCodePassword
        End Get
    End Property
    ''' <summary>
    ''' 用于保存数据表代码的备用密码
    ''' </summary>
    Friend ReadOnly Property DataTableCodePassWord2() As String
        Get
            Return _dataTableCodePassWord2
        End Get
    End Property
    ''' <summary>
    ''' 用于保存通用代码的备用密码
    ''' </summary>
    Friend ReadOnly Property CommonCodePassword2() As String
        Get
            Return _commonCodePassword2
        End Get
    End Property
#End Region

#Region "模板文件名称"
    ''' <summary>
    ''' 项目文件扩展名
    ''' </summary>
    Friend ReadOnly Property FileExtension() As String
        Get
            Return _fileExtension
        End Get
    End Property

    ''' <summary>
    ''' 窗体设计器默认模板文件名
    ''' </summary>
    Friend ReadOnly Property FormTemplateFile() As String
        Get
            Return _formTemplateFile
        End Get
    End Property
    ''' <summary>
    ''' 窗体设计器默认模板存放的表名
    ''' </summary>
    Friend ReadOnly Property FormTemplateTable() As String
        Get
            Return _formTemplateTable
        End Get
    End Property

    ''' <summary>
    ''' 功能区默认模板文件名
    ''' </summary>
    Friend ReadOnly Property RibbonTemplateFile() As String
        Get
            Return _ribbonTemplateFile
        End Get
    End Property
    ''' <summary>
    ''' 功能区默认模板存放的表名
    ''' </summary>
    Friend ReadOnly Property RibbonTemplateTable() As String
        Get
            Return _ribbonTemplateTable
        End Get
    End Property
#End Region
End Module
