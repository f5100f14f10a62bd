' Describes the design-time settings of a checked combo box, as a set of properties that a
' PropertyGrid-style editor reads through their attributes. Category sorts each property into
' Basic, Appearance, List items, Input control or Events. DisplayName and Description give the
' label and help text shown there, and Editor or TypeConverter name the classes that edit or
' convert a value. MergableProperty decides whether a property is still shown when several objects
' are selected at once. Every property except ListItemFormat is auto-implemented, so its value
' lives in a hidden backing field that the language supplies, and no call order is needed between
' them.
Option Compare Text
Option Strict On
Imports C1.Win.C1Input
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' Friend limits use to this assembly; Name is overridden from ControlPropertyBase.
''' </summary>
Friend Class CheckedComboBoxProperty
    Inherits ControlPropertyBase

    Private m_DropDownControl As C1.Win.C1Input.C1DropDownControl


    Private m_Name As String
    Private m_Value As String
    Private m_ReadOnly As BooleanEnum
    Private m_BindingField As String
    Private m_MultiColumn As Boolean
    Private m_Separator As Char
    Private m_ComboList As String
    Private m_AllowEditValue As Boolean
    Private m_ColumnWidth As Integer
    Private m_DisplayMember As String
    Private m_ValueMember As String
    Private m_DataSource As String
    Private m_DataFilter As String
    Private m_DropDownWidth As Integer
    Private m_DropDownHeight As Integer

#Region "基本"

    ''' <summary>
    ''' The brackets let the keyword ReadOnly serve as a property name; being mergable, it can be
    ''' set on many selected controls in one step.
    ''' </summary>
    <DefaultValue(0), Category("基本"), DisplayName("只读"), Description("禁止用户修改。"), MergableProperty(True), PropertyOrder(2.3)> Public Property [ReadOnly]() As BooleanEnum
    ''' <summary>
    ''' MergableProperty(False) keeps one binding target from being written into several selected
    ''' controls together; values are picked through BindingFieldPropertyEditor.
    ''' </summary>
    <Category("基本"), DisplayName("绑定到"), Editor(GetType(BindingFieldPropertyEditor), GetType(UITypeEditor)), MergableProperty(False), PropertyOrder(2.1)> Public Property BindingField() As String
    ''' <summary>
    ''' Not mergable, so the grid hides it for multi-selection and two controls can't be given the
    ''' same name at once.
    ''' </summary>
    <Category("基本"), DisplayName("名称"), MergableProperty(False), PropertyOrder(1.0)> Public Overrides Property Name() As String

    <Category("基本"), DisplayName("初始值"), MergableProperty(True), PropertyOrder(2.2)> Public Property Value() As String

#End Region

#Region "外观"

    ''' <summary>
    ''' DefaultValue(0) is HorizontalAlignment.Left, the first member of that WinForms enum.
    ''' </summary>
    <PropertyOrder(0.1), DefaultValue(0), MergableProperty(True), DisplayName("文本位置"), Category("外观")> Public Property TextAlign() As HorizontalAlignment

    ''' <summary>
    ''' DefaultValue(2) is Fixed3D in the WinForms BorderStyle enum (None is 0, FixedSingle is 1).
    ''' </summary>
    <PropertyOrder(0.4), DefaultValue(2), Category("外观"), DisplayName("边框"), MergableProperty(True)> Public Property BorderStyle As System.Windows.Forms.BorderStyle

#End Region

#Region "列表项目"

    ''' <summary>
    ''' Items typed in by hand are edited with CombolistEditor rather than as a plain one-line
    ''' string.
    ''' </summary>
    <Category("列表项目"), PropertyOrder(1.0), MergableProperty(False), DisplayName("自定义项目"), Editor(GetType(CombolistEditor), GetType(UITypeEditor))> Public Property ComboList() As String
    ''' <summary>
    ''' The grid's conversion, and any list of choices, comes from DataColumnSelecter; ValueMember
    ''' below uses the same converter.
    ''' </summary>
    <Category("列表项目"), PropertyOrder(3.0), TypeConverter(GetType(DataColumnSelecter)), DisplayName("显示列"), MergableProperty(False)> Public Property DisplayMember() As String
    <Category("列表项目"), DisplayName("取值列"), MergableProperty(False), PropertyOrder(4.0), TypeConverter(GetType(DataColumnSelecter))> Public Property ValueMember As String
    ''' <summary>
    ''' Holds a table name as a string, not a data object; DataTableSelector supplies the conversion
    ''' in the grid.
    ''' </summary>
    <Category("列表项目"), Description("候选项目来源表"), DisplayName("数据表"), MergableProperty(False), PropertyOrder(2.0), TypeConverter(GetType(DataTableSelector))> Public Property DataSource() As String
    <Category("列表项目"), DisplayName("过滤条件"), Description("下拉列表来自于数据表时，可用此属性设置过滤条件！"), MergableProperty(False), PropertyOrder(5.0), Editor(GetType(ExpressionEditor), GetType(UITypeEditor))> Public Property DataFilter() As String
    ''' <summary>
    ''' The default separator is a comma character.
    ''' </summary>
    <Category("列表项目"), DefaultValue(","c), Description("用于分隔值的符号"), DisplayName("分隔符"), MergableProperty(True), PropertyOrder(6.0)> Public Property Separator() As Char
    <Category("列表项目"), DefaultValue(False), Description("是否分多列显示项目。"), DisplayName("多列显示"), MergableProperty(True), PropertyOrder(7.0)> Public Property MultiColumn() As Boolean
    <Category("列表项目"), DefaultValue(0), Description("设置多列显示时，各列的宽度。"), DisplayName("每列宽度"), MergableProperty(True), PropertyOrder(8.0)> Public Property ColumnWidth() As Integer
    ''' <summary>
    ''' The width of 0 and the minimum of 130 appear only in the Description text; this
    ''' auto-implemented setter stores any value unchanged, as does DropDownHeight.
    ''' </summary>
    <Category("列表项目"), DefaultValue(0), Description("指定下拉列表的宽度，设为0使用默认宽度，最小宽度为130"), DisplayName("下拉宽度"), MergableProperty(True), PropertyOrder(9.0)> Public Property DropDownWidth() As Integer
    <Category("列表项目"), DefaultValue(0), Description("指定下拉列表的高度，设为0使用默认高度，最小高度为52，仅在多列显示的时候有效"), DisplayName("下拉高度"), MergableProperty(True), PropertyOrder(10.0)> Public Property DropDownHeight() As Integer
    ''' <summary>
    ''' DefaultValue(11) marks 11 as the value the grid treats as unchanged.
    ''' </summary>
    <Category("列表项目"), DefaultValue(11), Description("每次最多显示的下拉项目数，超出范围的项目需要滚动才能显示，仅在单列显示的时候有效"), DisplayName("最多显示项目数"), MergableProperty(True), PropertyOrder(11.0)> Public Property MaxDropDownItems As Integer
    <Category("列表项目"), DefaultValue(True), Description("允许用户直接输入不在列表项目中的值"), DisplayName("允许直接输入"), MergableProperty(True), PropertyOrder(12.0)> Public Property AllowEditValue As Boolean
    <Category("列表项目"), DefaultValue(True), Description("复选框是否在首次单击某项时切换。"), DisplayName("自动选中"), MergableProperty(True), PropertyOrder(13.0)> Public Property CheckOnClick() As Boolean

#End Region

#Region "输入控制"

    <Category("输入控制"), DisplayName("输入掩码"), MergableProperty(True), PropertyOrder(2.0)> Public Property EditMask() As String
    <Category("输入控制"), DisplayName("格式符号"), MergableProperty(True), PropertyOrder(2.1)> Public Property FormatString() As String
    ''' <summary>
    ''' Typed as BooleanEnum, not the WinForms ImeMode enum, so the grid offers that type's values.
    ''' </summary>
    <Category("输入控制"), DefaultValue(0), DisplayName("中文输入"), MergableProperty(True), PropertyOrder(3.0)> Public Property ImeMode() As BooleanEnum
    ''' <summary>
    ''' 32767 is the largest value a signed 16-bit integer can hold.
    ''' </summary>
    <Category("输入控制"), DefaultValue(32767), DisplayName("最大长度"), Description("允许用户输入的最大字符数。"), MergableProperty(True), PropertyOrder(5.0)> Public Property MaxLength() As Integer
    <Category("输入控制"), DefaultValue(False), DisplayName("删除前空格"), MergableProperty(True), PropertyOrder(8.0)> Public Property TrimStart() As Boolean
    <Category("输入控制"), DefaultValue(True), DisplayName("删除尾空格"), MergableProperty(True), PropertyOrder(9.0)> Public Property TrimEnd() As Boolean
    <Category("输入控制"), DefaultValue(0), Description("否在字符键入时修改其大小写格式。"), DisplayName("大小写转换"), MergableProperty(True), PropertyOrder(10.0)> Public Property CharacterCasing() As System.Windows.Forms.CharacterCasing
    ''' <summary>
    ''' The value type is C1Input's InitialSelectionEnum, imported at the top of the file.
    ''' </summary>
    <Category("输入控制"), DefaultValue(0), DisplayName("初始光标位置"), MergableProperty(True), PropertyOrder(11.0)> Public Property InitialSelection() As C1.Win.C1Input.InitialSelectionEnum

#End Region

#Region "事件"

    ''' <summary>
    ''' Event properties hold script text as EventString and open CodeEditor in the grid.
    ''' </summary>
    <Category("事件"), Description("选择不同项目后执行。"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), HelpID("0937"), IsEventProperty(True), PropertyOrder(0.1)> Public Property SelectedIndexChanged() As EventString
    <Category("事件"), Description("内容改变后执行"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), HelpID("0768"), IsEventProperty(True), PropertyOrder(0.3)> Public Property TextChanged() As EventString
    ''' <summary>
    ''' The grid can assign script code and read it back through this property. The value is
    ''' kept in m_ListItemFormat.
    ''' </summary>
    <Category("事件"), Description("格式化列表项目显示值的时候执行！"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), HelpID("0938"), IsEventProperty(True), PropertyOrder(0.4)> Public Property ListItemFormat() As EventString
        Get
            Return m_ListItemFormat
        End Get
        Set(ByVal value As EventString)
            ' The setter stores whatever it is given, including Nothing, with no check.
            m_ListItemFormat = value
        End Set
    End Property

    Private m_MaxDropDownItems As Integer
    Private m_CheckOnClick As Boolean
    Private m_SelectedIndexChanged As EventString
    Private m_TextChanged As EventString
    Private m_ListItemFormat As EventString
    Private m_EventCode As EventString
    Private m_EditMask As String
    Private m_ImeMode As BooleanEnum
    Private m_TrimStart As Boolean
    Private m_TrimEnd As Boolean

#End Region

End Class
