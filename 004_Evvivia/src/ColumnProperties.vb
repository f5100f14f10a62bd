' Gathers the settings of one data grid column and exposes them to a PropertyGrid, covering
' editing, alignment, number and date formats, attachments, drop-down lists, tree lists, docked
' column windows and dictionaries. Each setting is an ordinary property whose attributes tell the
' grid how to present it: Category groups it, DisplayName and Description give its label and help
' text, PropertyOrder positions it, and Editor or TypeConverter swaps in a custom editing UI.
' Properties marked Browsable(False) never appear in the grid but stay on the object for code to
' read and write. Only the caption is set on construction.
Option Compare Text
Imports System.Drawing.Design
Imports System.ComponentModel

''' <summary>
''' A PropertyGrid asks the object's TypeConverter for its property list, so naming PropertySorter
''' here gives it control over the order and content of that list instead of plain reflection.
''' </summary>
<System.ComponentModel.TypeConverter(GetType(PropertySorter))> _
Friend Class ColumnProperties
    ''' <summary>
    ''' Link to the owning column; nothing in this class assigns or reads it, so it remains Nothing
    ''' until code elsewhere in the assembly sets it.
    ''' </summary>
    Friend _column As DataCol


    ''' <summary>
    ''' Sets only the caption. Every auto-property starts at its type's default (False, 0 or
    ''' Nothing), whatever its DefaultValue attribute declares, so AllowEdit reads False and
    ''' Separator reads Nothing on a fresh instance.
    ''' </summary>
    Friend Sub New(ByVal ca As String)
        Caption = ca
    End Sub

    Private _caption As String

    ''' <summary>
    ''' Browsable(False) keeps the caption out of the grid, so it changes only through code such as
    ''' the constructor.
    ''' </summary>
    <Browsable(False)> _
    Public Property Caption() As String
        Get
            Return _caption
        End Get
        Set(ByVal value As String)
            _caption = value
        End Set
    End Property
#Region "Edit属性"

    ''' <summary>
    ''' DefaultValue does not assign anything; it tells the grid which value counts as unchanged, so
    ''' a value equal to it is drawn in normal weight and the grid's Reset command can restore it.
    ''' </summary>
    <DefaultValue(True), _
     Category("基本属性"), _
     PropertyOrder(0), _
     DisplayName("允许编辑")> _
    Public Property AllowEdit() As Boolean


    ''' <summary>
    ''' Fractional orders such as 0.1 and 0.11 slot a property between whole-number neighbours
    ''' without renumbering the others.
    ''' </summary>
    <DefaultValue(False), _
   Category("基本属性"), _
   DisplayName("禁止重复"), _
   PropertyOrder(0.1)> _
    Public Property Unique As Boolean

    <Category("基本属性"), _
   PropertyOrder(0.11), _
   DisplayName("默认值")> _
    Public Property DefaultValue() As String


    <DefaultValue(0), _
    Category("基本属性"), _
    DisplayName("中文输入"), _
    PropertyOrder(0.2), _
    Description("选择本列时，是否自动关闭或打开中文输入模式，等于模拟Shift健。")> _
    Public Property ImeMode() As BooleanEnum


    <Category("基本属性"), _
   PropertyOrder(2), _
    DisplayName("输入掩码")> _
    Public Property EditMask() As String


    <DefaultValue(0), _
    Category("基本属性"), _
    PropertyOrder(4), _
    DisplayName("数据对齐")> _
    Public Property TextAlign() As TextAlignEnum


    <DefaultValue(0), _
   Category("基本属性"), _
   PropertyOrder(5), _
   DisplayName("标题对齐")> _
    Public Property TextAlignFixed() As TextAlignEnum

    <PropertyOrder(6), _
      Category("记录窗口"), _
      Description("在记录窗口显示的缩写标题。"), _
      DisplayName("缩写标题")> _
    Public Property ShortCaption() As String


    <PropertyOrder(6.1), _
     Category("记录窗口"), _
     DisplayName("行高倍数")> _
    Public Property RecordRowHeight As Integer


    <PropertyOrder(7), _
      Category("记录窗口"), _
      DefaultValue(0), _
      Description("是否在记录窗口显示此列。"), _
      DisplayName("在记录窗口显示")> _
    Public Property ShowInRecordGrid() As BooleanEnum


    <PropertyOrder(9), _
   Category("基本属性"), _
   DisplayName("使用内置输入器"), _
   Description("对于日期列或者数值列，是否自动显示下拉日历或下拉计算器来输入数据。"), _
   DefaultValue(False)> _
    Public Property UsetBuildInEditor() As Boolean
#End Region

#Region "日期时间格式属性"

    <DefaultValue(0), _
    Category("基本属性"), _
    PropertyOrder(20), _
    DisplayName("日期时间格式")> _
    Public Property DateTimeFormat() As DateTimeFormatEnum

    ''' <summary>
    ''' Holds both display labels for a logical value in one string, separated by a semicolon as in
    ''' the Description's example.
    ''' </summary>
    <PropertyOrder(21), _
   Category("基本属性"), _
   DisplayName("逻辑格式"), _
    Description("设置逻辑值的字符显示，例如：男;女")> _
    Public Property BooleanFormat() As String

#End Region

#Region "扩展列属性"

    <PropertyOrder(8.1), _
    Category("扩展"), _
    DefaultValue(0), _
    DisplayName("扩展列类型")> _
    Public Property ExtendColumnType() As ExtendColumnTypeEnum


    <PropertyOrder(8.11), _
    Category("扩展"), _
    DefaultValue(False), _
    DisplayName("远程文件")> _
    Public Property Remote() As Boolean


    <PropertyOrder(8.12), _
    Category("扩展"), _
    DisplayName("服务器地址")> _
           Public Property Host() As String

    <PropertyOrder(8.13), _
    Category("扩展"), _
    DisplayName("用户名")> _
    Public Property Account() As String

    <PropertyOrder(8.14), _
    Category("扩展"), _
    DisplayName("用户密码")> _
    Public Property Password() As String

    <PropertyOrder(8.141), _
    Category("扩展"), _
    DefaultValue(False), _
    DisplayName("UTF8编码")> _
    Public Property UTF8() As Boolean

    <PropertyOrder(8.15), _
    Category("扩展"), _
    DisplayName("根目录")> _
    Public Property RootDir() As String


    ''' <summary>
    ''' A String rather than a Char, so a separator of more than one character can be entered; the
    ''' declared default is a comma.
    ''' </summary>
    <PropertyOrder(8.2), _
    Category("扩展"), _
    DefaultValue(","), _
    DisplayName("多值分隔符")> _
    Public Property Separator() As String

    ''' <summary>
    ''' The Editor attribute makes the grid open FolderSelector's UI for this value instead of a
    ''' plain text box; what is stored is still just the folder name as a string. SourceFolder below
    ''' uses the same editor.
    ''' </summary>
    <PropertyOrder(8.21), _
     Category("扩展"), _
     DisplayName("存放目录"), _
     Description("指定文件或者图片列附件的存放目录名称。"), _
     Editor(GetType(FolderSelector), GetType(UITypeEditor))> _
    Public Property FolderName() As String


    <PropertyOrder(8.22), _
    Category("扩展"), _
    DisplayName("来源目录"), _
    Editor(GetType(FolderSelector), GetType(UITypeEditor)), _
    Description("指定增加文件时，默认从什么目录选择文件。")> _
    Public Property SourceFolder() As String


    <PropertyOrder(8.3), _
    Category("扩展"), _
    DefaultValue(1), _
    DisplayName("自动复制附件"), _
    Description("在文件列或者图片列中，增加项目的时候，是否自动将该项目对应的文件复制到本地。")> _
    Public Property AutoCopyAttachFile() As BooleanEnum


    ''' <summary>
    ''' Shares order 8.3 with AutoCopyAttachFile, so which of the two is listed first rests on how
    ''' PropertySorter orders equal numbers.
    ''' </summary>
    <PropertyOrder(8.3), _
    Category("扩展"), _
    DefaultValue(2), _
    DisplayName("自动删除附件"), _
    Description("在文件列或者图片列中，删除某项目的时候，是否自动删除该项目对应的文件，该属性仅对复制到本地的文件有效")> _
    Public Property AutoDeleteAttachFile() As BooleanEnum

    ''' <summary>
    ''' The expected value uses FileDialog filter syntax: label and pattern alternate, separated by
    ''' |, and several patterns inside one entry are joined by ;, as both examples in the
    ''' Description show.
    ''' </summary>
    <PropertyOrder(8.4), _
    Category("扩展"), _
    DisplayName("文件类型筛选"), _
    Description("例如文本文件：Text files (*.txt)|*.txt|All files (*.*)|*.*" & vbCrLf & _
                "筛选图片文件：Image Files(*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|All files (*.*)|*.*")> _
    Public Property FileFilter() As String

    <PropertyOrder(8.5), _
    Category("扩展"), _
    DefaultValue(True), _
    DisplayName("自动下载图片"), _
     Description("是否自动下载远程图片。")> _
    Public Property AutoDownload As Boolean

    <PropertyOrder(8.6), _
   Category("扩展"), _
   DefaultValue(True), _
   DisplayName("自动更新文件"), _
    Description("是否自动更新远程文件")> _
    Public Property AutoUpdate As Boolean

#End Region

#Region "普通数字和数值类型属性"


    ''' <summary>
    ''' Example with Decimals 2: per the Description, a newly entered 3.14159 keeps 3.14, while a
    ''' value already stored with more places stays unchanged and is only shown with fewer.
    ''' </summary>
    <PropertyOrder(1), _
    DefaultValue(4), _
    Category("数值格式"), _
    DisplayName("最大小数位数"), _
     Description("表中允许显示的最大小数位数，此设置不会影响现有数据的值，而对于新输入的数据，将删除多余的小数部分。")> _
    Public Property Decimals() As Integer


    ''' <summary>
    ''' Example with Decimals 2: when True, 3.1 is displayed as 3.10; when False it stays 3.1.
    ''' </summary>
    <PropertyOrder(1.1), _
    DefaultValue(False), _
    Category("数值格式"), _
    DisplayName("固定小数位数"), _
    Description("当数据的实际小数位数小于""最大小数位数""的设置值时，是否用0补充。")> _
    Public Property FixedDecimals() As Boolean


    <PropertyOrder(1.2), _
    DefaultValue(0), _
    Category("数值格式"), _
    DisplayName("固定整数位数"), _
   Description("设置在小数点左边固定显示的整数位数，例如此属性设为3，数值1将显示为""001""。默认值为0，表示不固定。")> _
    Public Property FixedDigits() As Integer


    <PropertyOrder(2), _
    DefaultValue(False), _
    Category("数值格式"), _
    DisplayName("显示千位分隔符")> _
    Public Property ThousandSeparator() As Boolean


    <PropertyOrder(3), _
    DefaultValue(False), _
    Category("数值格式"), _
    DisplayName("按百分比格式显示")> _
    Public Property PercentStyle() As Boolean


    <PropertyOrder(4), _
    DefaultValue(False), _
    Category("数值格式"), _
    DisplayName("显示货币符号")> _
    Public Property ShowCurrencySymbol() As Boolean

    <PropertyOrder(5), _
    Category("数值格式"), _
    DisplayName("自定义货币符号"), _
    Description("货币符号默认为人民币符号，可利用此属性设置为其他货币符号。")> _
    Public Property CurrencySymbol() As String
#End Region

#Region "列窗口属性"

    <PropertyOrder(15), _
    DefaultValue(0), _
    Category("列窗口"), _
    DisplayName("停靠位置")> _
    Public Property DockArea() As DockAreaEnum

    <PropertyOrder(16), _
    DefaultValue(False), _
    Category("列窗口"), _
    DisplayName("独立停靠")> _
    Public Property DockTitle() As Boolean

    <PropertyOrder(17), _
      DefaultValue(True), _
    Category("列窗口"), _
    DisplayName("自动打开"), _
    Description("打开项目的时候，是否自动打开此列窗口！")> _
    Public Property AutoOpen() As Boolean


    <PropertyOrder(18), _
    DefaultValue(False), _
    Category("列窗口"), _
    DisplayName("自动隐藏")> _
    Public Property AutoHide() As Boolean

    <DefaultValue(True), _
    PropertyOrder(19), _
    Category("列窗口"), _
    DisplayName("显示标题")> _
    Public Property ShowCaption() As Boolean

   <PropertyOrder(20), _
    DefaultValue(True), _
    Category("列窗口"), _
    DisplayName("允许关闭")> _
    Public Property AllowClose() As Boolean

    <PropertyOrder(21), _
     Category("列窗口"), _
     DisplayName("自定义图标"), _
     Description("此属性需要重新打开窗口才会生效！"), _
     Editor(GetType(ImageSelector), GetType(UITypeEditor))> _
    Public Property DockImage() As String

#End Region

#Region "列表属性"

    ''' <summary>
    ''' MergableProperty(False) hides the property whenever several objects are selected in the grid
    ''' at once, so these list settings, unlike ComboList, are edited one column at a time.
    ''' </summary>
    <MergableProperty(False), _
    PropertyOrder(6), _
    DefaultValue(True), _
        Category("列表项目"), _
        DisplayName("允许直接输入"), _
      Description("允许用户直接输入不在列表项目中的值")> _
    Public Property AllowEditValue() As Boolean

    <PropertyOrder(6.1), _
        Category("列表项目"), _
        DefaultValue(False), _
        MergableProperty(False), _
        DisplayName("启用输入助手"), _
      Description("在手工输入的时候，是否提供相似项目协助用户完成输入。")> _
    Public Property AutoComplete() As Boolean

    ''' <summary>
    ''' Items are separated by |, so an item cannot itself contain that character.
    ''' </summary>
    <PropertyOrder(1), _
        Category("列表项目"), _
        DisplayName("自定义项目"), _
      Description("可将常见值设置在列表项目中，输入的时候会自动出现一个下拉列表框，供用户选择，不同的值之间用符号|隔开，例如：博士|硕士|本科"), _
      Editor(GetType(CombolistEditor), GetType(UITypeEditor))> _
    Public Property ComboList() As String

    ''' <summary>
    ''' Only the table's name is stored; DataTableSelector, as the TypeConverter, governs how the
    ''' grid converts and offers values for it. TreeDataTable below uses the same converter.
    ''' </summary>
    <PropertyOrder(2), _
    Category("列表项目"), _
    DisplayName("数据表"), _
    Description("候选项目来源表"), _
    MergableProperty(False), _
    TypeConverter(GetType(DataTableSelector))> _
    Public Property DataSource() As String

    ''' <summary>
    ''' Stored as a column name; DataColumnSelecter is also the converter for ValueMember and
    ''' DataSort.
    ''' </summary>
    <PropertyOrder(3), _
    Category("列表项目"), _
    DisplayName("显示列"), _
    MergableProperty(False), _
    TypeConverter(GetType(DataColumnSelecter))> _
    Public Property DisplayMember() As String

    <PropertyOrder(4), _
    Category("列表项目"), _
    DisplayName("取值列"), _
    MergableProperty(False), _
    TypeConverter(GetType(DataColumnSelecter))> _
    Public Property ValueMember() As String

    <PropertyOrder(5), _
    Category("列表项目"), _
    DisplayName("过滤条件"), _
    Description("下拉列表来自于数据表时，可用此属性设置过滤条件！"), _
    MergableProperty(False), _
    Editor(GetType(ExpressionEditor), GetType(UITypeEditor))> _
    Public Property DataFilter() As String

    <PropertyOrder(5.1), _
    Category("列表项目"), _
    DisplayName("排序方式"), _
    Description("用于设置下拉列表行的排序方式！"), _
    MergableProperty(False), _
    TypeConverter(GetType(DataColumnSelecter))> _
    Public Property DataSort() As String

    <PropertyOrder(7), _
    DefaultValue(False), _
    Category("列表项目"), _
    DisplayName("多列显示"), _
    Description("是否分多列显示项目。"), _
    MergableProperty(False)> _
    Public Property MultiColumn() As Boolean

    <PropertyOrder(8), _
     DefaultValue(0), _
     Category("列表项目"), _
     DisplayName("每列宽度"), _
     Description("设置多列显示时，各列的宽度。"), _
     MergableProperty(False)> _
            Public Property ColumnWidth() As Integer

    ''' <summary>
    ''' 0 is a sentinel for the default width, not a zero-width list; DropDownHeight treats 0 the
    ''' same way.
    ''' </summary>
    <PropertyOrder(10), _
     DefaultValue(0), _
     Category("列表项目"), _
     DisplayName("下拉宽度"), _
     MergableProperty(False), _
     Description("指定下拉列表的宽度，设为0使用默认宽度")> _
    Public Property DropDownWidth() As Integer

    <PropertyOrder(11), _
    DefaultValue(0), _
    Category("列表项目"), _
    DisplayName("下拉高度"), _
    MergableProperty(False), _
    Description("指定下拉列表的高度，设为0使用默认高度")> _
    Public Property DropDownHeight() As Integer

    <PropertyOrder(12), _
     DefaultValue(11), _
    Category("列表项目"), _
    DisplayName("最多显示项目数"), _
    MergableProperty(False), _
    Description("每次最多显示的下拉项目数，超出范围的项目需要滚动才能显示")> _
    Public Property MaxDropDownItems() As Integer


#End Region

#Region "目录树列表属性"

    ''' <summary>
    ''' OpenFileSelector supplies the file picker, and the FileFilter attribute carries a
    ''' FileDialog-style filter limited to the .foxtr extension.
    ''' </summary>
    <PropertyOrder(1), _
            Editor(GetType(OpenFileSelector), GetType(UITypeEditor)), _
    Category("目录树列表"), _
    DisplayName("目录树文件"), _
            FileFilter("目录树文件(*.foxtr)|*.foxtr")> _
    Public Property TreeFile() As String


    <PropertyOrder(2), _
    Category("目录树列表"), _
    DisplayName("目录树表"), _
    Description("根据此表数据生成目录树"), _
     TypeConverter(GetType(DataTableSelector))> _
    Public Property TreeDataTable() As String

    ''' <summary>
    ''' DataColumnsSelector edits several column names at once; the stored form joins them with |,
    ''' so choosing two columns gives a value like the Description's example. TreeSourceCols and
    ''' TreeReceiveCols use the same form.
    ''' </summary>
    <PropertyOrder(3), _
    Editor(GetType(DataColumnsSelector), GetType(UITypeEditor)), _
      Category("目录树列表"), _
    DisplayName("目录树列"), _
    Description("指定用于生成目录树的列，不同的列用符号""|""隔开，例如: 产品|客户")> _
    Public Property TreeBuildCols() As String

    <PropertyOrder(4), _
        Editor(GetType(DataColumnsSelector), GetType(UITypeEditor)), _
      Category("目录树列表"), _
    DisplayName("数据来源列"), _
     Description("指定用于提交数据的列，不同的列用符号""|""隔开，例如: 产品|客户")> _
    Public Property TreeSourceCols() As String

    <PropertyOrder(5), _
     Editor(GetType(DataColumnsSelector), GetType(UITypeEditor)), _
      Category("目录树列表"), _
    DisplayName("数据接收列"), _
     Description("指定用于接收数据的列，不同的列用符号""|""隔开，例如: 产品|客户")> _
    Public Property TreeReceiveCols() As String

    <PropertyOrder(5.1), _
     Category("目录树列表"), _
   DisplayName("过滤条件")> _
    Public Property TreeFilter() As String

    <PropertyOrder(6), _
      DefaultValue(0), _
    Category("目录树列表"), _
    OnlyForDesigner(True), _
    DisplayName("目录树宽度")> _
    Public Property TreeWidth() As Integer

    <PropertyOrder(7), _
     DefaultValue(0), _
    Category("目录树列表"), _
    OnlyForDesigner(True), _
    DisplayName("目录树高度")> _
    Public Property TreeHeight() As Integer

    ''' <summary>
    ''' A Char, so the separator is exactly one character; the default is the backslash used in
    ''' Windows paths.
    ''' </summary>
    <PropertyOrder(8), _
     DefaultValue("\"c), _
    Category("目录树列表"), _
    DisplayName("路径分割符")> _
    Public Property TreePathSeparator() As Char

    <PropertyOrder(9), _
   DefaultValue(False), _
    Category("目录树列表"), _
    DisplayName("分割内容")> _
    Public Property TreeSeparateContent() As Boolean


    ''' <summary>
    ''' Defaults to |, the same character that separates column names in the tree column settings.
    ''' </summary>
    <PropertyOrder(10), _
     DefaultValue("|"c), _
    Category("目录树列表"), _
    DisplayName("内容分割符")> _
    Public Property TreeContentSeparator() As Char

#End Region

#Region "字典属性"

    <PropertyOrder(7), _
    DefaultValue(0), _
      Category("字典"), _
     DisplayName("数据字典"), _
      Description("通过数据字典，可将数据显示为描述性的文本。")> _
     Public Property DataMapType() As DataMapTypeEnum

    <PropertyOrder(8), _
    DefaultValue(0), _
              Description("通过图片字典，可将数据显示为图形"), _
      Category("字典"), _
     DisplayName("图形字典")> _
    Public Property ImageMapType() As ImageMapTypeEnum


    <PropertyOrder(9), _
    DefaultValue(True), _
     Category("字典"), _
    Description("如果设置了图形字典，在单元格中是同时显示文字和图形，还是仅仅显示图形。"), _
     DisplayName("文本和图形")> _
    Public Property ImageAndText() As Boolean

    ''' <summary>
    ''' The dictionary definitions are plain strings hidden from the grid; only DataMapType,
    ''' ImageMapType and ImageAndText above are shown to the user.
    ''' </summary>
    <Browsable(False), _
    DefaultValue("")> _
    Public Property DataMap() As String

    <Browsable(False), _
    DefaultValue("")> _
    Public Property ImageMap() As String

    <Browsable(False), _
    DefaultValue("")> _
    Public Property DataMapTable() As String


    <Browsable(False), _
    DefaultValue("")> _
    Public Property DataMapListColumns() As String


    <Browsable(False), _
    DefaultValue("")> _
    Public Property DataMapValueColumn() As String


    <Browsable(False), _
    DefaultValue("")> _
    Public Property DataMapListColumn() As String


    <Browsable(False), _
    DefaultValue("")> _
    Public Property DataMapFilter() As String

    <Browsable(False), _
    DefaultValue("")> _
    Public Property DataMapSort() As String


    ''' <summary>
    ''' 多重字典的定义表达式
    ''' </summary>
    <Browsable(False), _
    DefaultValue("")> _
    Public Property MultiDataMap() As String

    ''' <summary>
    ''' 自动生成字典键值
    ''' </summary>
    <Browsable(False), _
   DefaultValue(False)> _
    Public Property MultiDataMapAutoKeys() As Boolean

    <Browsable(False), _
    DefaultValue(0)> _
    Public Property MultiDataMapDisplayCol() As Integer

    <Browsable(False), _
    DefaultValue(0)> _
    Public Property MultiDataMapValueCol() As Integer

#End Region

    ''' <summary>
    ''' Kept for the column but not shown in the grid: the folder a file was last taken from, and
    ''' the dictionaries DataCol.Initdata builds from DataMap and ImageMap.
    ''' </summary>
    <Browsable(False)> Public Property LastFolder() As String
    <Browsable(False)> Public Property DataDictionary() As System.Collections.IDictionary
    <Browsable(False)> Public Property imageDictionary() As System.Collections.IDictionary
    <Browsable(False)> Public Property imageValues() As String

End Class
