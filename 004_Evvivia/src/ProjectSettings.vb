' Holds one project's settings for display and editing in a property grid. These cover window,
' interface, tab caption, backup, development, online update and file monitor options, plus a long
' run of EventString properties, each tied to a named project or table event and edited with the
' CodeEditor type. Nearly every public property is a plain store: the setter writes a declared
' private field or an auto-property's hidden field, and the getter returns it, with no validation
' and no change notification. The System.ComponentModel attributes decide how a grid presents each
' member: DisplayName and Description for captions and help, Category for grouping,
' Browsable(False) to hide code-only members, and Editor for the UI editor type. The four tab
' caption setters are the exception: when a value really changes they call NoneApplication, which
' sets the Friend flag TabSettingsChanged. Option Compare Text makes any = or <> between strings
' in this file case-insensitive.
Option Compare Text
Imports System.Security.Cryptography
Imports System.ComponentModel.Design
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports System.ComponentModel
Imports System.ComponentModel.Design.Serialization

''' <summary>
''' Friend limits the class to its own assembly, which is also the scope in which the Friend fields
''' and the TabSettingsChanged flag below can be read or written by other types.
''' </summary>
<CodeCategory("Project")> _
Friend Class ProjectSettings

    Private _text1 As String
    Private _text2 As String
    Private _number1 As Integer
    Private _eventCode1 As EventString
    Private _flag1 As Boolean
    Private _flag2 As Boolean
    Private _text3 As String
    Private _text4 As String
    Private _text5 As String
    Private _text6 As String
    Private _flag4 As Boolean
    Private _number2 As Integer
    Private _flag5 As Boolean
    Private _flag6 As Boolean
    Private _flag7 As Boolean
    Private _number3 As Integer
    Private _number4 As Integer
    Private _number5 As Integer
    Private _text10 As String
    Private _date1 As System.DateTime
    Private _text12 As String
    Private _eventCode2 As EventString
    Private _eventCode3 As EventString
    Private _eventCode4 As EventString
    Private _eventCode5 As EventString
    Private _flag8 As Boolean
    Private _date2 As System.DateTime
    Private _eventCode6 As EventString
    Private _flag9 As Boolean
    Private _number7 As Integer
    Private _number8 As Integer
    Private _eventCode7 As EventString
    Private _eventCode8 As EventString
    Private _eventCode9 As EventString
    Private _eventCode10 As EventString
    Private _eventCode11 As EventString
    Private _eventCode12 As EventString
    Private _eventCode13 As EventString
    Private _eventCode14 As EventString
    Private _eventCode15 As EventString
    Private _eventCode16 As EventString
    Private _eventCode17 As EventString
    Private _eventCode18 As EventString
    Private _eventCode19 As EventString
    Private _eventCode20 As EventString
    Private _eventCode21 As EventString
    Private _eventCode22 As EventString
    Private _eventCode23 As EventString
    Private _eventCode24 As EventString
    Private _eventCode25 As EventString
    Private _eventCode26 As EventString
    Private _eventCode27 As EventString
    Private _eventCode28 As EventString
    Private _eventCode29 As EventString
    Private _eventCode30 As EventString
    Private _eventCode31 As EventString
    Private _eventCode32 As EventString
    Private _eventCode33 As EventString
    Private _eventCode34 As EventString
    Private _eventCode35 As EventString
    Private _eventCode36 As EventString
    Private _eventCode37 As EventString
    Private _eventCode38 As EventString
    Private _eventCode39 As EventString
    Private _eventCode40 As EventString

    ''' <summary>
    ''' The text holds one composite-format item, {0}, and reads as a loading message naming a data
    ''' table, so formatting it with String.Format needs one argument. A literal brace added to it
    ''' would have to be doubled as {{ or }}. Both texts are constants because an attribute argument
    ''' such as DefaultValue must be a compile-time constant.
    ''' </summary>
    Private Const DefaultLoadMessage As String = "正在加载数据表:{0}..."
    ''' <summary>
    ''' Used as the DefaultValue of LogTip, so editing this text changes what the property grid
    ''' treats as the unmodified login hint and what its Reset command writes back through the
    ''' setter.
    ''' </summary>
    Private Const DefaultLogTip As String = "提示: 初始用户密码为888"

    ''' <summary>
    ''' Reflection handles exposed as Friend fields to other code in the assembly. Nothing in this
    ''' file assigns any of them, so each one holds Nothing until it is set elsewhere, and calling
    ''' Invoke through one that is still Nothing throws NullReferenceException. Because they are
    ''' fields, not properties, none of them appears in the property grid.
    ''' </summary>
    Friend _loadMethod As System.Reflection.MethodInfo
    Friend MouseEnterCellMethod As System.Reflection.MethodInfo
    Friend MouseLeaveCellMethod As System.Reflection.MethodInfo
    Friend _beforeLoadMethod As System.Reflection.MethodInfo
    Friend _afterLoadMethod As System.Reflection.MethodInfo
    Friend _cellClickMethod As System.Reflection.MethodInfo
    Friend _dataChangedMethod As System.Reflection.MethodInfo
    Friend _rowChangedMethod As System.Reflection.MethodInfo
    Friend _editStartMethod As System.Reflection.MethodInfo
    Friend _editEndMethod As System.Reflection.MethodInfo
    Friend _selectionChangedMethod As System.Reflection.MethodInfo
    Friend _filterChangedMethod As System.Reflection.MethodInfo
    Friend _sortChangedMethod As System.Reflection.MethodInfo
    Friend _drawRowMethod As System.Reflection.MethodInfo
    Friend _drawCellMethod As System.Reflection.MethodInfo
    Friend _keyPressMethod As System.Reflection.MethodInfo
    Friend _keyUpMethod As System.Reflection.MethodInfo
    Friend _mouseLeaveMethod As System.Reflection.MethodInfo

#Region "窗口"

    Private _flag3 As Boolean
    ''' <summary>
    ''' 默认窗口最大化
    ''' </summary>
    <DisplayName("最大化")> _
    <Description("是否最大化程序窗口。")> _
    <DefaultValue(True)> _
    <Category("3.窗口"), PropertyOrder(1)>  Public Property MaxForm As Boolean
        Set(ByVal value As Boolean)
            ' DefaultValue(True) above only tells the property grid which value counts as
            ' unchanged. It does not initialise _maxForm, which starts False, so a new instance
            ' reads False here and the grid shows the entry in bold as modified until True is
            ' stored.
            _maxForm = value
        End Set
        Get
            Return _maxForm
        End Get
    End Property
    ''' <summary>
    ''' Starts False as a Boolean field, so a new instance reports MaxForm as False until something
    ''' assigns it.
    ''' </summary>
    Private _maxForm As Boolean

    ''' <summary>
    ''' 程序窗口非最大化时的宽度
    ''' </summary>
    <DisplayName("宽度")> _
    <Description("程序窗口非最大化时的宽度。")> _
    <DefaultValue(0)> _
    <Category("3.窗口"), PropertyOrder(2)>  Public Property FormWidth As Integer

    ''' <summary>
    ''' 程序窗口非最大化时的高度
    ''' </summary>
    <DisplayName("高度")> _
    <Description("程序窗口非最大化时的高度。")> _
    <DefaultValue(0)> _
    <Category("3.窗口"), PropertyOrder(3)>  Public Property FormHeight As Integer

    ''' <summary>
    ''' MaximizeBox, MinimizeBox and AllowResize are auto-properties: VB creates a hidden backing
    ''' field named _MaximizeBox and so on. Because VB names are case-insensitive, declaring another
    ''' member called _maximizeBox in this class would clash with it. Each starts False despite
    ''' DefaultValue(True), which only affects how the grid marks and resets the value.
    ''' </summary>
    <DisplayName("最大化按钮")> _
    <DefaultValue(True)>
    <Category("3.窗口"), PropertyOrder(3.1)>  Public Property MaximizeBox As Boolean

    ''' <summary>
    ''' Same auto-property pattern as MaximizeBox: the hidden _MinimizeBox field starts False, and
    ''' DefaultValue(True) only gives the grid True as its reset and unmodified value.
    ''' </summary>
    <DisplayName("最小化按钮")> _
    <DefaultValue(True)>
    <Category("3.窗口"), PropertyOrder(3.2)>  Public Property MinimizeBox As Boolean

    ''' <summary>
    ''' The hidden _AllowResize field starts False, so until a value is stored the grid shows False
    ''' in bold as differing from the declared default True.
    ''' </summary>
    <DisplayName("允许调整大小")> _
    <DefaultValue(True)>
    <Category("3.窗口"), PropertyOrder(3.3)>  Public Property AllowResize As Boolean
#End Region

#Region "界面"
    ''' <summary>
    ''' Being a field, not a property, it never shows in the property grid; it is Friend so other
    ''' types in the assembly can read and write it directly. It starts False.
    ''' </summary>
    Friend _userFunctionsEnabled As Boolean

    Private _text7 As String
    Private _text8 As String
    Private _text9 As String

    ''' <summary>
    ''' 界面风格
    ''' </summary>
    <DisplayName("界面风格")> _
    <DefaultValue(VisualStyleEnum.Windows)> _
    <Category("1.界面"), PropertyOrder(1)>
    Public Property VisualStyle() As VisualStyleEnum
        Set(ByVal value As VisualStyleEnum)
            ' Accepts any VisualStyleEnum value, including a number cast with CType that matches
            ' no named member, because VB does not range-check enum assignments. The stored value
            ' is returned unchanged by the getter.
            _visualStyle = value

        End Set
        Get
            Return _visualStyle
        End Get
    End Property
    ''' <summary>
    ''' Starts at the enum's zero value; whether that equals VisualStyleEnum.Windows, the declared
    ''' DefaultValue, depends on how the enum is numbered.
    ''' </summary>
    Private _visualStyle As VisualStyleEnum

    ''' <summary>
    ''' 是否显示表名
    ''' </summary>
    <DisplayName("显示标题")> _
    <Description("是否显示表标题。")> _
    <DefaultValue(True)> _
    <Category("1.界面"), PropertyOrder(2)>  Public Property ShowTableCaption As Boolean
        Set(ByVal value As Boolean)
            ' Plain store: setting the same value twice has no further effect, and nothing else in
            ' the class reads the field.
            _showTableCaption = value
        End Set
        Get
            Return _showTableCaption
        End Get
    End Property
    ''' <summary>
    ''' Starts False, while DefaultValue says True, so the grid marks a new instance's value as
    ''' modified.
    ''' </summary>
    Private _showTableCaption As Boolean


    ''' <summary>
    ''' 是否显示图标
    ''' </summary>
    <DisplayName("显示图标")> _
    <Description("在表标题中是否显示图标。")> _
    <DefaultValue(False)> _
    <Category("1.界面"), PropertyOrder(2)>  Public Property ShowTableIcon As Boolean
        Set(ByVal value As Boolean)
            ' This property carries PropertyOrder(2), the same number as ShowTableCaption, so the
            ' order value alone does not separate the two entries.
            _showTableIcon = value
        End Set
        Get
            Return _showTableIcon
        End Get
    End Property
    ''' <summary>
    ''' Starts False, which matches DefaultValue(False), so a new instance shows this entry as
    ''' unmodified.
    ''' </summary>
    Private _showTableIcon As Boolean

    ''' <summary>
    ''' Auto-property with hidden field _Indent, which starts at 0 although DefaultValue is 5; Reset
    ''' in the grid would write 5. The setter accepts negative or very large numbers unchanged.
    ''' MergableProperty(True) lets the grid show the entry when several objects are selected at
    ''' once.
    ''' </summary>
    <DisplayName("标题缩进")> _
    <Description("第一个标题的缩进距离。")> _
    <DefaultValue(5)> _
    <MergableProperty(True)> _
    <Category("2.标题"), PropertyOrder(9)>  Public Property Indent As Integer

    ''' <summary>
    ''' Sits in the same 2.标题 category as the tab caption settings, yet its setter does not call
    ''' NoneApplication, so changing it leaves TabSettingsChanged as it was.
    ''' </summary>
    <DisplayName("多行标题")> _
    <DefaultValue(False)> _
    <MergableProperty(True)> _
    <Category("2.标题"), PropertyOrder(3)>  Public Property MultiLine As Boolean
        Set(ByVal value As Boolean)
            ' Stored without comparison to the old value; contrast TabPosition, whose setter
            ' compares first.
            _multiLine = value


        End Set
        Get
            Return _multiLine
        End Get
    End Property
    ''' <summary>
    ''' Starts False, matching DefaultValue(False).
    ''' </summary>
    Private _multiLine As Boolean

    ''' <summary>
    ''' Like MultiLine, this caption setting writes its field without calling NoneApplication. Its
    ''' DefaultValue(0) equals the Integer field's starting value, so a new instance shows as
    ''' unmodified.
    ''' </summary>
    <DisplayName("标题间距")> _
    <DefaultValue(0)> _
    <MergableProperty(True)> _
    <Category("2.标题"), PropertyOrder(8)>  Public Property TabsSpacing As Integer
        Set(ByVal value As Integer)
            ' Negative or oversized numbers are stored unchanged; no range is enforced here.
            _tabsSpacing = value


        End Set
        Get
            Return _tabsSpacing
        End Get
    End Property
    Private _tabsSpacing As Integer


    ''' <summary>
    ''' Shown in the 1.界面 group with PropertyOrder(4); DefaultValue(True) again differs from the
    ''' field's starting False.
    ''' </summary>
    <DisplayName("允许调整表位置")> _
    <Description("是否允许通过鼠标拖动来调整表位置。")>
    <DefaultValue(True)>
    <Category("1.界面"), PropertyOrder(4)>  Public Property AllowMoveTable As Boolean
        Set(ByVal value As Boolean)
            ' Plain store of the flag; the class itself never reads _allowMoveTable.
            _allowMoveTable = value
        End Set
        Get
            Return _allowMoveTable
        End Get
    End Property
    Private _allowMoveTable As Boolean

    ''' <summary>
    ''' 是否显示快捷下拉菜单
    ''' </summary>
    <DisplayName("显示快选按钮")> _
    <Description("是否显示快速选择表的下拉按钮。")> _
    <DefaultValue(True)> _
    <Category("1.界面"), PropertyOrder(3)>  Public Property ShowTableList As Boolean
        Set(ByVal value As Boolean)
            ' Plain store; the grid marks the value modified while it differs from
            ' DefaultValue(True).
            _showTableList = value
        End Set
        Get
            Return _showTableList
        End Get
    End Property
    ''' <summary>
    ''' Starts False, unlike the declared default True.
    ''' </summary>
    Private _showTableList As Boolean

    ''' <summary>
    ''' 登录提示
    ''' </summary>
    <Category("1.界面"), PropertyOrder(2.18)>
    <DefaultValue(DefaultLogTip)>
    <DisplayName("登录提示")>
    Public Property LogTip() As String
        Set(ByVal value As String)
            ' Stores Nothing or an empty string as given; the getter does not fall back to
            ' DefaultLogTip, so the constant only reaches this property when it is assigned, for
            ' example by the grid's Reset command.
            _logTip = value


        End Set
        Get
            Return _logTip
        End Get
    End Property
    ''' <summary>
    ''' Starts as Nothing, which the grid compares against DefaultLogTip and so shows as modified on
    ''' a new instance.
    ''' </summary>
    Private _logTip As String

    ''' <summary>
    ''' 加载提示
    ''' </summary>
    <DisplayName("加载提示")> _
    <Category("1.界面"), PropertyOrder(2.19)>
    <DefaultValue(DefaultLoadMessage)> _
    Public Property LoadMessage() As String
        Set(ByVal value As String)
            ' The text is stored as given, without checking that it still carries the {0} item
            ' found in DefaultLoadMessage or that its braces are balanced.
            _loadMessage = value


        End Set
        Get
            Return _loadMessage
        End Get
    End Property
    ''' <summary>
    ''' Starts as Nothing; DefaultLoadMessage only reaches it through an assignment such as the
    ''' grid's Reset.
    ''' </summary>
    Private _loadMessage As String

#End Region

#Region "备份"
    ''' <summary>
    ''' Declared ahead of its property; starts as Nothing, and BackupPath has no DefaultValue.
    ''' </summary>
    Private _backupPath As String

    ''' <summary>
    ''' 备份目录
    ''' </summary>
    <DisplayName("备份目录")> _
    <Editor(GetType(FolderSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    <Category("4.备份"), PropertyOrder(3)> Public Property BackupPath() As String
        Set(ByVal value As String)
            ' No check is made that the path exists or is well formed; any string, including
            ' Nothing, is kept. The Editor attribute names the FolderSelector type as the grid's
            ' editor for this value.
            _backupPath = value
        End Set
        Get
            Return _backupPath
        End Get
    End Property

    ''' <summary>
    ''' 备份周期
    ''' </summary>
    <DisplayName("备份周期")> _
    <DefaultValue(PeriodEnum.None)> _
    <Category("4.备份"), PropertyOrder(3.01)> Public Property BackPeriod As PeriodEnum
        Set(ByVal value As PeriodEnum)
            ' Any PeriodEnum value, named or cast from a number, is stored without checks.
            _backPeriod = value
        End Set
        Get
            Return _backPeriod
        End Get
    End Property
    ''' <summary>
    ''' Starts at PeriodEnum's zero value; whether that is PeriodEnum.None depends on the enum's
    ''' numbering.
    ''' </summary>
    Private _backPeriod As PeriodEnum

    ''' <summary>
    ''' 是否包括附件
    ''' </summary>
    <DisplayName("包括附件")> _
    <DefaultValue(True)> _
    <Category("4.备份"), PropertyOrder(3.02)> Public Property IncludeAttatchMents As Boolean
        Set(ByVal value As Boolean)
            ' The public property is spelled IncludeAttatchMents while the private field is
            ' _includeAttachments. Only the property name is visible to callers and to the grid,
            ' so renaming it would break any code or stored data that refers to it by name.
            _includeAttachments = value
        End Set
        Get
            Return _includeAttachments
        End Get
    End Property
    ''' <summary>
    ''' Starts False, while the declared DefaultValue is True.
    ''' </summary>
    Private _includeAttachments As Boolean

    ''' <summary>
    ''' 上次备份时间
    ''' </summary>
    <Browsable(False)> Public Property LastBackUpdate As Date
        Set(ByVal value As Date)
            ' Browsable(False) hides this from the grid, so it is set only from code; the setter
            ' takes any Date unchanged.
            _lastBackupDate = value
        End Set
        Get
            Return _lastBackupDate
        End Get
    End Property
    ''' <summary>
    ''' A Date field starts at DateTime.MinValue, so a new instance reports that value until a real
    ''' backup time is stored.
    ''' </summary>
    Private _lastBackupDate As Date
#End Region

#Region "开发"
    ''' <summary>
    ''' 是否禁止非开发人员开发
    ''' </summary>
    <DisplayName("关闭开发功能")> _
    <Description("将此属性设为True，将禁止除开发者之外的用户使用开发功能。")> _
    <DefaultValue(False)> _
    <Category("6.开发"), PropertyOrder(3.1)> Public Property DisableDevelop As Boolean
        Set(ByVal value As Boolean)
            ' The Description states the intent, but the property itself only stores the flag; any
            ' enforcement lies in code that reads it.
            _disableDevelop = value
        End Set
        Get
            Return _disableDevelop
        End Get
    End Property
    ''' <summary>
    ''' Starts False, matching DefaultValue(False).
    ''' </summary>
    Private _disableDevelop As Boolean
    ''' <summary>
    ''' 是否允许设置外部数据源
    ''' </summary>
    <DisplayName("允许设置数据源")> _
    <Description("在打开项目的时候，如果某数据源无法链接，是否允许管理员重新设置连接字符串。")>
    <DefaultValue(True)> _
    <Category("6.开发"), PropertyOrder(3.2)> Public Property AllowEditConnection As Boolean
        Set(ByVal value As Boolean)
            ' Plain store of the flag named in the Description; starts False although DefaultValue
            ' is True.
            _allowEditConnection = value
        End Set
        Get
            Return _allowEditConnection
        End Get
    End Property
    Private _allowEditConnection As Boolean

    ''' <summary>
    ''' Five hidden string auto-properties follow, each with a hidden backing field such as
    ''' _AsmCrcString that starts as Nothing. Nothing in this file computes, compares or clears
    ''' them.
    ''' </summary>
    <Browsable(False)> _
    Public Property AsmCrcString As String

    <Browsable(False)> _
    Public Property AsmAPICrcString As String

    <Browsable(False)> _
    Public Property AsmFormCrcString As String

    <Browsable(False)> _
    Public Property AsmRibbonCrcString As String

    <Browsable(False)> _
    Public Property AsmUserFunCrcString As String

    ''' <summary>
    ''' Hidden from the grid; a string auto-property that starts as Nothing.
    ''' </summary>
    <Browsable(False)> _
    Public Property MainTableSort As String

    ''' <summary>
    ''' Hidden, yet it still carries DefaultValue(False), which matches the hidden field's starting
    ''' value; the attribute remains visible to code that reads attributes through reflection.
    ''' </summary>
    <DefaultValue(False)> _
    <Browsable(False)> _
    Public Property HasUsers As Boolean

    ''' <summary>
    ''' Hidden Boolean that starts False, in line with its DefaultValue.
    ''' </summary>
    <Browsable(False)> _
    <DefaultValue(False)> _
    Public Property EncriptUserFunction As Boolean

    ''' <summary>
    ''' Hidden Integer that starts at 0; no range is enforced on what is stored.
    ''' </summary>
    <Browsable(False)> _
    Public Property LastLogDay As Integer

#End Region


#Region "在线升级"
    ''' <summary>
    ''' 在线更新的上传目录,Ftp:
    ''' </summary>
    <DisplayName("在线升级路径")> _
    <Category("5.在线升级"), PropertyOrder(3.2)> Public Property UpdatePath() As String
        Set(ByVal value As String)
            ' Stored as given; no check is made that the text is a valid FTP or file path.
            _updatePath = value
        End Set
        Get
            Return _updatePath
        End Get
    End Property
    ''' <summary>
    ''' Starts as Nothing; UpdatePath has no DefaultValue attribute.
    ''' </summary>
    Private _updatePath As String

    ''' <summary>
    ''' 发布日期
    ''' </summary>
    <DisplayName("项目发布日期")> _
    <Category("5.在线升级"), PropertyOrder(3.4)> Public Property PublishDate() As Date

    ''' <summary>
    ''' 远程更新
    ''' </summary>
    <DisplayName("通过互联网升级")> _
    <DefaultValue(True)> _
    <Category("5.在线升级"), PropertyOrder(3.5)> Public Property RemoteUpdate As Boolean

    Private _text11 As String

#End Region
#Region "事件--加载"

    ''' <summary>
    ''' 在连接外部数据源前执行
    ''' </summary>
    <HelpIDAttribute("0682")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("准备连接外部数据源的时候执行，可以在此修改连接字符串。")> _
    <Category("1、加载"), PropertyOrder(2)> Public Property BeforeConnectOuterDataSource() As EventString
        Set(ByVal value As EventString)
            ' Every EventString property in this class follows this shape: the Editor attribute
            ' names CodeEditor as the UITypeEditor the grid opens for the value, and the setter
            ' keeps exactly what it is given.
            _beforeConnectOuterDataSource = value
        End Set
        Get
            Return _beforeConnectOuterDataSource
        End Get
    End Property
    ''' <summary>
    ''' Starts at EventString's default value until the setter is called.
    ''' </summary>
    Private _beforeConnectOuterDataSource As EventString

    ''' <summary>
    ''' 在加载内部表前执行
    ''' </summary>
    <HelpIDAttribute("0669")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("准备加载内部数据表的时候执行，可以在此更改加载的字段和条件。")> _
    <Category("1、加载"), PropertyOrder(2.1)> Public Property BeforeLoadInnerTable() As EventString
        Set(ByVal value As EventString)
            ' PropertyOrder(2.1) places this entry just after BeforeConnectOuterDataSource at 2
            ' within the 1、加载 category.
            _beforeLoadInnerTable = value
        End Set
        Get
            Return _beforeLoadInnerTable
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeLoadInnerTable, read only by its getter.
    ''' </summary>
    Private _beforeLoadInnerTable As EventString

    ''' <summary>
    ''' 在加载外部表前执行
    ''' </summary>
    <HelpIDAttribute("0670")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("准备加载外部数据表的时候执行，可以在此修改Select字符串。")> _
    <Category("1、加载"), PropertyOrder(3)> Public Property BeforeLoadOuterTable() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; BeforeLoadOuterTable sits at PropertyOrder(3), after the
            ' inner-table entry at 2.1.
            _beforeLoadOuterTable = value
        End Set
        Get
            Return _beforeLoadOuterTable
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeLoadOuterTable.
    ''' </summary>
    Private _beforeLoadOuterTable As EventString

    ''' <summary>
    ''' 初始化，当DataRow都加载完的时候执行
    ''' </summary>
    <HelpIDAttribute("1278")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("数据已经加载，DataTable已经生成，即将生成Table和窗口的时候执行，通常在此添加全局变量，以及针对DataTable的初始化设置。")> _
    <Category("1、加载"), PropertyOrder(3.9)> Public Property Initialize() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged. The order values in this category run 2, 2.1, 3, 3.9, 3.99, 4 and
            ' 7, and Initialize takes 3.9.
            _initialize = value
        End Set
        Get
            Return _initialize
        End Get
    End Property
    ''' <summary>
    ''' Backing field for Initialize, read only by its getter.
    ''' </summary>
    Private _initialize As EventString

    ''' <summary>
    ''' 打开系统后
    ''' </summary>
    <HelpIDAttribute("0666")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("项目已经完全打开后执行，此时DataTable、Table和窗口都已经生成。")> _
    <Category("1、加载"), PropertyOrder(4)> Public Property AfterOpenProject As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; AfterOpenProject has order 4, just above BeforeOpenProject's 3.99.
            _afterOpenProject = value
        End Set
        Get
            Return _afterOpenProject
        End Get
    End Property
    ''' <summary>
    ''' Backing field for AfterOpenProject.
    ''' </summary>
    Private _afterOpenProject As EventString

    ''' <summary>
    ''' 开始打开项目
    ''' </summary>
    <HelpIDAttribute("1615")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("在打开项目之前执行，可以在此进行一些环境上的判断，决定是否打开项目。")> _
    <Category("1、加载"), PropertyOrder(3.99)> Public Property BeforeOpenProject As EventString
        Set(ByVal value As EventString)
            ' BeforeOpenProject is given order 3.99 so that it falls between Initialize at 3.9 and
            ' AfterOpenProject at 4.
            _beforeOpenProject = value
        End Set
        Get
            Return _beforeOpenProject
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeOpenProject.
    ''' </summary>
    Private _beforeOpenProject As EventString

    ''' <summary>
    ''' 加载用户设置
    ''' </summary>
    <HelpIDAttribute("1323")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("打开系统或者切换用户之后执行，可以在此针对用户进行权限方面的设置。")> _
    <Category("1、加载"), PropertyOrder(7)> Public Property LoadUserSetting() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; LoadUserSetting takes the highest order, 7, in the 1、加载 category.
            _loadUserSetting = value
        End Set
        Get
            Return _loadUserSetting
        End Get
    End Property
    ''' <summary>
    ''' Backing field for LoadUserSetting.
    ''' </summary>
    Private _loadUserSetting As EventString
#End Region

#Region "事件--切换"

    ''' <summary>
    ''' 主表将要变化
    ''' </summary>
    <HelpIDAttribute("1612")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("选择不同主表前执行。")> _
    <Category("2、切换"), PropertyOrder(4.9)> Public Property MainTableChanging() As EventString
        Set(ByVal value As EventString)
            ' MainTableChanging at order 4.9 comes just before MainTableChanged at 5 in the 2、切换
            ' category.
            _mainTableChanging = value
        End Set
        Get
            Return _mainTableChanging
        End Get
    End Property
    ''' <summary>
    ''' Backing field for MainTableChanging.
    ''' </summary>
    Private _mainTableChanging As EventString

    ''' <summary>
    ''' 主表变化
    ''' </summary>
    <HelpIDAttribute("0663")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("选择不同主表后执行。")> _
    <Category("2、切换"), PropertyOrder(5)> Public Property MainTableChanged() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; MainTableChanged has order 5.
            _mainTableChanged = value
        End Set
        Get
            Return _mainTableChanged
        End Get
    End Property
    ''' <summary>
    ''' Backing field for MainTableChanged.
    ''' </summary>
    Private _mainTableChanged As EventString

    ''' <summary>
    ''' 选择的表发生变化后
    ''' </summary>
    <HelpIDAttribute("0664")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("选择不同表后执行。")> _
    <Category("2、切换"), PropertyOrder(6)> Public Property CurrentTableChanged() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; CurrentTableChanged has order 6, after the two main-table entries.
            _currentTableChanged = value
        End Set
        Get
            Return _currentTableChanged
        End Get
    End Property
    ''' <summary>
    ''' Backing field for CurrentTableChanged.
    ''' </summary>
    Private _currentTableChanged As EventString
#End Region

#Region "事件--excel报表"
    ''' <summary>
    ''' 生成报表之前
    ''' </summary>
    <HelpIDAttribute("1954")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("生成报表之前执行。")> _
    <Category("Excel报表"), PropertyOrder(100)> Public Property BeforeBuild() As EventString
        Set(ByVal value As EventString)
            ' The Excel report group uses the unprefixed category name Excel报表 and orders 100 to
            ' 106, unlike the numbered categories around it.
            _beforeBuild = value
        End Set
        Get
            Return _beforeBuild
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeBuild.
    ''' </summary>
    Private _beforeBuild As EventString

    ''' <summary>
    ''' 生成报表之后
    ''' </summary>
    <HelpIDAttribute("1960")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("生成报表之后执行。")> _
    <Category("Excel报表"), PropertyOrder(101)> Public Property AfterBuild() As EventString
        Set(ByVal value As EventString)
            ' AfterBuild has order 101, right after BeforeBuild at 100.
            _afterBuild = value
        End Set
        Get
            Return _afterBuild
        End Get
    End Property
    ''' <summary>
    ''' Backing field for AfterBuild.
    ''' </summary>
    Private _afterBuild As EventString

    ''' <summary>
    ''' 生成细节区前
    ''' </summary>
    <HelpIDAttribute("1955")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("生成某个细节区之前执行。")> _
    <Category("Excel报表"), PropertyOrder(102)> Public Property BuildDetail() As EventString
        Set(ByVal value As EventString)
            ' The four build hooks from here to BuildGroupFooter each store their EventString
            ' unchanged; their orders run 102 to 106.
            _buildDetail = value
        End Set
        Get
            Return _buildDetail
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BuildDetail.
    ''' </summary>
    Private _buildDetail As EventString

    ''' <summary>
    ''' 生成页首前
    ''' </summary>
    <HelpIDAttribute("1956")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("生成某个页首之前执行。")> _
    <Category("Excel报表"), PropertyOrder(103)> Public Property BuildPageHeader() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 103.
            _buildPageHeader = value
        End Set
        Get
            Return _buildPageHeader
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BuildPageHeader.
    ''' </summary>
    Private _buildPageHeader As EventString

    ''' <summary>
    ''' 生成页尾前
    ''' </summary>
    <HelpIDAttribute("1957")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("生成某个页尾之前执行。")> _
    <Category("Excel报表"), PropertyOrder(104)> Public Property BuildPageFooter() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 104.
            _buildPageFooter = value
        End Set
        Get
            Return _buildPageFooter
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BuildPageFooter.
    ''' </summary>
    Private _buildPageFooter As EventString

    ''' <summary>
    ''' 生成分组头前
    ''' </summary>
    <HelpIDAttribute("1958")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("生成某个分组头之前执行。")> _
    <Category("Excel报表"), PropertyOrder(105)> Public Property BuildGroupHeader() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 105.
            _buildGroupHeader = value
        End Set
        Get
            Return _buildGroupHeader
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BuildGroupHeader.
    ''' </summary>
    Private _buildGroupHeader As EventString

    ''' <summary>
    ''' 生成分组尾前
    ''' </summary>
    <HelpIDAttribute("1959")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("生成某个分组尾之前执行。")> _
    <Category("Excel报表"), PropertyOrder(106)> Public Property BuildGroupFooter() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 106, the last of the Excel report entries.
            _buildGroupFooter = value
        End Set
        Get
            Return _buildGroupFooter
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BuildGroupFooter.
    ''' </summary>
    Private _buildGroupFooter As EventString
#End Region



#Region "事件--保存"
    ''' <summary>
    ''' 保存项目之后
    ''' </summary>
    <HelpIDAttribute("0667")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("保存项目之后执行。")> _
    <Category("3、保存"), PropertyOrder(6)> Public Property AfterSaveProject() As EventString
        Set(ByVal value As EventString)
            ' AfterSaveProject has order 6 and BeforeSaveProject 6.1, so within 3、保存 the
            ' after-save entry is numbered first.
            _afterSaveProject = value
        End Set
        Get
            Return _afterSaveProject
        End Get
    End Property
    ''' <summary>
    ''' Backing field for AfterSaveProject.
    ''' </summary>
    Private _afterSaveProject As EventString

    ''' <summary>
    ''' 保存项目之前
    ''' </summary>
    <HelpIDAttribute("2393")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("保存项目之前执行。")> _
    <Category("3、保存"), PropertyOrder(6.1)> Public Property BeforeSaveProject() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 6.1.
            _beforeSaveProject = value
        End Set
        Get
            Return _beforeSaveProject
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeSaveProject.
    ''' </summary>
    Private _beforeSaveProject As EventString
#End Region

#Region "事件--其他"
    ''' <summary>
    ''' 空闲
    ''' </summary>
    <HelpIDAttribute("0665")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("系统空闲的时候执行。")> _
    <Category("5、其他"), PropertyOrder(4)> Public Property SystemIdle() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 4 in the 5、其他 category.
            _systemIdle = value
        End Set
        Get
            Return _systemIdle
        End Get
    End Property
    ''' <summary>
    ''' Backing field for SystemIdle.
    ''' </summary>
    Private _systemIdle As EventString


    ''' <summary>
    ''' 变量改变
    ''' </summary>
    <HelpIDAttribute("1497")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("Var变量的值发生变化后执行。")> _
    <Category("5、其他"), PropertyOrder(5)> Public Property GlobalVariableChanged() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 5.
            _globalVariableChanged = value
        End Set
        Get
            Return _globalVariableChanged
        End Get
    End Property
    ''' <summary>
    ''' Backing field for GlobalVariableChanged.
    ''' </summary>
    Private _globalVariableChanged As EventString


    ''' <summary>
    ''' 关闭项目之前发生
    ''' </summary>
    <HelpIDAttribute("0668")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("关闭项目之前执行。")> _
    <Category("5、其他"), PropertyOrder(7)> Public Property BeforeCloseProject() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 7.
            _beforeCloseProject = value
        End Set
        Get
            Return _beforeCloseProject
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeCloseProject.
    ''' </summary>
    Private _beforeCloseProject As EventString

    ''' <summary>
    ''' 显示错误信息前
    ''' </summary>
    <HelpIDAttribute("2655")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("显示错误信息前执行")> _
    <Category("5、其他"), PropertyOrder(8)> Public Property BeforeShowErrorMessage() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 8, the last in 5、其他.
            _beforeShowErrorMessage = value
        End Set
        Get
            Return _beforeShowErrorMessage
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeShowErrorMessage.
    ''' </summary>
    Private _beforeShowErrorMessage As EventString
#End Region


#Region "事件--网络"

    ''' <summary>
    ''' Unlike its neighbours this property has no XML summary, so its Description attribute is the
    ''' only text the grid can show for it.
    ''' </summary>
    <HelpIDAttribute("2708")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
     <Description("网络可用状态发生变化后执行。")>
     <Category("4、网络"), PropertyOrder(9)> Public Property NetworkAvailabilityChanged() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 9 in the 4、网络 category.
            _networkAvailabilityChanged = value
        End Set
        Get
            Return _networkAvailabilityChanged
        End Get
    End Property
    ''' <summary>
    ''' Backing field for NetworkAvailabilityChanged.
    ''' </summary>
    Private _networkAvailabilityChanged As EventString


    ''' <summary>
    ''' IP地址发生变化
    ''' </summary>
    <HelpIDAttribute("2710")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("IP地址发生变化后执行。")> _
    <Category("4、网络"), PropertyOrder(10)> Public Property NetworkAddressChanged() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 10, after the availability entry.
            _networkAddressChanged = value
        End Set
        Get
            Return _networkAddressChanged
        End Get
    End Property
    ''' <summary>
    ''' Backing field for NetworkAddressChanged.
    ''' </summary>
    Private _networkAddressChanged As EventString
#End Region

#Region "监视器"
    ''' <summary>
    ''' 获取或设置一个值，该值指示监视器是否已启用。
    ''' </summary>
    <DisplayName("启用")> _
    <Description("是否启用文件监视器")> _
    <DefaultValue(False)> _
    <Category("监视器"), PropertyOrder(1)> Public Property FWEnabled As Boolean

    ''' <summary>
    ''' 获取或设置要监视目录的路径
    ''' </summary>
    <DisplayName("路径")> _
    <Description("设置要监视目录的路径")> _
    <Editor(GetType(FolderSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    <Category("监视器"), PropertyOrder(2)> Public Property FWPath As String

    ''' <summary>
    ''' 获取或设置此 FileSystemWatcher 的筛选字符串。 
    ''' </summary>
    <DisplayName("过滤器")> _
    <Description("设置筛选字符串")> _
    <Category("监视器"), PropertyOrder(3)> Public Property FWFilter As String

    ''' <summary>
    ''' 每当 FileSystemWatcher记录 100，触发它的目录中的一个事件时，将重置该计数器，超时计数将再次从零开始。
    ''' </summary>
    <DisplayName("延迟时间")> _
    <Description("设置延迟触发事件的毫秒数")> _
    <DefaultValue(500)> _
    <Category("监视器"), PropertyOrder(3)> Public Property FWDelay As Integer

    ''' <summary>
    ''' 创建文件
    ''' </summary>
    <HelpIDAttribute("1963")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("创建文件后触发。")> _
    <Category("监视器"), PropertyOrder(1)> Public Property FileCreated() As EventString
        Set(ByVal value As EventString)
            ' FileCreated keeps an explicit field while FileDeleted and FileChanged below are
            ' auto-properties; to callers both kinds behave the same, with the getter returning
            ' what the setter stored. FWEnabled, FWPath, FWFilter and FWDelay above are
            ' auto-properties whose hidden fields start at False, Nothing, Nothing and 0, the last
            ' despite DefaultValue(500).
            _fileCreated = value
        End Set
        Get
            Return _fileCreated
        End Get
    End Property
    ''' <summary>
    ''' Backing field for FileCreated.
    ''' </summary>
    Private _fileCreated As EventString

    ''' <summary>
    ''' 删除文件
    ''' </summary>
    <HelpIDAttribute("1963")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("删除文件后触发。")> _
    <Category("监视器"), PropertyOrder(1)> Public Property FileDeleted() As EventString


    ''' <summary>
    ''' 文件更改
    ''' </summary>
    <HelpIDAttribute("1963")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("文件更改后触发。")> _
    <Category("监视器"), PropertyOrder(1)> Public Property FileChanged() As EventString
#End Region

#Region "串口"


    ''' <summary>
    ''' 收到数据
    ''' </summary>
    <HelpIDAttribute("1967")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("串口接收到数据后触发。")> _
    <Category("3、串口"), PropertyOrder(1)> Public Property DataReceived() As EventString


#End Region
    ''' <summary>
    ''' A read-only auto-property: its hidden field _CompileCode can be assigned only in a
    ''' constructor or initializer, or directly by code inside the class, and no such assignment
    ''' appears in this file, so it reads False. With no Browsable or Category attribute it is
    ''' listed in the grid's default Misc group as read-only.
    ''' </summary>
    Public ReadOnly Property CompileCode As Boolean


#Region "短信猫"

    ''' <summary>
    ''' 打开结果
    ''' </summary>
    <HelpIDAttribute("2429")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("异步打开短信猫后触发。")> _
    <Category("1、短信猫"), PropertyOrder(0)> Public Property ConnectModemResult() As EventString

    ''' <summary>
    ''' 新消息
    ''' </summary>
    <HelpIDAttribute("2430")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("收到短信后触发。")> _
    <Category("1、短信猫"), PropertyOrder(1)> Public Property NewMessage() As EventString

    ''' <summary>
    ''' 发送结果
    ''' </summary>
    <HelpIDAttribute("2431")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("异步发送短信后触发。")> _
    <Category("1、短信猫"), PropertyOrder(1.1)> Public Property SentMsgStatus() As EventString

    ''' <summary>
    ''' 来电
    ''' </summary>
    <HelpIDAttribute("2432")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("收到新来电触发。")> _
    <Category("1、短信猫"), PropertyOrder(2)> Public Property ReceivedCall() As EventString

    ''' <summary>
    ''' SIM卡已满
    ''' </summary>
    <HelpIDAttribute("2433")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("SIM卡已满后通知。")> _
    <Category("1、短信猫"), PropertyOrder(2)> Public Property SimCardNoMemory() As EventString

    ''' <summary>
    ''' Sim卡欠费
    ''' </summary>
    <HelpIDAttribute("2434")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("SIM卡欠费后通知。")> _
    <Category("1、短信猫"), PropertyOrder(2)> Public Property SimCardNoMoney() As EventString

#End Region

#Region "指纹"
    ''' <summary>
    ''' 捕获
    ''' </summary>
    <HelpIDAttribute("2074")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("获取指纹特征后执行。")> _
    <Category("2、指纹采集器"), PropertyOrder(2)> Public Property FingerCapture() As EventString

#End Region

#Region "标题"
 ''' <summary>
 ''' Starts at 0, which is TabAlignment.Top, the same as the DefaultValue, so a new instance shows
 ''' this entry as unmodified.
 ''' </summary>
 Private _tabPosition As System.Windows.Forms.TabAlignment
    ''' <summary>
    ''' 获取或设置Tab控件标题的停靠位置。 
    ''' </summary>
    <DisplayName("标题位置")> _
    <DefaultValue(TabAlignment.Top)> _
    <MergableProperty(True)> _
    <Category("2.标题"), PropertyOrder(1)> Public Property TabPosition() As TabAlignment


        Set(ByVal value As TabAlignment)
            ' The comparison has to run before the assignment, because afterwards the old value is
            ' gone. Example: with _tabPosition at Top, setting Bottom sees a difference, calls
            ' NoneApplication and sets TabSettingsChanged; setting Bottom again finds them equal
            ' and calls nothing.
            If _tabPosition <> value Then NoneApplication()
            ' Written whether or not it changed, so assigning the same value is harmless.
            _tabPosition = value

        End Set

        Get
            Return _tabPosition
        End Get
    End Property


    ''' <summary>
    ''' 获取或设置Tab控件的标题对齐方式
    ''' </summary>
    <DisplayName("标题对齐")> _
    <DefaultValue(StringAlignment.Near)> _
    <MergableProperty(True)> _
    <Category("2.标题"), PropertyOrder(2)> Public Property TabAlign As StringAlignment


        Set(ByVal value As StringAlignment)
            ' Same compare-then-store rule as TabPosition. The field starts at 0, which is
            ' StringAlignment.Near, so a first assignment of Near does not set TabSettingsChanged,
            ' while Center or Far does.
            If _tabAlign <> value Then NoneApplication()
            ' Stored after the check so that the next comparison sees the current value.
            _tabAlign = value

        End Set
        Get
            Return _tabAlign
        End Get
    End Property
    ''' <summary>
    ''' Starts at StringAlignment.Near, matching the DefaultValue.
    ''' </summary>
    Private _tabAlign As StringAlignment

    ''' <summary>
    ''' Set when a caption setting of the tabs changes: the change is not applied to tabs already
    ''' shown.
    ''' </summary>
    Friend TabSettingsChanged As Boolean

    ''' <summary>
    ''' Called only by the setters of TabPosition, TabAlign, TextDirection and TabLayout, and only
    ''' when the value really changes. It only ever sets the flag; nothing in this file clears it,
    ''' so once True it stays True unless other code in the assembly resets it.
    ''' </summary>
    Private Sub NoneApplication()
        TabSettingsChanged = True
    End Sub


    ''' <summary>
    ''' 获取或设置标题文字的绘制方式
    ''' </summary>
    <DisplayName("标题文本方向")> _
    <DefaultValue(CType(0, TabTextDirectionEnum))> _
    <MergableProperty(True)> _
    <Category("2.标题"), PropertyOrder(4)> Public Property TextDirection As TabTextDirectionEnum


        Set(ByVal value As TabTextDirectionEnum)
            ' Compare-then-store again. DefaultValue is written as CType(0, TabTextDirectionEnum)
            ' because the attribute needs a value of the enum type, and 0 also equals the field's
            ' starting value.
            If _textDirection <> value Then NoneApplication()
            ' Stored after the comparison so that a repeat of the same value is not seen as a
            ' change.
            _textDirection = value
        End Set

        Get
            Return _textDirection
        End Get
    End Property

    ''' <summary>
    ''' Starts at the enum's zero value, equal to the declared default.
    ''' </summary>
    Private _textDirection As TabTextDirectionEnum


    ''' <summary>
    ''' 获取或设置Tab控件标题中Tab的相对位置
    ''' </summary>
    <MergableProperty(True)> _
    <DisplayName("标题文本位置")> _
    <Category("2.标题"), PropertyOrder(5), DefaultValue(CType(0, ButtonLayoutEnum))> Public Property TabLayout As ButtonLayoutEnum
        Set(ByVal value As ButtonLayoutEnum)


            ' The fourth and last caller of NoneApplication: a change from the starting value 0 of
            ' ButtonLayoutEnum sets TabSettingsChanged.
            If _tabLayout <> value Then NoneApplication()
            ' Written after the check, keeping the old value available for the comparison.
            _tabLayout = value
        End Set


        Get
            Return _tabLayout
        End Get
    End Property
    ''' <summary>
    ''' Starts at ButtonLayoutEnum zero, matching DefaultValue(CType(0, ButtonLayoutEnum)).
    ''' </summary>
    Private _tabLayout As ButtonLayoutEnum
#End Region

#Region "编辑"
    ''' <summary>
    ''' 进入编辑前事件，可以设置单元格是否可读属性
    ''' </summary>
    <HelpIDAttribute("0605")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("进入单元格，准备编辑的时候执行。")> _
    <Category("A.编辑"), PropertyOrder(1)> Public Property PrepareEdit() As EventString
        Set(ByVal value As EventString)
            ' Table editing hooks start here, in categories lettered A. to O., which keeps them
            ' apart from the numbered project event categories. The value is stored unchanged.
            _prepareEdit = value
        End Set
        Get
            Return _prepareEdit
        End Get
    End Property
    ''' <summary>
    ''' Backing field for PrepareEdit.
    ''' </summary>
    Private _prepareEdit As EventString


    ''' <summary>
    ''' 开始编辑
    ''' </summary>
    <HelpIDAttribute("0615")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("真正有了编辑单元格动作的时候执行，例如用户通过键盘输入内容，或者用鼠标单击了下拉按钮。")> _
    <Category("A.编辑"), PropertyOrder(2)> Public Property StartEdit() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; StartEdit has order 2, after PrepareEdit at 1.
            _startEdit = value
        End Set
        Get
            Return _startEdit
        End Get
    End Property
    ''' <summary>
    ''' Backing field for StartEdit.
    ''' </summary>
    Private _startEdit As EventString

    ''' <summary>
    ''' Browsable(False) hides SetupEditor from the grid even though it carries the same editor,
    ''' description and category attributes as its visible neighbours; code that reads attributes
    ''' through reflection still finds them.
    ''' </summary>
    <Browsable(False)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("单元格真正进入编辑状态之前执行，此时编辑框(Editor)已经初始化，可以设置其属性。")> _
    <Category("A.编辑"), PropertyOrder(2.1)> Public Property SetupEditor() As EventString

    ''' <summary>
    ''' 结束编辑前事件
    ''' </summary>
    <HelpIDAttribute("0617")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("结束编辑单元格前执行，通常用于验证输入的内容。")> _
    <Category("A.编辑"), PropertyOrder(3)> Public Property ValidateEdit() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; ValidateEdit has order 3, between the start-edit entries and
            ' AfterEdit at 4.
            _validateEdit = value
        End Set
        Get
            Return _validateEdit
        End Get
    End Property
    ''' <summary>
    ''' Backing field for ValidateEdit.
    ''' </summary>
    Private _validateEdit As EventString

    ''' <summary>
    ''' 结束编辑后发生事件，通常用于调用其他表的查询，进行一些其他计算。
    ''' </summary>
    <HelpIDAttribute("0616")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("结束编辑单元格后执行，通常用于执行一些特定的操作和计算。")> _
    <Category("A.编辑"), PropertyOrder(4)> Public Property AfterEdit() As EventString


    ''' <summary>
    ''' Edit里的值发生变化时
    ''' </summary>
    <HelpIDAttribute("0619")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("编辑框中内容发生变化时执行。")> _
    <Category("A.编辑"), PropertyOrder(4.1)> Public Property ChangeEdit() As EventString


    ''' <summary>
    ''' 编辑框中发生按键时
    ''' </summary>
    <HelpIDAttribute("0620")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("在编辑框(Editor)输入一字符键时执行。")> _
    <Category("A.编辑"), PropertyOrder(4.2)> Public Property KeyPressEdit() As EventString


    ''' <summary>
    ''' 编辑框中发生KeyDown时
    ''' </summary>
    <HelpIDAttribute("0622")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("在编辑状态时，按下一按键时执行。")> _
    <Category("A.编辑"), PropertyOrder(4.3)> Public Property KeyDownEdit() As EventString
        Set(ByVal value As EventString)

            ' Stored unchanged; the order runs 4.1 to 4.4 for ChangeEdit, KeyPressEdit,
            ' KeyDownEdit and KeyUpEdit.
            _keyDownEdit = value

        End Set
        Get
            Return _keyDownEdit
        End Get
    End Property
    ''' <summary>
    ''' Backing field for KeyDownEdit.
    ''' </summary>
    Private _keyDownEdit As EventString


    ''' <summary>
    ''' 编辑框中发生KeyUp时
    ''' </summary>
    <HelpIDAttribute("0623")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("在编辑状态时，松开一按键时执行。")> _
    <Category("A.编辑"), PropertyOrder(4.4)> Public Property KeyUpEdit() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 4.4.
            _keyUpEdit = value
        End Set
        Get
            Return _keyUpEdit
        End Get
    End Property
    ''' <summary>
    ''' Backing field for KeyUpEdit.
    ''' </summary>
    Private _keyUpEdit As EventString

    ''' <summary>
    ''' 单元格按钮事件
    ''' </summary>
    <HelpIDAttribute("0642")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("单击单元格按钮后执行。")> _
    <Category("A.编辑"), PropertyOrder(4.5)> Public Property CellButtonClick() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; CellButtonClick has order 4.5, the last entry in A.编辑.
            _cellButtonClick = value
        End Set
        Get
            Return _cellButtonClick
        End Get
    End Property
    ''' <summary>
    ''' Backing field for CellButtonClick.
    ''' </summary>
    Private _cellButtonClick As EventString


#End Region

#Region "数据"
    ''' <summary>
    ''' 数据验证事件
    ''' </summary>
    <DisplayName("DataColChanging")> _
    <HelpIDAttribute("0624")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("某一列的内容变化前执行，通常用户验证该列内容。")> _
    <Category("B.数据"), PropertyOrder(5)> Public Property DataColChanging() As EventString
        Set(ByVal value As EventString)
            ' DisplayName repeats the property name, so the grid shows the English identifier here
            ' instead of a translated caption.
            _dataColChanging = value
        End Set
        Get
            Return _dataColChanging
        End Get
    End Property
    ''' <summary>
    ''' Backing field for DataColChanging.
    ''' </summary>
    Private _dataColChanging As EventString


    ''' <summary>
    ''' 列值改变事件
    ''' </summary>
    <DisplayName("DataColChanged")> _
    <HelpIDAttribute("0625")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("某一列的内容变化后执行，通常用于执行一些特定的操作和计算。")> _
    <Category("B.数据"), PropertyOrder(6)> Public Property DataColChanged() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 6, after DataColChanging at 5.
            _dataColChanged = value
        End Set
        Get
            Return _dataColChanged
        End Get
    End Property
    ''' <summary>
    ''' Backing field for DataColChanged.
    ''' </summary>
    Private _dataColChanged As EventString


    ''' <summary>
    ''' 行保存之前
    ''' </summary>
    <HelpIDAttribute("0628")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("保存某一行之前执行，通常用于对数据进行保存前的验证！。")> _
    <Category("B.数据"), PropertyOrder(6.1)> Public Property BeforeSaveDataRow() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 6.1 in B.数据.
            _beforeSaveDataRow = value
        End Set
        Get
            Return _beforeSaveDataRow
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeSaveDataRow.
    ''' </summary>
    Private _beforeSaveDataRow As EventString

#End Region

#Region "增加行"

    ''' <summary>
    ''' 增加行前
    ''' </summary>
    <HelpIDAttribute("0629")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("增加行之前执行。")> _
    <Category("C.增加行"), PropertyOrder(8.1)> Public Property BeforeAddDataRow() As EventString

    ''' <summary>
    ''' 增加事件
    ''' </summary>
    <HelpIDAttribute("0630")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("增加一行时执行，此时DataRow还处于孤立状态，并未真正增加到DataTable中。")> _
    <Category("C.增加行"), PropertyOrder(9)> Public Property DataRowAdding() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; DataRowAdding at 9 sits between the BeforeAddDataRow auto-property
            ' at 8.1 and DataRowAdded at 10.
            _dataRowAdding = value
        End Set
        Get
            Return _dataRowAdding
        End Get
    End Property
    ''' <summary>
    ''' Backing field for DataRowAdding.
    ''' </summary>
    Private _dataRowAdding As EventString


    ''' <summary>
    ''' 增加后事件
    ''' </summary>
    <HelpIDAttribute("0631")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("增加一行后执行，此时DataRow已经真正增加到DataTable中。")> _
    <Category("C.增加行"), PropertyOrder(10)> Public Property DataRowAdded() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 10.
            _dataRowAdded = value
        End Set
        Get
            Return _dataRowAdded
        End Get
    End Property
    ''' <summary>
    ''' Backing field for DataRowAdded.
    ''' </summary>
    Private _dataRowAdded As EventString
#End Region

#Region "删除行"
    ''' <summary>
    ''' 删除前
    ''' </summary>
    <HelpIDAttribute("0632")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("删除行之前执行。")> _
    <Category("D.删除行"), PropertyOrder(10.1)> Public Property BeforeDeleteDataRow() As EventString
        Set(ByVal value As EventString)
            ' The delete group runs 10.1, 11 and 12 for before, during and after; each setter
            ' stores its value unchanged.
            _beforeDeleteDataRow = value
        End Set
        Get
            Return _beforeDeleteDataRow
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeDeleteDataRow.
    ''' </summary>
    Private _beforeDeleteDataRow As EventString

    ''' <summary>
    ''' 删除事件
    ''' </summary>
    <HelpIDAttribute("0633")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("删除某一行时执行。")> _
    <Category("D.删除行"), PropertyOrder(11)> Public Property DataRowDeleting() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 11.
            _dataRowDeleting = value
        End Set
        Get
            Return _dataRowDeleting
        End Get
    End Property
    ''' <summary>
    ''' Backing field for DataRowDeleting.
    ''' </summary>
    Private _dataRowDeleting As EventString

    ''' <summary>
    ''' 删除后
    ''' </summary>
    <HelpIDAttribute("0634")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("删除某一行之后执行。")> _
    <Category("D.删除行"), PropertyOrder(12)> Public Property DataRowDeleted() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 12.
            _dataRowDeleted = value
        End Set
        Get
            Return _dataRowDeleted
        End Get
    End Property
    ''' <summary>
    ''' Backing field for DataRowDeleted.
    ''' </summary>
    Private _dataRowDeleted As EventString

#End Region

#Region "锁定行"
    ''' <summary>
    ''' 锁定状态变化前
    ''' </summary>
    <HelpIDAttribute("0635")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("行的锁定状态发生变化之前执行。")> _
    <Category("E.锁定行"), PropertyOrder(13)> Public Property DataRowLockedChanging() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; DataRowLockedChanging has order 13 and the DataRowLockedChanged
            ' auto-property after it has 14.
            _dataRowLockedChanging = value
        End Set
        Get
            Return _dataRowLockedChanging
        End Get
    End Property
    ''' <summary>
    ''' Backing field for DataRowLockedChanging.
    ''' </summary>
    Private _dataRowLockedChanging As EventString

    ''' <summary>
    ''' 锁定状态变化后
    ''' </summary>
    <HelpIDAttribute("0636")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("行的锁定状态发生变化之后执行。")> _
    <Category("E.锁定行"), PropertyOrder(14)> Public Property DataRowLockedChanged() As EventString
#End Region
#Region "应用程序信息"

    ''' <summary>
    ''' Hidden from the grid; a string auto-property that starts as Nothing.
    ''' </summary>
    <Browsable(False)> _
    Public Property ApplicationName() As String

    ''' <summary>
    ''' Unlike its hidden neighbours it has no Browsable(False) and no Category, so the grid lists
    ''' it under the default Misc group as an editable value; it starts at DateTime.MinValue.
    ''' </summary>
    Public Property ApplicationDate() As System.DateTime

    ''' <summary>
    ''' Hidden string auto-property; starts as Nothing and is not set anywhere in this file.
    ''' </summary>
    <Browsable(False)>
    Public Property FileIdentify As String

#End Region

#Region "选择"

    ''' <summary>
    ''' 当前记录变化后
    ''' </summary>
    <HelpIDAttribute("0641")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("选择不同记录后执行，也就是Current属性发生变化后执行。")> _
    <Category("F.选择"), PropertyOrder(14)> Public Property CurrentChanged() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; CurrentChanged has order 14 and PositionChanged after it has 15.
            _currentChanged = value
        End Set
        Get
            Return _currentChanged
        End Get
    End Property
    ''' <summary>
    ''' Backing field for CurrentChanged.
    ''' </summary>
    Private _currentChanged As EventString


    ''' <summary>
    ''' 当前行变化后
    ''' </summary>
    <HelpIDAttribute("0640")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("选择不同行后执行，也就是Position属性发生变化后执行")> _
    <Category("F.选择"), PropertyOrder(15)> Public Property PositionChanged() As EventString

    ''' <summary>
    ''' 选择区域事件
    ''' </summary>
    <HelpIDAttribute("0644")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("选择不同的单元格前执行，也就是表的RowSel、ColSel属性发生变化前执行。")> _
    <Category("F.选择"), PropertyOrder(16)> Public Property BeforeSelChange() As EventString

    ''' <summary>
    ''' 选择区域事件
    ''' </summary>
    <HelpIDAttribute("0645")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("选择不同的单元格后执行，也就是表的RowSel、ColSel属性发生变化后执行。")> _
    <Category("F.选择"), PropertyOrder(16.1)> Public Property AfterSelChange() As EventString

    ''' <summary>
    ''' 选择区域事件
    ''' </summary>
    <HelpIDAttribute("0646")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("选择不同的区域前执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化前执行。")> _
    <Category("F.选择"), PropertyOrder(17)> Public Property BeforeSelRangeChange() As EventString

    ''' <summary>
    ''' 选择区域事件
    ''' </summary>
    <HelpIDAttribute("0647")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("选择不同的区域后执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化后执行。")> _
    <Category("F.选择"), PropertyOrder(17.1)> Public Property AfterSelRangeChange() As EventString

#End Region

#Region "复选"

    ''' <summary>
    ''' 行复选前
    ''' </summary>
    <HelpIDAttribute("1639")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("修改行复选框状态前执行。")> _
    <Category("G.复选"), PropertyOrder(19)> Public Property BeforeCheckRow() As EventString

    ''' <summary>
    ''' 行复选后
    ''' </summary>
    <HelpIDAttribute("1640")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("修改行复选框状态后执行。")> _
    <Category("G.复选"), PropertyOrder(19.1)> Public Property AfterCheckRow() As EventString

#End Region

#Region "调整"


    ''' <summary>
    ''' 移动行后事件
    ''' </summary>
    <HelpIDAttribute("1847")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("移动行后执行。")> _
    <Category("H.调整"), PropertyOrder(18)> Public Property AfterMoveRow() As EventString
    ''' <summary>
    ''' 移动行前事件
    ''' </summary>
    <HelpIDAttribute("2271")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("移动行前执行。")> _
    <Category("H.调整"), PropertyOrder(17.9)> Public Property BeforeMoveRow() As EventString
        Set(ByVal value As EventString)

            ' BeforeMoveRow has order 17.9, just below the AfterMoveRow auto-property at 18, so
            ' the two keep before-then-after order in H.调整.
            _beforeMoveRow = value
        End Set
        Get
            Return _beforeMoveRow
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeMoveRow.
    ''' </summary>
    Private _beforeMoveRow As EventString

    ''' <summary>
    ''' 拖动列前
    ''' </summary>
    <HelpIDAttribute("0648")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("拖动列之前发生。")> _
    <Category("H.调整"), PropertyOrder(19)> Public Property BeforeDragColumn() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; the drag pair takes orders 19 and 20.
            _beforeDragColumn = value
        End Set
        Get
            Return _beforeDragColumn
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeDragColumn.
    ''' </summary>
    Private _beforeDragColumn As EventString

    ''' <summary>
    ''' 拖动列时
    ''' </summary>
    <HelpIDAttribute("0649")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("拖动列之后发生。")> _
    <Category("H.调整"), PropertyOrder(20)> Public Property AfterDragColumn() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 20.
            _afterDragColumn = value
        End Set
        Get
            Return _afterDragColumn
        End Get
    End Property
    ''' <summary>
    ''' Backing field for AfterDragColumn.
    ''' </summary>
    Private _afterDragColumn As EventString

    ''' <summary>
    ''' 调整冻结区前
    ''' </summary>
    <HelpIDAttribute("0650")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("调整冻结区之前发生。")> _
    <Category("H.调整"), PropertyOrder(21)> Public Property BeforeFreezeColumn() As EventString

    ''' <summary>
    ''' 调整冻结区后
    ''' </summary>
    <HelpIDAttribute("0651")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("调整冻结区之后发生。")> _
    <Category("H.调整"), PropertyOrder(22)> Public Property AfterFreezeColumn() As EventString

    ''' <summary>
    ''' A hidden Integer with an explicit field and no DefaultValue; it starts at 0 and takes any
    ''' number, including negatives, unchanged.
    ''' </summary>
    <Browsable(False)> _
    Public Property LastLogon() As Integer
        Set(ByVal value As Integer)
            _lastLogon = value
        End Set
        Get
            Return _lastLogon
        End Get
    End Property
    Private _lastLogon As Integer
    Private _number6 As Integer


    ''' <summary>
    ''' 调整列宽前
    ''' </summary>
    <HelpIDAttribute("0652")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("调整列宽之前发生。")> _
    <Category("H.调整"), PropertyOrder(23)> Public Property BeforeResizeColumn() As EventString

    ''' <summary>
    ''' 调整列宽后
    ''' </summary>
    <HelpIDAttribute("0653")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("调整列宽之后发生。")> _
    <Category("H.调整"), PropertyOrder(24)> Public Property AfterResizeColumn() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; AfterResizeColumn has order 24, after the BeforeResizeColumn
            ' auto-property at 23.
            _afterResizeColumn = value
        End Set
        Get
            Return _afterResizeColumn
        End Get
    End Property
    ''' <summary>
    ''' Backing field for AfterResizeColumn.
    ''' </summary>
    Private _afterResizeColumn As EventString


    ''' <summary>
    ''' 调整行高前
    ''' </summary>
    <HelpIDAttribute("0654")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("调整行高之前发生。")> _
    <Category("H.调整"), PropertyOrder(25)> Public Property BeforeResizeRow() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 25, with AfterResizeRow following at 26.
            _beforeResizeRow = value
        End Set
        Get
            Return _beforeResizeRow
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeResizeRow.
    ''' </summary>
    Private _beforeResizeRow As EventString

    ''' <summary>
    ''' 调整行高后
    ''' </summary>
    <HelpIDAttribute("0655")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("调整行高之后发生。")> _
    <Category("H.调整"), PropertyOrder(26)> Public Property AfterResizeRow() As EventString
#End Region

#Region "绘制"

    ''' <summary>
    ''' 绘制单元格
    ''' </summary>
    <HelpIDAttribute("0656")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("绘制某一单元格的时候执行，该事件执行非常频繁，对性能影响极大，代码必需简洁高效,不能有耗时的计算和操作。")> _
    <Category("I.绘制"), PropertyOrder(28)> Public Property DrawCell() As EventString


    ''' <summary>
    ''' 绘制行之前
    ''' </summary>
    <HelpIDAttribute("1952")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("绘制某一行之前执行，通常用于动态设置行高。")> _
    <Category("I.绘制"), PropertyOrder(28.1)> Public Property BeforeDrawRow() As EventString
#End Region

#Region "加载"

    ''' <summary>
    ''' 加载前
    ''' </summary>
    <HelpIDAttribute("2057")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("重新加载数据之前执行。")> _
    <Category("J.加载"), PropertyOrder(29)> Public Property BeforeLoad() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; BeforeLoad at 29 and AfterLoad at 30 make up J.加载, a category
            ' separate from the project-level 1、加载.
            _beforeLoad = value
        End Set
        Get
            Return _beforeLoad
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeLoad.
    ''' </summary>
    Private _beforeLoad As EventString

    ''' <summary>
    ''' 加载后
    ''' </summary>
    <HelpIDAttribute("2058")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("重新加载数据之后执行。")> _
    <Category("J.加载"), PropertyOrder(30)> Public Property AfterLoad() As EventString
#End Region

#Region "筛选"
    ''' <summary>
    ''' 筛选前
    ''' </summary>
    <HelpIDAttribute("2059")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("筛选数据之前执行。")> _
    <Category("K.筛选"), PropertyOrder(31)> Public Property BeforeFilter() As EventString

    ''' <summary>
    ''' 筛选后
    ''' </summary>
    <HelpIDAttribute("2060")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("筛选数据之后执行。")> _
    <Category("K.筛选"), PropertyOrder(32)> Public Property AfterFilter() As EventString
#End Region

#Region "排序"
    ''' <summary>
    ''' 排序前
    ''' </summary>
    <HelpIDAttribute("2061")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("数据排序之前执行。")> _
    <Category("L.排序"), PropertyOrder(33)> Public Property BeforeSort() As EventString

    ''' <summary>
    ''' 排序后
    ''' </summary>
    <HelpIDAttribute("2062")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("数据排序之后执行。")> _
    <Category("L.排序"), PropertyOrder(34)> Public Property AfterSort() As EventString
#End Region

#Region "鼠标与键盘"
    ''' <summary>
    ''' 双击
    ''' </summary>
    <HelpIDAttribute("1499")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("双击单元格后执行。")> _
    <Category("M.鼠标与键盘"), PropertyOrder(37)> Public Property DoubleClick() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; DoubleClick and Click both use order 37, so the number alone does
            ' not decide which comes first.
            _doubleClick = value
        End Set
        Get
            Return _doubleClick
        End Get
    End Property
    ''' <summary>
    ''' Backing field for DoubleClick.
    ''' </summary>
    Private _doubleClick As EventString

    ''' <summary>
    ''' Click事件，用于处理按钮单元格按钮
    ''' </summary>
    <HelpIDAttribute("")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("单击单元格后执行。")> _
    <Category("M.鼠标与键盘"), PropertyOrder(37)> Public Property Click() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; it shares order 37 with DoubleClick.
            _click = value
        End Set
        Get
            Return _click
        End Get
    End Property
    ''' <summary>
    ''' Backing field for Click.
    ''' </summary>
    Private _click As EventString

    ''' <summary>
    ''' 鼠标进入事件
    ''' </summary>
    <HelpIDAttribute("2678")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("鼠标进入某个单元格的时候执行。")> _
    <Category("M.鼠标与键盘"), PropertyOrder(37.5)> Public Property MouseEnterCell() As EventString

    ''' <summary>
    ''' 鼠标离开事件
    ''' </summary>
    <HelpIDAttribute("2679")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("鼠标离开某个单元格的时候执行。")> _
    <Category("M.鼠标与键盘"), PropertyOrder(37.5)> Public Property MouseLeaveCell() As EventString

    ''' <summary>
    ''' KeyDown
    ''' </summary>
    <HelpIDAttribute("1642")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("压下按键时执行")> _
    <Category("M.鼠标与键盘"), PropertyOrder(38)> Public Property KeyDown() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; KeyDown has order 38 and KeyUp 39, after the mouse entries at
            ' 37.5.
            _keyDown = value
        End Set
        Get
            Return _keyDown
        End Get
    End Property
    ''' <summary>
    ''' Backing field for KeyDown.
    ''' </summary>
    Private _keyDown As EventString

    ''' <summary>
    ''' KeyUp
    ''' </summary>
    <HelpIDAttribute("1643")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("松开按键执行")> _
    <Category("M.鼠标与键盘"), PropertyOrder(39)> _
    Public Property KeyUp() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; order 39.
            _keyUp = value
        End Set
        Get
            Return _keyUp
        End Get
    End Property
    ''' <summary>
    ''' Backing field for KeyUp.
    ''' </summary>
    Private _keyUp As EventString
#End Region

#Region "附件"


    ''' <summary>
    ''' BeforeAttachFile and BeforeOpenFile are auto-properties and BeforeAddFile and
    ''' BeforeDeleteFile keep explicit fields; all four behave the same to callers. Their orders 35,
    ''' 35.1, 35.2 and 35.3 put BeforeAddFile first.
    ''' </summary>
    <HelpIDAttribute("2210")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
   <Description("向图片列或文件列添加文件的时候执行。")> _
    <Category("N.附件"), PropertyOrder(35.1)> Public Property BeforeAttachFile() As EventString

    ''' <summary>
    ''' Auto-property at order 35.2; its hidden field _BeforeOpenFile starts at EventString's
    ''' default value.
    ''' </summary>
    <HelpIDAttribute("2637")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("打开附件文件或者图片的时候执行")> _
    <Category("N.附件"), PropertyOrder(35.2)> Public Property BeforeOpenFile() As EventString

    ''' <summary>
    ''' BeforeAddFile has the lowest order, 35, in N.附件, so it leads the group although it is
    ''' declared third.
    ''' </summary>
    <HelpIDAttribute("2638")> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
   <Description("添加附件文件或者图片的时候执行")> _
    <Category("N.附件"), PropertyOrder(35)> Public Property BeforeAddFile() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged.
            _beforeAddFile = value
        End Set
        Get
            Return _beforeAddFile
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeAddFile.
    ''' </summary>
    Private _beforeAddFile As EventString

    ''' <summary>
    ''' Order 35.3 makes this the last entry of the attachment group.
    ''' </summary>
    <HelpIDAttribute("2716")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("删除附件文件或图片的时候执行")> _
     <Category("N.附件"), PropertyOrder(35.3)> Public Property BeforeDeleteFile() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged.
            _beforeDeleteFile = value
        End Set
        Get
            Return _beforeDeleteFile
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeDeleteFile.
    ''' </summary>
    Private _beforeDeleteFile As EventString
#End Region

#Region "杂项"
    ''' <summary>
    ''' 菜单显示前
    ''' </summary>
    <HelpIDAttribute("0662")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("显示快捷菜单之前执行，可以在此禁止显示快捷菜单，或更改要显示的快捷菜单。")> _
    <Category("O.杂项"), PropertyOrder(36)> Public Property BeforeShowContextMenu() As EventString
        Set(ByVal value As EventString)
            ' Stored unchanged; BeforeShowContextMenu has order 36 and the AfterScroll
            ' auto-property after it has 40.
            _beforeShowContextMenu = value
        End Set
        Get
            Return _beforeShowContextMenu
        End Get
    End Property
    ''' <summary>
    ''' Backing field for BeforeShowContextMenu.
    ''' </summary>
    Private _beforeShowContextMenu As EventString


    ''' <summary>
    ''' 滚动
    ''' </summary>
    <HelpIDAttribute("2357")> _
   <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> _
    <Description("滚动表格后执行")> _
    <Category("O.杂项"), PropertyOrder(40)> Public Property AfterScroll() As EventString

#End Region
    ''' <summary>
    ''' A hidden Boolean auto-property that starts False; nothing in this file sets it.
    ''' </summary>
    <Browsable(False)> _
    Public Property PropertyIsValid As Boolean

End Class
