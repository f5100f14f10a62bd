' Wraps a System.Data.DataColumn together with the program's settings for that column. Most
' settings live in a ColumnProperties object taken from the column's ExtendedProperties, so they
' travel with the underlying column. A few settings are kept on the DataCol itself instead.
' Setters that call CheckUpdating throw unless ProjectGlobals.IsDesignMode is set, while most
' Friend setters and a few public ones write without that check. Both map-type properties read and
' write the one _NumericType value. The map strings are parsed into dictionaries by Initdata each
' time those dictionaries are read, and Recalc writes the column's computed values into the rows
' of its table.
Imports System.Data.Odbc
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Web.UI.Design

#If Not STDEX Then  '非标准版客户端才编译
''' <summary>
''' 表示数据列，帮助类，此类由Table公开的另一个数据列类装载，不能直接实例化
''' </summary>
''' <remarks></remarks>
Partial Public Class DataCol


#Region "字段"
  'Data Column
  Private _Col As System.Data.DataColumn
  'True=从数据库中加载
  Private _Fromdb As Boolean
  ''' <summary>
  ''' The ColumnProperties shared with the underlying DataColumn when it was found there; most
  ''' properties below read and write through it rather than through the like-named private fields
  ''' of this class.
  ''' </summary>
  Private _Setting As ColumnProperties
  Private _Expression As String
  Private _DefaultValue As String
  Private _Nullable As BooleanEnum

  Private _MaxLength As Integer
  Private _AllowEdit As Boolean
  Private _Unique As Boolean
  Private _Added As Boolean
  Private _ValidationRule As String
  Private _ShowInRecordGrid As BooleanEnum
  Private _AutoDeleteAttachFile As BooleanEnum

  Private _xType As String
  Private _DateTimeFormat As DateTimeFormatEnum
  Private _Caption As String
  Private _Decimals As Integer
  Private _FixedDecimals As Boolean
  Private _ThousandSeparator As Boolean
  Private _PercentStyle As Boolean
  Private _CurrencySymbol As String
  Private _ShowCurrencySymbol As Boolean
  Private _FixedDigits As Integer
  Private _ShortCaption As String
  Private _DataMapType As DataMapTypeEnum
  Private _ImageMapType As ImageMapTypeEnum
  Private _TextAlign As TextAlignEnum
  Private _TextAlignFixed As TextAlignEnum
  Private _ImageAndText As Boolean
  Private _ComboList As String
  Private _DisplayMember As String
  Private _ValueMember As String
  Private _DataSource As String
  Private _DataFilter As String
  Private _DataSort As String
  Private _DataMap As String
  Private _ImageMap As String
  Private _DataMapTable As String
  Private _DataMapListColumns As String
  Private _DataMapValueColumn As String
  Private _DataMapListColumn As String
  Private _DataMapFilter As String
  Private _DataMapSort As String
  Private _AllowEditValue As Boolean
  Private _TreeFile As String
  Private _TreeReceiveCols As String
  Private _TreeSourceTable As String
  Private _TreeBuildCols As String
  Private _TreeFilter As String
  Private _TreeSourceCols As String
  Private _MultiColumn As Boolean
  Private _TreePathSeparator As Char
  Private _TreeContentSeparator As Char
  Private _TreeSeparateContent As Boolean
  Private _ColumnWidth As Integer
  Private _DropDownWidth As Integer
  Private _DropDownHeight As Integer
  Private _MaxDropDownItems As Integer
  Private _MultiDataMap As String
  Private _MultiDataMapAutoKeys As Boolean
  Private _MultiDataMapDisplayCol As Integer
  Private _MultiDataMapValueCol As Integer
  Private _ExtendColumnType As ExtendColumnTypeEnum
  Private _Remote As Boolean
  Private _Host As String
  Private _Account As String
  Private _Password As String
  Private _RootDir As String
  Private _UTF8 As Boolean
  Private _FileFilter As String
  Private _DefaultFolder As String
  Private _SourceFolder As String
  Private _AutoDownload As Boolean
  Private _AutoUpdate As Boolean
  Private _LastFolder As String
  Private _EditMask As String
  Private _DockArea As DockAreaEnum
  Private _DockTitle As Boolean
  Private _AutoHide As Boolean
  Private _ShowCaption As Boolean
  Private _AllowClose As Boolean
  Private _CustomImage As String
  Private _AutoOpen As Boolean
  Private _DataDictionary As System.Collections.IDictionary
  Private _imageDictionary As System.Collections.IDictionary
  Private _imageValues As String

  '显示控件
  Friend DefaultEditor As System.Windows.Forms.Control
  Friend TypeChanged As Boolean
  Friend CodeDictonary As Dictionary(Of String, String)

  Private _SetAllowEdit As Boolean
  Private _UsetBuildInEditor As Boolean

#End Region


#Region "成员"
  ''' <summary>
  ''' Leaves _Col and _Setting Nothing, so members that read either of them throw
  ''' NullReferenceException on an instance built this way.
  ''' </summary>
  Friend Sub New()
    MyBase.New()
  End Sub

  Friend Sub New(ByVal column As System.Data.DataColumn)
    _Col = column
    ' TryCast gives Nothing when the extended property is missing or of another type, and then a
    ' fresh ColumnProperties named after the column is used; that fresh object is not put into
    ' ExtendedProperties here, so it lives only with this DataCol.
    _Setting = If(TryCast(column.ExtendedProperties("ColumnProperties"), ColumnProperties), New ColumnProperties(column.ColumnName))
    ' Back-reference from the settings to their owner; when several DataCol objects are built over
    ' the same column, the settings point to the last one built.
    _Setting._column = Me
  End Sub

  Friend Sub New(ByVal table As DataTable, ByVal name As String)
    ' The Columns indexer gives Nothing for an unknown name, and the other constructor then fails
    ' when it reads ExtendedProperties from it.
    Me.New(table.BaseTable.Columns(name))
  End Sub
#End Region

#Region "事件"
#End Region

#Region "DesignTimeReadOnly属性"

#Region "基本属性(可读写包括静态)"
  ''' <summary>
  ''' 获取列的名称
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public ReadOnly Property Name() As String
    Get
      ' Read from the DataColumn on each call, so a rename of the base column shows here at once.
      Return _Col.ColumnName
    End Get
  End Property
  ''' <summary>
  ''' 获取或设置数据列的表达式列的表达式
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property Expression() As String
    Get
      ' Expression, DefaultValue, AllowEdit and Unique are kept in this object's own fields, not
      ' in ColumnProperties, so the column's extended properties do not carry them.
      Return _Expression
    End Get
    Set(ByVal value As String)
      ' Each guarded setter checks before it assigns, so outside design mode the
      ' NotSupportedException leaves the old value in place.
      CheckUpdating()
      _Expression = value
    End Set
  End Property
  ''' <summary>
  ''' 获取或设置数据列的默认值
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property DefaultValue() As String
    Get
      Return _DefaultValue
    End Get
    Set(ByVal value As String)
      CheckUpdating()
      _DefaultValue = value
    End Set
  End Property
  ''' <summary>
  ''' 获取或设置数据列的是否允许编辑
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property AllowEdit() As Boolean
    Get
      Return _AllowEdit
    End Get
    Set(ByVal value As Boolean)
      CheckUpdating()
      _AllowEdit = value
    End Set
  End Property
  ''' <summary>
  ''' 获取或设置数据列的值的唯一性
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property Unique() As Boolean
    Get
      Return _Unique
    End Get
    Set(ByVal value As Boolean)
      CheckUpdating()
      _Unique = value
    End Set
  End Property
#End Region

#Region "只读属性"
  ''' <summary>
  ''' 获取数据列的数据类型
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public ReadOnly Property DataType() As System.Type
    Get
      Return _Col.DataType
    End Get
  End Property

  ''' <summary>
  ''' 获取数据列允许的最大长度
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public ReadOnly Property MaxLength() As Integer
    Get
      ' The DataColumn's own MaxLength, not the private _MaxLength field of this class.
      Return _Col.MaxLength
    End Get
  End Property

  Public ReadOnly Property IsNumeric() As Boolean
    '获取数据列的数据类型是否是数字类型
    Get
      ' Decimal and the integer and floating-point type codes count as numeric; Char does not.
      Return CheckColType(_Col, True)
    End Get
  End Property
  Public ReadOnly Property IsDate() As Boolean
    '获取数据列的数据类型是否是日期类型
    Get
      ' Only TypeCode.DateTime counts; types such as TimeSpan report TypeCode.Object and give
      ' False.
      Return CheckColType(_Col, False)
    End Get
  End Property
  Public ReadOnly Property IsBoolean() As Boolean
    '获取数据列的数据类型是否是布尔类型
    Get
      ' Compares the exact type object, so only a Boolean column gives True.
      Return _Col.DataType Is GetType(Boolean)
    End Get
  End Property
  Public ReadOnly Property IsString() As Boolean
    '获取数据列的数据类型是否是字符类型
    Get
      Return _Col.DataType Is GetType(String)
    End Get
  End Property
#End Region

#Region "标识属性"
  ''' <summary>
  ''' 获取或设置日期或时间的格式
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property DateTimeFormat() As DateTimeFormatEnum
    Get
      Return _DateTimeFormat
    End Get
    Set(ByVal value As DateTimeFormatEnum)
#If Not Cloud Then
      ' In Cloud builds this setter, and the others wrapped the same way, skip the design-mode
      ' check.
      CheckUpdating()
#End If
      ' Held in the DataCol's own field like ImeMode, not in ColumnProperties.
      _DateTimeFormat = value
    End Set
  End Property

  ''' <summary>
  ''' 获取数据列的数值类型
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public ReadOnly Property NumericType As NumericTypeEnum

  Private _FTPClient As FTPClient

  ''' <summary>
  ''' 获取或设置FTPClient的属性
  ''' </summary>
  Public Property FTPClient() As FTPClient
    Get
      Return _FTPClient
    End Get
    Friend Set(ByVal value As FTPClient)
      _FTPClient = value
    End Set
  End Property

  Friend Property Separator As String
#End Region

#Region "只读属性"
  ''' <summary>
  ''' 获取包含本列的数据表
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public ReadOnly Property DataTable() As Evvivia.DataTable
    Get
      ' Looks the wrapper table up by the DataColumn's table name; a column removed from its table
      ' has Table Nothing, and this then throws.
      Return DataTables(_Col.Table.TableName)
    End Get
  End Property
#End Region

#End Region

#Region "非公开"
  Friend ReadOnly Property Setting() As ColumnProperties
    Get
      ' The same ColumnProperties instance that _Setting holds, so changes made through it show in
      ' every property below that reads _Setting.
      Return _Setting
    End Get
  End Property
  '是否是临时列 对于数据地图的标题列为True
  Friend Property IsTemporary As Boolean
  '重新载入列,非添加列时使用
  Friend ReadOnly Property BaseColumn() As System.Data.DataColumn
    Get
      Return _Col
    End Get
  End Property
#End Region

#Region "显示属性"

#Region "标识属性"
#Region "显示属性"
  ''' <summary>
  ''' 获取或设置列的标题
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property Caption() As String
    Get
      Return _Setting.Caption
    End Get
    Set(ByVal value As String)
      CheckUpdating()
      ' Caption and the other display settings below go into ColumnProperties, so they stay with
      ' the base column's extended properties whenever _Setting came from there.
      _Setting.Caption = value
    End Set
  End Property
  ''' <summary>
  ''' 获取或设置列的短标题，在网格和表单中使用
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property ShortCaption() As String
    Get
      Return _Setting.ShortCaption
    End Get
    Set(ByVal value As String)
      CheckUpdating()
      _Setting.ShortCaption = value
    End Set
  End Property
  ''' <summary>
  ''' 获取或设置是否在记录网格中显示
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property ShowInRecordGrid() As BooleanEnum
    Get
      Return _Setting.ShowInRecordGrid
    End Get
    Set(ByVal value As BooleanEnum)
      CheckUpdating()
      _Setting.ShowInRecordGrid = value
    End Set
  End Property

  ''' <summary>
  ''' 获取或设置此列的行高，小于5表示使用整体默认行高
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property RecordRowHeight() As Integer
    Get
      Return _Setting.RecordRowHeight
    End Get
    Set(ByVal value As Integer)
      CheckUpdating()
      _Setting.RecordRowHeight = value
    End Set
  End Property
#End Region

#Region "输入属性"

  ''' <summary>
  ''' 获取或设置输入掩码
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Friend Property EditMask() As String
    Get
      Return _Setting.EditMask
    End Get
    Set(ByVal value As String)
      ' Friend setters like this one write to ColumnProperties without CheckUpdating, so code
      ' inside the assembly can change them at run time; only setters that call CheckUpdating are
      ' limited to design mode.
      _Setting.EditMask = value
    End Set
  End Property

  ''' <summary>
  ''' Starts at BooleanEnum.Default; like DateTimeFormat it is held here rather than in
  ''' ColumnProperties.
  ''' </summary>
  Private _ImeMode As BooleanEnum = BooleanEnum.Default

  ''' <summary>
  ''' 获取或设置输入法
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property ImeMode() As BooleanEnum
    Get
      Return Me._ImeMode
    End Get
    Set(ByVal value As BooleanEnum)
#If Not Cloud Then
      CheckUpdating()
#End If
      Me._ImeMode = value
    End Set
  End Property

  ''' <summary>
  ''' 获取或设置布尔类型的显示格式
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Friend Property BooleanFormat() As String
    Get
      Return _Setting.BooleanFormat
    End Get
    Set(ByVal value As String)
      _Setting.BooleanFormat = value
    End Set
  End Property

  Friend Property TextAlign() As TextAlignEnum
    Get
      Return _Setting.TextAlign
    End Get
    Set(ByVal value As TextAlignEnum)
      _Setting.TextAlign = value
    End Set
  End Property
  Friend Property TextAlignFixed() As TextAlignEnum
    Get
      Return _Setting.TextAlignFixed
    End Get
    Set(ByVal value As TextAlignEnum)
      _Setting.TextAlignFixed = value
    End Set
  End Property

  ''' <summary>
  ''' 获取或设置是否支持自动完成
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public WriteOnly Property AutoComplete() As Boolean
    Set(ByVal value As Boolean)
      ' Stored only in _AutoComplete; the property has no getter and no design-mode check.
      _AutoComplete = value
    End Set
  End Property
  Private _AutoComplete As Boolean

#End Region

#Region "下拉属性"
  Friend Property ComboList() As String
    Get
      Return _Setting.ComboList
    End Get
    Set(ByVal value As String)
      _Setting.ComboList = value
    End Set
  End Property

  Friend Property DisplayMember() As String
    Get
      Return _Setting.DisplayMember
    End Get
    Set(ByVal value As String)
      _Setting.DisplayMember = value
    End Set
  End Property
  Friend Property ValueMember() As String
    Get
      Return _Setting.ValueMember
    End Get
    Set(ByVal value As String)
      _Setting.ValueMember = value
    End Set
  End Property

  '设置给网格使用的下拉数据源
  Friend Property DataSource() As String
    Get
      Return _Setting.DataSource
    End Get
    Set(ByVal value As String)
      _Setting.DataSource = value
    End Set
  End Property
  ''' <summary>
  ''' 获取或设置下拉数据源的过滤条件
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Friend Property DataFilter() As String
    Get
      Return _Setting.DataFilter
    End Get
    Set(ByVal value As String)
      _Setting.DataFilter = value
    End Set
  End Property
  ''' <summary>
  ''' 获取或设置下拉数据源的排序条件
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Friend Property DataSort() As String
    Get
      Return _Setting.DataSort
    End Get
    Set(ByVal value As String)
      _Setting.DataSort = value
    End Set
  End Property

  Friend Property AllowEditValue() As Boolean
    Get
      Return _Setting.AllowEditValue
    End Get
    Set(ByVal value As Boolean)
      _Setting.AllowEditValue = value
    End Set
  End Property

  Friend Property MultiColumn() As Boolean
    Get
      Return _Setting.MultiColumn
    End Get
    Set(ByVal value As Boolean)
      _Setting.MultiColumn = value
    End Set
  End Property
  Friend Property ColumnWidth() As Integer
    Get
      Return _Setting.ColumnWidth
    End Get
    Set(ByVal value As Integer)
      _Setting.ColumnWidth = value
    End Set
  End Property

  Friend Property DropDownWidth() As Integer
    Get
      Return _Setting.DropDownWidth
    End Get
    Set(ByVal value As Integer)
      _Setting.DropDownWidth = value
    End Set
  End Property

  Friend Property DropDownHeight() As Integer
    Get
      Return _Setting.DropDownHeight
    End Get
    Set(ByVal Value As Integer)
      _Setting.DropDownHeight = Value
    End Set
  End Property

  Friend Property MaxDropDownItems() As Integer
    Get
      Return _Setting.MaxDropDownItems
    End Get
    Set(ByVal value As Integer)
      _Setting.MaxDropDownItems = value
    End Set
  End Property
#End Region

#Region "树下拉"
  Friend Property TreeFile() As String
    Get
      Return _Setting.TreeFile
    End Get
    Set(ByVal value As String)
      _Setting.TreeFile = value
    End Set
  End Property
  Friend Property TreeReceiveCols() As String
    Get
      Return _Setting.TreeReceiveCols
    End Get
    Set(ByVal value As String)
      _Setting.TreeReceiveCols = value
    End Set
  End Property
  Friend Property TreeSourceTable() As String
    Get
      ' Stored under ColumnProperties.TreeDataTable, a name different from this property's.
      Return _Setting.TreeDataTable
    End Get
    Set(ByVal value As String)
      _Setting.TreeDataTable = value
    End Set
  End Property
  Friend Property TreeBuildCols() As String
    Get
      Return _Setting.TreeBuildCols
    End Get
    Set(ByVal value As String)
      _Setting.TreeBuildCols = value
    End Set
  End Property

  Friend Property TreeFilter() As String
    Get
      Return _Setting.TreeFilter
    End Get
    Set(ByVal value As String)
      _Setting.TreeFilter = value
    End Set
  End Property
  Friend Property TreeSourceCols() As String
    Get
      Return _Setting.TreeSourceCols
    End Get
    Set(ByVal value As String)
      _Setting.TreeSourceCols = value
    End Set
  End Property

  Friend Property TreePathSeparator() As Char
    Get
      Return _Setting.TreePathSeparator
    End Get
    Set(ByVal value As Char)
      _Setting.TreePathSeparator = value
    End Set
  End Property

  Friend Property TreeContentSeparator() As Char
    Get
      Return _Setting.TreeContentSeparator
    End Get
    Set(ByVal value As Char)
      _Setting.TreeContentSeparator = value
    End Set
  End Property

  '是否分离目录和内容
  Friend Property TreeSeparateContent() As Boolean
    Get
      Return _Setting.TreeSeparateContent
    End Get
    Set(ByVal value As Boolean)
      _Setting.TreeSeparateContent = value
    End Set
  End Property


#End Region

#Region "数据地图"
  Friend Property DataMapType() As DataMapTypeEnum
    Get
      ' The map type is not stored on its own: it is derived from _NumericType, with each checked
      ' kind folded onto its plain kind, e.g. CheckedInt gives Int. For a _NumericType outside
      ' these six cases no Return runs, and the getter yields the enum's zero value.
      Select Case _NumericType
        Case NumericTypeEnum.String, NumericTypeEnum.CheckedString
          Return DataMapTypeEnum.String
        Case NumericTypeEnum.Int, NumericTypeEnum.CheckedInt
          Return DataMapTypeEnum.Int
        Case NumericTypeEnum.Double, NumericTypeEnum.CheckedDouble
          Return DataMapTypeEnum.Double
      End Select
    End Get
    Set(ByVal value As DataMapTypeEnum)
      ' Keeps whether the current type is a checked one and changes only its kind. Example:
      ' _NumericType CheckedInt and value Double lead to SetNumericType(CheckedDouble), which sets
      ' TypeChanged; when _NumericType is outside the six cases, nothing changes.
      Select Case _NumericType
        Case NumericTypeEnum.String, NumericTypeEnum.Int, NumericTypeEnum.Double
          Select Case value
            Case DataMapTypeEnum.String
              SetNumericType(NumericTypeEnum.String)
            Case DataMapTypeEnum.Int
              SetNumericType(NumericTypeEnum.Int)
            Case DataMapTypeEnum.Double
              SetNumericType(NumericTypeEnum.Double)
          End Select
        Case NumericTypeEnum.CheckedString, NumericTypeEnum.CheckedInt, NumericTypeEnum.CheckedDouble
          Select Case value
            Case DataMapTypeEnum.String
              SetNumericType(NumericTypeEnum.CheckedString)
            Case DataMapTypeEnum.Int
              SetNumericType(NumericTypeEnum.CheckedInt)
            Case DataMapTypeEnum.Double
              SetNumericType(NumericTypeEnum.CheckedDouble)
          End Select
      End Select
    End Set
  End Property

  Friend Property ImageMapType() As ImageMapTypeEnum
    Get
      ' Shares _NumericType with DataMapType, so setting either map type changes what both getters
      ' return.
      Select Case _NumericType
        Case NumericTypeEnum.String, NumericTypeEnum.CheckedString
          Return ImageMapTypeEnum.String
        Case NumericTypeEnum.Int, NumericTypeEnum.CheckedInt
          Return ImageMapTypeEnum.Int
        Case NumericTypeEnum.Double, NumericTypeEnum.CheckedDouble
          Return ImageMapTypeEnum.Double
      End Select
    End Get
    Set(ByVal value As ImageMapTypeEnum)
      Select Case _NumericType
        Case NumericTypeEnum.String, NumericTypeEnum.Int, NumericTypeEnum.Double
          Select Case value
            Case ImageMapTypeEnum.String
              SetNumericType(NumericTypeEnum.String)
            Case ImageMapTypeEnum.Int
              SetNumericType(NumericTypeEnum.Int)
            Case ImageMapTypeEnum.Double
              SetNumericType(NumericTypeEnum.Double)
          End Select
        Case NumericTypeEnum.CheckedString, NumericTypeEnum.CheckedInt, NumericTypeEnum.CheckedDouble
          Select Case value
            Case ImageMapTypeEnum.String
              SetNumericType(NumericTypeEnum.CheckedString)
            Case ImageMapTypeEnum.Int
              SetNumericType(NumericTypeEnum.CheckedInt)
            Case ImageMapTypeEnum.Double
              SetNumericType(NumericTypeEnum.CheckedDouble)
          End Select

      End Select
    End Set
  End Property
  ''' <summary>
  ''' 获取或设置数据地图是否显示图片
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Friend Property ImageAndText() As Boolean
    Get
      Return _Setting.ImageAndText
    End Get
    Set(ByVal value As Boolean)
#If Not Cloud Then
      ' Unlike the other Friend setters here, this one is checked against design mode outside
      ' Cloud builds.
      CheckUpdating()
#End If
      _Setting.ImageAndText = value
    End Set
  End Property
#End Region

#Region "拓展列类别"
  Friend Property ExtendColumnType() As ExtendColumnTypeEnum
    Get
      Return Me._Setting.ExtendColumnType
    End Get
    Set(ByVal value As ExtendColumnTypeEnum)
      Me._Setting.ExtendColumnType = value
    End Set
  End Property

  ''' <summary>
  ''' Auto-property held on the DataCol, not in ColumnProperties, unlike ExtendColumnType above.
  ''' </summary>
  Public Property ExtendType As ExtendTypeEnum
#End Region

#Region "本地文件列"
  Public Property Remote() As Boolean
    Get
      Return _Setting.Remote
    End Get
    Set(ByVal Value As Boolean)
      ' Public, yet written without CheckUpdating, so it can change outside design mode.
      _Setting.Remote = Value
    End Set
  End Property
  Friend Property Host() As String
    Get
      Return _Setting.Host
    End Get
    Set(ByVal value As String)
      _Setting.Host = value
    End Set
  End Property
  Friend Property Account() As String
    Get
      Return _Setting.Account
    End Get
    Set(ByVal value As String)
      _Setting.Account = value
    End Set
  End Property
  Friend Property Password() As String
    Get
      Return _Setting.Password
    End Get
    Set(ByVal value As String)
      _Setting.Password = value
    End Set
  End Property

  Friend Property UTF8() As Boolean
    Get
      Return _Setting.UTF8
    End Get
    Set(ByVal value As Boolean)
      _Setting.UTF8 = value
    End Set
  End Property
  Friend Property RootDir() As String
    Get
      Return _Setting.RootDir
    End Get
    Set(ByVal value As String)
      _Setting.RootDir = value
    End Set
  End Property

  Friend Property AutoDownload() As Boolean
    Get
      Return _Setting.AutoDownload
    End Get
    Set(ByVal value As Boolean)
      _Setting.AutoDownload = value
    End Set
  End Property
  Friend Property AutoUpdate() As Boolean
    Get
      Return _Setting.AutoUpdate
    End Get
    Set(ByVal value As Boolean)
      _Setting.AutoUpdate = value
    End Set
  End Property

  ''' <summary>
  ''' 获取或设置对话框支持的文件类型
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property FileFilter() As String
    Get
      Return _Setting.FileFilter
    End Get
    Set(ByVal value As String)
#If Not Cloud Then
      CheckUpdating()
#End If
      _Setting.FileFilter = value
    End Set
  End Property

  Public Property DefaultFolder() As String
    Get
      ' Stored under ColumnProperties.FolderName.
      Return _Setting.FolderName
    End Get
    Set(ByVal value As String)
#If Not Cloud Then
      CheckUpdating()
#End If
      _Setting.FolderName = value
    End Set
  End Property

  Public Property SourceFolder() As String
    Get
      Return _Setting.SourceFolder
    End Get
    Set(ByVal value As String)
#If Not Cloud Then
      CheckUpdating()
#End If
      _Setting.SourceFolder = value
    End Set
  End Property

  Friend Property LastFolder() As String
    Get
      Return _Setting.LastFolder
    End Get
    Set(ByVal value As String)
      _Setting.LastFolder = value
    End Set
  End Property

#End Region

#Region "自定义编辑器"

  Friend Property UsetBuildInEditor() As Boolean
    Get
      Return Me._Setting.UsetBuildInEditor
    End Get
    Set(ByVal value As Boolean)
      Me._Setting.UsetBuildInEditor = value
    End Set
  End Property

#End Region

#End Region

#Region "显示格式"
  '显示格式
  Public Property Decimals() As Integer
    Get
      Return _Setting.Decimals
    End Get
    Set(ByVal value As Integer)
      ' Public but unchecked: the setter writes ColumnProperties at any time.
      _Setting.Decimals = value
    End Set
  End Property

  Friend ReadOnly Property DataDictionary() As System.Collections.IDictionary
    Get
      ' Every read calls Initdata, which re-parses DataMap and ImageMap and loads each image file
      ' again before the dictionary is returned; a caller that needs it in a loop should read it
      ' once and keep the result.
      Initdata()
      Return _Setting.DataDictionary
    End Get
  End Property
  '映像文件的集合
  Friend ReadOnly Property imageDictionary() As System.Collections.IDictionary
    Get
      ' Same rebuild as DataDictionary; reading either property refreshes both dictionaries and
      ' imageValues.
      Initdata()
      Return _Setting.imageDictionary
    End Get
  End Property

  Friend ReadOnly Property imageValues() As String '列表格式
    Get
      ' Does not call Initdata, so it shows the last rebuild done by reading DataDictionary or
      ' imageDictionary, or whatever ColumnProperties held before any such read.
      Return _Setting.imageValues
    End Get
  End Property

  Friend Property FixedDecimals() As Boolean
    Get
      Return _Setting.FixedDecimals
    End Get
    Set(ByVal value As Boolean)
      _Setting.FixedDecimals = value
    End Set
  End Property
  Friend Property FixedDigits() As Integer
    Get
      Return _Setting.FixedDigits
    End Get
    Set(ByVal value As Integer)
      _Setting.FixedDigits = value
    End Set
  End Property
  Friend Property ThousandSeparator() As Boolean
    Get
      Return _Setting.ThousandSeparator
    End Get
    Set(ByVal value As Boolean)
      _Setting.ThousandSeparator = value
    End Set
  End Property
  Friend Property PercentStyle() As Boolean
    Get
      Return _Setting.PercentStyle
    End Get
    Set(ByVal value As Boolean)
      _Setting.PercentStyle = value
    End Set
  End Property
  Friend Property ShowCurrencySymbol() As Boolean
    Get
      Return _Setting.ShowCurrencySymbol
    End Get
    Set(ByVal value As Boolean)
      _Setting.ShowCurrencySymbol = value
    End Set
  End Property

  Friend Property CurrencySymbol() As String
    Get
      Return _Setting.CurrencySymbol
    End Get
    Set(ByVal value As String)
      _Setting.CurrencySymbol = value
    End Set
  End Property
#End Region

#Region "数据地图的内容，放在记录表中"
  Friend Property DataMap() As String
    Get
      ' DataMap and ImageMap hold the raw map strings that Initdata parses; a change to them
      ' reaches the dictionaries only on the next read of DataDictionary or imageDictionary.
      Return _Setting.DataMap
    End Get
    Set(ByVal value As String)
      _Setting.DataMap = value
    End Set
  End Property

  Friend Property ImageMap() As String
    Get
      Return _Setting.ImageMap
    End Get
    Set(ByVal value As String)
      _Setting.ImageMap = value
    End Set
  End Property


  Friend Property DataMapTable() As String
    Get
      Return _Setting.DataMapTable
    End Get
    Set(ByVal value As String)
      _Setting.DataMapTable = value
    End Set
  End Property

  Friend Property DataMapListColumns() As String
    Get
      Return _Setting.DataMapListColumns
    End Get
    Set(ByVal value As String)
      _Setting.DataMapListColumns = value
    End Set
  End Property

  Friend Property DataMapValueColumn() As String
    Get
      Return _Setting.DataMapValueColumn
    End Get
    Set(ByVal value As String)
      _Setting.DataMapValueColumn = value
    End Set
  End Property

  Friend Property DataMapListColumn() As String
    Get
      Return _Setting.DataMapListColumn
    End Get
    Set(ByVal value As String)
      _Setting.DataMapListColumn = value
    End Set
  End Property

  Friend Property DataMapFilter() As String
    Get
      Return _Setting.DataMapFilter
    End Get
    Set(ByVal value As String)
      _Setting.DataMapFilter = value
    End Set
  End Property

  Friend Property DataMapSort() As String
    Get
      Return _Setting.DataMapSort
    End Get
    Set(ByVal value As String)
      _Setting.DataMapSort = value
    End Set
  End Property




  Friend Property MultiDataMap() As String
    Get
      Return _Setting.MultiDataMap
    End Get
    Set(ByVal value As String)
      _Setting.MultiDataMap = value
    End Set
  End Property

  Friend Property MultiDataMapAutoKeys() As Boolean
    Get
      Return _Setting.MultiDataMapAutoKeys
    End Get
    Set(ByVal value As Boolean)
      _Setting.MultiDataMapAutoKeys = value
    End Set
  End Property

  ''' <summary>
  ''' Integer positions used with MultiDataMap; stored as given, with no range check here.
  ''' </summary>
  Friend Property MultiDataMapDisplayCol() As Integer
    Get
      Return _Setting.MultiDataMapDisplayCol
    End Get
    Set(ByVal value As Integer)
      _Setting.MultiDataMapDisplayCol = value
    End Set
  End Property
  Friend Property MultiDataMapValueCol() As Integer
    Get
      Return _Setting.MultiDataMapValueCol
    End Get
    Set(ByVal value As Integer)
      _Setting.MultiDataMapValueCol = value
    End Set
  End Property

#End Region

#Region "浮动窗口属性"
  ''' <summary>
  ''' 获取或设置浮动窗口位置
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Friend Property DockArea() As DockAreaEnum
    Get
      Return _Setting.DockArea
    End Get
    Set(ByVal value As DockAreaEnum)
      _Setting.DockArea = value
    End Set
  End Property
  ''' <summary>
  ''' 获取或设置浮动窗口停靠在有边或左边的标题是否倾斜
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Friend Property DockTitle() As Boolean
    Get
      Return _Setting.DockTitle
    End Get
    Set(ByVal value As Boolean)
      _Setting.DockTitle = value
    End Set
  End Property

  ''' <summary>
  ''' 获取或设置浮动窗口是否自动隐藏
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Friend Property AutoHide() As Boolean
    Get
      Return _Setting.AutoHide
    End Get
    Set(ByVal value As Boolean)
      _Setting.AutoHide = value
    End Set
  End Property
  ''' <summary>
  ''' 获取或设置浮动窗口是否显示标题
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Friend Property ShowCaption() As Boolean
    Get
      Return _Setting.ShowCaption
    End Get
    Set(ByVal value As Boolean)
      _Setting.ShowCaption = value
    End Set
  End Property
  ''' <summary>
  ''' 获取或设置浮动窗口是否显示关闭按钮
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Friend Property AllowClose() As Boolean
    Get
      Return _Setting.AllowClose
    End Get
    Set(ByVal value As Boolean)
      _Setting.AllowClose = value
    End Set
  End Property

  Friend Property CustomImage() As String
    Get
      ' Stored under ColumnProperties.DockImage.
      Return _Setting.DockImage
    End Get
    Set(ByVal value As String)
      _Setting.DockImage = value
    End Set
  End Property

  ''' <summary>
  ''' 获取或设置是否触发自动打开功能
  ''' </summary>
  Friend Property AutoOpen() As Boolean
    Get
      Return Me._Setting.AutoOpen
    End Get
    Set(ByVal value As Boolean)
      Me._Setting.AutoOpen = value
    End Set
  End Property

#End Region

#Region "附件列相关属性"

  ''' <summary>
  ''' 获取或设置是否自动删除附件
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property AutoDeleteAttachFile() As BooleanEnum
    Get
      Return _Setting.AutoDeleteAttachFile
    End Get
    Set(ByVal value As BooleanEnum)
#If Not Cloud Then
      CheckUpdating()
#End If
      _Setting.AutoDeleteAttachFile = value
    End Set
  End Property

  ''' <summary>
  ''' 获取或设置是否自动复制附件
  ''' </summary>
  ''' <value></value>
  ''' <remarks></remarks>
  Public Property AutoCopyAttachFile() As BooleanEnum
    Get
      Return _Setting.AutoCopyAttachFile
    End Get
    Set(ByVal value As BooleanEnum)
#If Not Cloud Then
      CheckUpdating()
#End If
      _Setting.AutoCopyAttachFile = value
    End Set
  End Property

#End Region

#Region "关系和检查"
  ''' <summary>
  ''' Whether the data column numbers its values itself.
  ''' </summary>
  Public ReadOnly Property AutoIncrement() As Boolean
    Get
      ' Read straight from the DataColumn, so it has no setter here.
      Return _Col.AutoIncrement
    End Get
  End Property

  ''' <summary>
  ''' The column collection of the data table this column belongs to.
  ''' </summary>
  Friend ReadOnly Property ParentCols() As DataColCollection
    Get
      ' Goes through the DataTable property, so it throws the same way when the column has no
      ' table.
      Return Me.DataTable.DataCols
    End Get
  End Property

  ''' <summary>
  ''' Settings of the relation in which this column is the child column; Relation writes them to
  ''' all of its child columns.
  ''' </summary>
  Friend Property ParentCascadeDelete As Boolean
  Friend Property ParentCascadeUpdate As Boolean
  Friend Property RelationPath As RelationPathEnum

  ''' <summary>
  ''' The column's settings can only be changed while the project is in design mode.
  ''' </summary>
  Private Sub CheckUpdating()
    ' Reads the module-level flag in ProjectGlobals at each call, so switching design mode on or
    ' off applies to all DataCol objects at once.
    If Not ProjectGlobals.IsDesignMode Then
      Throw New NotSupportedException("只能在设计状态下修改数据列的属性")
    End If
  End Sub

  ''' <summary>
  ''' With numeric True: whether the column holds numbers; with False: whether it holds dates.
  ''' </summary>
  Private Shared Function CheckColType(ByVal col As System.Data.DataColumn, ByVal numeric As Boolean) As Boolean
    ' Example: an Int32 column gives True when numeric is True and False when it is False; a
    ' DateTime column gives the reverse; a String, Char or Boolean column falls through to False
    ' either way.
    Select Case Type.GetTypeCode(col.DataType)
      Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
           TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
        Return numeric
      Case TypeCode.DateTime
        Return Not numeric
    End Select
    Return False
  End Function

  ''' <summary>
  ''' NumericType is read-only, so it changes only here; a change is noted in TypeChanged.
  ''' </summary>
  Private Sub SetNumericType(ByVal value As NumericTypeEnum)
    ' Assigning the current type again leaves TypeChanged as it was; nothing in this class sets
    ' TypeChanged back to False.
    If _NumericType <> value Then
      _NumericType = value
      TypeChanged = True
    End If
  End Sub

  ''' <summary>
  ''' Rebuilds the dictionaries from DataMap and ImageMap. A map lists its entries separated by
  ''' "|", each entry being "value,display text" (for ImageMap "value,image file", the file relative
  ''' to the project folder); imageValues lists the values that have an image, separated by "|".
  ''' </summary>
  Private Sub Initdata()
    Dim data As New Dictionary(Of String, String)
    ' Example: DataMap "1,One|2,Two|x|,y|3,a,b" gives 1→One, 2→Two and 3→"a,b". The entry "x" has
    ' no comma and ",y" has an empty value, so both are skipped, and the text after the first
    ' comma is kept whole. A repeated value keeps the text of its last entry.
    For Each pair As String() In SplitMap(_Setting.DataMap)
      data(pair(0)) = pair(1)
    Next
    Dim images As New Dictionary(Of String, Image)
    For Each pair As String() In SplitMap(_Setting.ImageMap)
      ' A Nothing project path is treated as empty, so the file name is then taken relative to the
      ' current directory; Path.Combine uses a rooted file name as given.
      Dim file As String = IO.Path.Combine(If(GlobalProperties.ProjectPath, ""), pair(1))
      ' Missing files are skipped, so their values appear neither in imageDictionary nor in
      ' imageValues. A file that Image.FromFile cannot load throws; the results are stored only
      ' after both loops, so the old dictionaries then stay in place.
      If IO.File.Exists(file) Then images(pair(0)) = Image.FromFile(file)
    Next
    _Setting.DataDictionary = data
    _Setting.imageDictionary = images
    ' Example: images found for values 1 and 3 give "1|3", in the dictionary's key order.
    _Setting.imageValues = String.Join("|", images.Keys)
  End Sub

  Private Shared Iterator Function SplitMap(ByVal map As String) As IEnumerable(Of String())
    ' A Nothing map is treated as empty. Splitting an empty string yields one empty entry, which
    ' has no comma and is skipped.
    For Each entry As String In If(map, "").Split("|"c)
      Dim i As Integer = entry.IndexOf(","c)
      ' i > 0 requires a non-empty value before the comma; the text after it may be empty.
      If i > 0 Then Yield New String() {entry.Substring(0, i), entry.Substring(i + 1)}
    Next
  End Function
#End Region

#Region "实现类似子例行程序"
  '注意是公开的

  ''' <summary>
  ''' 重新刷新数据列的的值,清空原有的值，重新载入
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub Recalc()
    ' ToList takes a snapshot first, so writes made by Recalc(Row) don't disturb the enumeration.
    ' Deleted rows are skipped because their current values can't be read or written.
    For Each r As System.Data.DataRow In _Col.Table.Rows.Cast(Of System.Data.DataRow)().Where(Function(x) x.RowState <> System.Data.DataRowState.Deleted).ToList()
      Recalc(New DataRow(r))
    Next
  End Sub
  ''' <summary>
  ''' The value of the column for the row, from its value code (a column without code keeps its values).
  ''' </summary>
  Public Sub Recalc(ByVal Row As DataRow)
    Dim value As Object = Nothing
    ' The row is written only when ColumnValue returns True, and a Nothing result is stored as
    ' DBNull.Value; the write goes to the underlying System.Data row through BaseDataRow.
    If ProjectCode.ColumnValue(Me, Row, value) Then Row.BaseDataRow(_Col) = If(value, DBNull.Value)
  End Sub

#End Region

#End Region

End Class

#End If
