' Holds, as plain properties with component-model attributes, the settings a designer's property
' grid shows for three list-style controls: a combo box, a list box and a checked list box. All
' three classes inherit ControlPropertyBase and add no logic beyond storing values. Category,
' DisplayName and Description set how each entry is grouped, labelled and explained in the grid,
' and MergableProperty decides whether it stays visible when several controls are selected at
' once. Values that need a custom picker name an editor or type converter, and event settings are
' EventString values edited through CodeEditor.
Option Compare Text
Imports System.ComponentModel

#Region "控件属性类"


#Region "Combobox属性"

''' <summary>
''' Settings for the combo box. Its members span the basic, appearance, list-item, input-control and
''' event categories, and it is the only class here with input-control settings.
''' </summary>
Friend Class ComboboxProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' The override adds no logic and only delegates to the base Name. Its effect is to attach the
    ''' basic category, a display name and order 1 to the inherited property.
    ''' </summary>
    <Category("基本")> _
    <DisplayName("名称")> _
    <PropertyOrder(1)> _
    Public Overrides Property Name() As String
        Get
            Return MyBase.Name
        End Get
        Set(ByVal value As String)
            MyBase.Name = value
        End Set
    End Property

#Region "基本"

    ''' <summary>
    ''' MergableProperty(False) hides this entry when several controls are selected together, so one
    ''' initial value is never copied onto all of them. DefaultValue("") only marks the empty string
    ''' as the default for the grid's bold display and reset; it does not assign the property.
    ''' </summary>
    <Category("基本")> _
    <PropertyOrder(2.2)> _
    <DisplayName("初始值")> _
    <MergableProperty(False)> _
    <DefaultValue("")> _
    Public Property Value() As String


    ''' <summary>
    ''' The grid opens BindingFieldPropertyEditor through the UITypeEditor mechanism instead of
    ''' plain text entry. The PropertyOrder values 2.1, 2.2 and 2.3 fall between 2 and 3, which
    ''' keeps BindingField, Value and ReadOnly together in that numeric sequence.
    ''' </summary>
    <Category("基本")> _
    <DisplayName("绑定到")> _
    <PropertyOrder(2.1)> _
    <MergableProperty(False)> _
    <Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BindingField() As String


    ''' <summary>
    ''' The brackets are needed because ReadOnly is a Visual Basic keyword. The property is typed as
    ''' BooleanEnum rather than Boolean.
    ''' </summary>
    <Category("基本")> _
    <PropertyOrder(2.3)> _
    <DisplayName("只读")> _
    <Description("禁止用户修改。")> _
    <MergableProperty(True)> _
    <DefaultValue(BooleanEnum.False)> _
    Public Property [ReadOnly]() As BooleanEnum


#End Region

#Region "外观"

    ''' <summary>
    ''' Grid grouping comes from the Category attribute, not from the #Region blocks.
    ''' </summary>
    <Category("外观")> _
    <MergableProperty(True)> _
    <PropertyOrder(0.1)> _
    <DisplayName("文本位置")> _
    <DefaultValue(HorizontalAlignment.Left)> _
    Public Property TextAlign() As HorizontalAlignment

    ''' <summary>
    ''' This entry sits inside the appearance region but is grouped under list items by its
    ''' Category. The description says 0 means the default width and 60 is the minimum, but nothing
    ''' in this class clamps the stored integer.
    ''' </summary>
    <Category("列表项目")> _
    <DisplayName("下拉宽度")> _
    <PropertyOrder(10)> _
    <MergableProperty(True)> _
    <Description("指定下拉列表的宽度，设为0使用默认宽度，最小宽度为60")> _
    <DefaultValue(0)> _
    Public Property DropDownWidth() As Integer


    ''' <summary>
    ''' Like DropDownWidth, 0 stands for the default height, and the minimum of 28 stated in the
    ''' description is not enforced by this class.
    ''' </summary>
    <Category("列表项目")> _
    <DisplayName("下拉高度")> _
    <PropertyOrder(11)> _
    <MergableProperty(True)> _
    <Description("指定下拉列表的高度，设为0使用默认高度，最小高度为28")> _
    <DefaultValue(0)> _
    Public Property DropDownHeight() As Integer

    <Category("外观")> _
    <DisplayName("边框")> _
    <PropertyOrder(0.4)> _
    <MergableProperty(True)> _
    <DefaultValue(System.Windows.Forms.BorderStyle.Fixed3D)> _
    Public Property BorderStyle() As BorderStyle


#End Region

#Region "列表项目"

    ''' <summary>
    ''' MultiColumn and ColumnWidth work as a pair: the width of 0 only has meaning once
    ''' multi-column display is on.
    ''' </summary>
    <Category("列表项目")> _
    <DisplayName("多列显示")> _
    <PropertyOrder(7)> _
    <MergableProperty(True)> _
    <DefaultValue(False)> _
    <Description("是否分多列显示项目。")> _
    Public Property MultiColumn() As Boolean


    <Category("列表项目")> _
    <DisplayName("每列宽度")> _
    <PropertyOrder(8)> _
    <MergableProperty(True)> _
    <Description("设置多列显示时，各列的宽度。")> _
    <DefaultValue(0)> _
    Public Property ColumnWidth() As Integer


    ''' <summary>
    ''' The default of 11 is the number of items the drop-down shows before scrolling.
    ''' </summary>
    <Category("列表项目")> _
    <DisplayName("最多显示项目数")> _
    <PropertyOrder(12)> _
    <MergableProperty(True)> _
    <Description("每次最多显示的下拉项目数，超出范围的项目需要滚动才能显示")> _
    <DefaultValue(11)> _
    Public Property MaxDropDownItems() As Integer


    ''' <summary>
    ''' The custom item list is edited with CombolistEditor. Unlike the list box variant, this entry
    ''' is mergable, so several combo boxes can be given the same list together.
    ''' </summary>
    <Category("列表项目")> _
    <PropertyOrder(2)> _
    <MergableProperty(True)> _
    <DisplayName("自定义项目")> _
    <Editor(GetType(CombolistEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property ComboList() As String


    ''' <summary>
    ''' DataColumnSelecter is the grid's converter for this string. DisplayMember and ValueMember
    ''' pick columns of the table named by DataSource, which is ordered just before them as 3.
    ''' </summary>
    <Category("列表项目")> _
    <DisplayName("显示列")> _
    <PropertyOrder(4)> _
    <MergableProperty(False)> _
    <TypeConverter(GetType(DataColumnSelecter))> _
    Public Property DisplayMember() As String


    <Category("列表项目")> _
    <DisplayName("取值列")> _
    <PropertyOrder(5)> _
    <MergableProperty(False)> _
    <TypeConverter(GetType(DataColumnSelecter))> _
    Public Property ValueMember() As String


    <Category("列表项目")> _
    <Description("候选项目来源表")> _
    <DisplayName("数据表")> _
    <PropertyOrder(3)> _
    <MergableProperty(False)> _
    <TypeConverter(GetType(DataTableSelector))> _
    Public Property DataSource() As String

    ''' <summary>
    ''' The filter is edited with ExpressionEditor. Its description says it applies when the list
    ''' comes from a data table.
    ''' </summary>
    <Category("列表项目")> _
    <DisplayName("过滤条件")> _
    <PropertyOrder(6)> _
    <MergableProperty(False)> _
    <Editor(GetType(ExpressionEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Description("下拉列表来自于数据表时，可用此属性设置过滤条件！")> _
    Public Property DataFilter() As String


    ''' <summary>
    ''' The default here is True, while AutoComplete below defaults to False and is not mergable.
    ''' </summary>
    <Category("列表项目")> _
    <DisplayName("允许直接输入")> _
    <PropertyOrder(13)> _
    <MergableProperty(True)> _
    <Description("允许用户直接输入不在列表项目中的值")> _
    <DefaultValue(True)> _
    Public Property AllowEditValue() As Boolean

    <Category("列表项目")> _
    <DisplayName("启用输入助手")> _
    <PropertyOrder(13.1)> _
    <MergableProperty(False)> _
    <Description("在手工输入的时候，是否启用输入助手，以提高用户输入效率。")> _
    <DefaultValue(False)> _
    Public Property AutoComplete() As Boolean

#End Region

#Region "输入控制"
    ''' <summary>
    ''' The input-control group orders EditMask and FormatString as 2 and 2.1, and ImeMode as 3.
    ''' </summary>
    <Category("输入控制")> _
    <PropertyOrder(2)> _
    <MergableProperty(True)> _
    <DisplayName("输入掩码")> _
    Public Property EditMask() As String


    <Category("输入控制")> _
    <PropertyOrder(2.1)> _
    <MergableProperty(True)> _
    <DisplayName("格式符号")> _
    Public Property FormatString() As String

    ''' <summary>
    ''' Although it is named ImeMode, this property is typed as BooleanEnum rather than the Windows
    ''' Forms ImeMode enum, so the grid edits it with BooleanEnum's values.
    ''' </summary>
    <Category("输入控制")> _
    <PropertyOrder(3)> _
    <MergableProperty(True)> _
    <DisplayName("中文输入")> _
    <DefaultValue(BooleanEnum.False)> _
    Public Property ImeMode() As BooleanEnum


    ''' <summary>
    ''' 32767 matches the usual Windows Forms text box default for MaxLength.
    ''' </summary>
    <Category("输入控制")> _
    <PropertyOrder(5)> _
    <MergableProperty(True)> _
    <DisplayName("最大长度")> _
    <Description("允许用户输入的最大字符数。")> _
    <DefaultValue(32767)> _
    Public Property MaxLength() As Integer


    ''' <summary>
    ''' TrimStart and TrimEnd have different defaults: False and True.
    ''' </summary>
    <Category("输入控制")> _
    <DisplayName("删除前空格")> _
    <PropertyOrder(8)> _
    <MergableProperty(True)> _
    <DefaultValue(False)> _
    Public Property TrimStart() As Boolean


    <Category("输入控制")> _
    <DisplayName("删除尾空格")> _
    <PropertyOrder(9)> _
    <MergableProperty(True)> _
    <DefaultValue(True)> _
    Public Property TrimEnd() As Boolean


    <Category("输入控制")> _
    <DisplayName("大小写转换")> _
    <PropertyOrder(10)> _
    <MergableProperty(True)> _
    <DefaultValue(System.Windows.Forms.CharacterCasing.Normal)> _
    <Description("否在字符键入时修改其大小写格式。")> _
    Public Property CharacterCasing() As CharacterCasing

    ''' <summary>
    ''' The type and its SelectAll default come from the C1.Win.C1Input library.
    ''' </summary>
    <Category("输入控制")> _
    <DisplayName("初始光标位置")> _
    <PropertyOrder(11)> _
    <MergableProperty(True)> _
    <DefaultValue(C1.Win.C1Input.InitialSelectionEnum.SelectAll)> _
    Public Property InitialSelection() As C1.Win.C1Input.InitialSelectionEnum

#End Region

#Region "事件"

    ''' <summary>
    ''' An event setting is stored as an EventString and edited with CodeEditor. The 0.1–0.4 orders
    ''' list TextChanged, ValueChanged, SelectedIndexChanged and ListItemFormat in that sequence,
    ''' and each carries its own HelpID.
    ''' </summary>
    <HelpID("0768")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.1)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Description("文本改变后执行")> _
    <Category("事件")> _
    Public Property TextChanged() As EventString

    <HelpID("0769")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.2)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Description("值改变后执行")> _
    <Category("事件")> _
    Public Property ValueChanged() As EventString

    <HelpID("0937")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.3)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Description("从下拉列表中选择不同项目后执行。")> _
    <Category("事件")> _
    Public Property SelectedIndexChanged() As EventString

    ''' <summary>
    ''' The explicit getter and setter only pass through _listItemFormat, so it behaves the same as
    ''' an auto-property.
    ''' </summary>
    <HelpID("0938")> _
    <IsEventProperty(True)> _
    <PropertyOrder(0.4)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Description("格式化列表项目显示值的时候执行！")> _
    <Category("事件")> _
    Public Property ListItemFormat() As EventString
        Get
            Return _listItemFormat
        End Get
        Set(ByVal value As EventString)
            _listItemFormat = value
        End Set
    End Property
    Private _listItemFormat As EventString
#End Region

End Class


#End Region


#Region "ListBox属性"
''' <summary>
''' Settings for the list box: the combo box's data-source and multi-column members without the
''' input-control group. Its list-item orders run from 1 to 7, with ComboList first.
''' </summary>
Friend Class ListBoxProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' Unlike the combo box version, this entry is not mergable, so it is hidden when several
    ''' controls are selected together.
    ''' </summary>
    <Category("列表项目")> _
    <PropertyOrder(1)> _
    <MergableProperty(False)> _
    <DisplayName("自定义项目")> _
    <Editor(GetType(CombolistEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property ComboList() As String


    <Category("列表项目")> _
    <DisplayName("显示列")> _
    <PropertyOrder(3)> _
    <MergableProperty(False)> _
    <TypeConverter(GetType(DataColumnSelecter))> _
    Public Property DisplayMember() As String


    <Category("列表项目")> _
    <DisplayName("取值列")> _
    <PropertyOrder(4)> _
    <MergableProperty(False)> _
    <TypeConverter(GetType(DataColumnSelecter))> _
    Public Property ValueMember() As String


    <Category("列表项目")> _
    <Description("候选项目来源表")> _
    <DisplayName("数据表")> _
    <PropertyOrder(2)> _
    <MergableProperty(False)> _
    <TypeConverter(GetType(DataTableSelector))> _
    Public Property DataSource() As String

    <Category("列表项目")> _
    <DisplayName("过滤条件")> _
    <PropertyOrder(5)> _
    <MergableProperty(False)> _
    <Editor(GetType(ExpressionEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Description("下拉列表来自于数据表时，可用此属性设置过滤条件！")> _
    Public Property DataFilter() As String


    <Category("列表项目")> _
    <DisplayName("多列显示")> _
    <PropertyOrder(6)> _
    <MergableProperty(True)> _
    <DefaultValue(False)> _
    <Description("是否分多列显示项目。")> _
    Public Property MultiColumn() As Boolean


    <Category("列表项目")> _
    <DisplayName("每列列宽")> _
    <PropertyOrder(7)> _
    <MergableProperty(True)> _
    <Description("设置多列显示时，各列的宽度。")> _
    <DefaultValue(0)> _
    Public Property ColumnWidth() As Integer

#Region "基本"


    ''' <summary>
    ''' The same binding and read-only pair as the combo box, keeping orders 2.1 and 2.3 but without
    ''' a Value entry at 2.2.
    ''' </summary>
    <Category("基本")> _
    <DisplayName("绑定到")> _
    <PropertyOrder(2.1)> _
    <MergableProperty(False)> _
    <Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BindingField() As String


    <Category("基本")> _
    <PropertyOrder(2.3)> _
    <DisplayName("只读")> _
    <Description("是否禁止用户修改。")> _
    <MergableProperty(True)> _
    <DefaultValue(BooleanEnum.False)> _
    Public Property [ReadOnly]() As BooleanEnum


#End Region

#Region "外观"

    <Category("外观")> _
    <MergableProperty(True)> _
    <PropertyOrder(0.4)> _
    <DisplayName("边框")> _
    <DefaultValue(System.Windows.Forms.BorderStyle.Fixed3D)> _
    Public Property BorderStyle() As BorderStyle

#End Region

#Region "事件"

    ''' <summary>
    ''' The HelpID 0962 also appears on the checked list box's SelectedIndexChanged.
    ''' </summary>
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <IsEventProperty(True)> _
    <Description("选择不同项目后执行。")> _
    <Category("事件")> _
    <PropertyOrder(0.1)> _
    <HelpID("0962")> _
    Public Property SelectedIndexChanged() As EventString

    ''' <summary>
    ''' Orders 0.2 and 0.3 are unused in this class, so ListItemFormat still sorts after
    ''' SelectedIndexChanged.
    ''' </summary>
    <PropertyOrder(0.4)> _
    <Category("事件")> _
    <HelpID("0963")> _
    <Description("格式化列表项目显示值的时候执行！")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property ListItemFormat() As EventString
        Get
            Return _listItemFormat
        End Get
        Set(ByVal value As EventString)
            _listItemFormat = value
        End Set
    End Property
    ''' <summary>
    ''' This backing field holds the stored value; it is reached only through the ListItemFormat
    ''' property.
    ''' </summary>
    Private _listItemFormat As EventString
#End Region


End Class
#End Region




#Region "CheckedListBox属性"

''' <summary>
''' Settings for the checked list box, which adds a separator character, CheckOnClick and an
''' ItemCheck event to the list box set.
''' </summary>
Friend Class CheckedListBoxProperty
    Inherits ControlPropertyBase

#Region "基本"


    <Category("基本")> _
    <DisplayName("绑定到")> _
    <PropertyOrder(2.1)> _
    <MergableProperty(False)> _
    <Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BindingField() As String


    <Category("基本")> _
    <PropertyOrder(2.3)> _
    <DisplayName("只读")> _
    <Description("是否禁止用户修改。")> _
    <MergableProperty(True)> _
    <DefaultValue(BooleanEnum.False)> _
    Public Property [ReadOnly]() As BooleanEnum


#End Region

#Region "外观"

    <Category("外观")> _
    <MergableProperty(True)> _
    <PropertyOrder(0.4)> _
    <DisplayName("边框")> _
    <DefaultValue(System.Windows.Forms.BorderStyle.Fixed3D)> _
    Public Property BorderStyle() As BorderStyle

#End Region

#Region "列表项目"


    <Category("列表项目")> _
    <PropertyOrder(1)> _
    <MergableProperty(False)> _
    <DisplayName("自定义项目")> _
    <Editor(GetType(CombolistEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property ComboList() As String


    <Category("列表项目")> _
    <DisplayName("显示列")> _
    <PropertyOrder(3)> _
    <MergableProperty(False)> _
    <TypeConverter(GetType(DataColumnSelecter))> _
    Public Property DisplayMember() As String


    <Category("列表项目")> _
    <DisplayName("取值列")> _
    <PropertyOrder(4)> _
    <MergableProperty(False)> _
    <TypeConverter(GetType(DataColumnSelecter))> _
    Public Property ValueMember() As String


    <Category("列表项目")> _
    <Description("候选项目来源表")> _
    <DisplayName("数据表")> _
    <PropertyOrder(2)> _
    <MergableProperty(False)> _
    <TypeConverter(GetType(DataTableSelector))> _
    Public Property DataSource() As String

    ''' <summary>
    ''' As a Char, the separator is exactly one character, with a comma as the default. According to
    ''' its description, it separates values.
    ''' </summary>
    <Category("列表项目")> _
    <DisplayName("分隔符")> _
    <PropertyOrder(5)> _
    <MergableProperty(True)> _
    <DefaultValue(","c)> _
    <Description("用于分隔值的符号")> _
    Public Property Separator() As Char


    <Category("列表项目")> _
    <DisplayName("过滤条件")> _
    <PropertyOrder(6)> _
    <MergableProperty(False)> _
    <Editor(GetType(ExpressionEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Description("下拉列表来自于数据表时，可用此属性设置过滤条件！")> _
    Public Property DataFilter() As String


    <Category("列表项目")> _
    <DisplayName("多列显示")> _
    <PropertyOrder(7)> _
    <MergableProperty(True)> _
    <DefaultValue(False)> _
    <Description("是否分多列显示项目。")> _
    Public Property MultiColumn() As Boolean


    <Category("列表项目")> _
    <DisplayName("每列列宽")> _
    <PropertyOrder(8)> _
    <MergableProperty(True)> _
    <Description("设置多列显示时，各列的宽度。")> _
    <DefaultValue(0)> _
    Public Property ColumnWidth() As Integer


    ''' <summary>
    ''' Its description says it decides whether a check box toggles on the first click of an item.
    ''' The default is True.
    ''' </summary>
    <Category("列表项目")> _
    <DisplayName("自动选中")> _
    <PropertyOrder(9)> _
    <MergableProperty(True)> _
    <Description("复选框是否在首次单击某项时切换。")> _
    <DefaultValue(True)> _
    Public Property CheckOnClick() As Boolean

#End Region

#Region "事件"

    <Description("选择不同项目后执行。")> _
    <PropertyOrder(0.1)> _
    <HelpID("0962")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Category("事件")> _
    Public Property SelectedIndexChanged() As EventString


    ''' <summary>
    ''' Order 0 places ItemCheck before SelectedIndexChanged at 0.1 in the events category.
    ''' </summary>
    <Description("某一项目的选中状态改变后发生。")> _
    <IsEventProperty(True)> _
    <HelpID("0965")> _
    <PropertyOrder(0)> _
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Category("事件")> _
    Public Property ItemCheck() As EventString

    ''' <summary>
    ''' In this class ListItemFormat is a read-write auto-property, while the other two classes
    ''' declare it with a backing field.
    ''' </summary>
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <IsEventProperty(True)> _
    <Category("事件")> _
    <PropertyOrder(0.4)> _
    <HelpID("0963")> _
    <Description("格式化列表项目显示值的时候执行！")> _
    Public Property ListItemFormat() As EventString


#End Region


End Class
#End Region

#End Region
