' Declares a table grid's design-time settings as public properties. Each one carries attributes
' that give a property grid a display name, a category, a description, and sometimes a type
' converter or pop-up editor. Every property except AfterScroll is auto-implemented, so reading it
' returns exactly what was last assigned, and no setter checks, clamps or reacts to a value. The
' properties are either plain settings (data source, SQL, layout, appearance, printing) or
' EventString script hooks opened with CodeEditor; none depends on another, so they can be
' assigned in any order. Option Compare Text makes any string comparison written in this file
' case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Drawing.Design
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization

''' <summary>
''' Apart from AfterScroll, this class holds only auto-implemented properties. Assigning a value
''' here therefore runs no code of this class and raises no change notification of its own.
''' </summary>
<CodeCategory("Table")> _
Public Class TableGridProperty
Inherits PropertyBase

    Private _Table As GridContext
    Private _Name As String

    Private _Enabled As Boolean
    Private _Active As Boolean

    Private _AutoShowEdit As Boolean
    Private _LeftCol As Integer
    Private _TopRow As Integer
    Private _AutoSort As Boolean

    Private _ReadOnly As Boolean

    Private _Type As TableTypeEnum
    Private _ConnectionName As String
    Private _SelectSql As String

    Private _CheckBoxVisible As Boolean

    Private _ShowRowHeader As Boolean
    Private _ShowColHeader As Boolean
    Private _ShowFocusFrame As Boolean
    Private _GridLines As GridLineDirectionEnum
    Private _LineColor As Color
    Private _DefaultRowColor As Color
    Private _AlterRowColor As Color
    Private _AlterRowColorOn As Boolean

    Private _eventScript01 As EventString
    Private _eventScript02 As EventString
    Private _eventScript03 As EventString
    Private _eventScript04 As EventString
    Private _eventScript05 As EventString
    Private _eventScript06 As EventString
    Private _eventScript07 As EventString
    Private _eventScript08 As EventString
    Private _eventScript09 As EventString
    Private _eventScript10 As EventString
    Private _eventScript11 As EventString
    Private _eventScript12 As EventString
    Private _eventScript13 As EventString
    Private _eventScript14 As EventString
    Private _eventScript15 As EventString
    Private _eventScript16 As EventString
    Private _eventScript17 As EventString
    Private _eventScript18 As EventString
    Private _eventScript19 As EventString
    Private _eventScript20 As EventString
    Private _eventScript21 As EventString
    Private _eventScript22 As EventString
    Private _eventScript23 As EventString
    Private _eventScript24 As EventString
    Private _eventScript25 As EventString
    Private _eventScript26 As EventString
    Private _eventScript27 As EventString
    Private _eventScript28 As EventString
    Private _eventScript29 As EventString
    Private _eventScript30 As EventString
    Private _eventScript31 As EventString
    Private _eventScript32 As EventString
    Private _eventScript33 As EventString
    Private _eventScript34 As EventString
    Private _eventScript35 As EventString
    Private _eventScript36 As EventString
    Private _eventScript37 As EventString
    Private _eventScript38 As EventString
    Private _eventScript39 As EventString
    Private _eventScript40 As EventString
    Private _eventScript41 As EventString
    Private _eventScript42 As EventString
    Private _eventScript43 As EventString
    Private _eventScript44 As EventString
    Private _eventScript45 As EventString
    Private _eventScript46 As EventString
    Private _eventScript47 As EventString
    Private _eventScript48 As EventString
    Private _eventScript49 As EventString
    ''' <summary>
    ''' Storage for AfterScroll's explicit accessors, which makes AfterScroll the one property in
    ''' the class that does not use auto-implemented storage.
    ''' </summary>
    Private _afterScrollCode As EventString
    Private _eventScript50 As EventString
    Private _eventScript51 As EventString
    Private _eventScript52 As EventString
    Private _eventScript53 As EventString

    Private _Caption As String
    Private _SetCurRowColor As Boolean

#Region "属性"

#Region "基本"

    ''' <summary>
    ''' MergableProperty(False) hides this entry when several objects are selected together, so one
    ''' edit cannot give many controls the same tab order. The grid groups it under 行为 even though
    ''' it sits in the 基本 region, because grouping follows Category and not #Region.
    ''' </summary>
    <DisplayName("Tab键顺序")> _
    <Category("行为")> _
    <Description("确定用户按Tab键时，该控件获得焦点的顺序。")> _
    <MergableProperty(False)> _
    <PropertyOrder(3)> _
    Public Property TabIndex() As Integer

    ''' <summary>
    ''' DefaultValue only tells the property grid and the standard designer serializer which value
    ''' counts as default (shown unbolded, restored by Reset, not written out). It does not assign
    ''' Normal to the property itself.
    ''' </summary>
    <DisplayName("类型")> _
    <Category("基本")> _
    <DefaultValue(TableTypeEnum.Normal)> _
    <PropertyOrder(1.9)> _
    Public Property TableType() As TableTypeEnum

    ''' <summary>
    ''' The TypeConverter hands string conversion, and any drop-down list of standard values, to
    ''' RelationTablePropertyEditor. What is stored is still the plain String, and code may assign
    ''' any text or Nothing.
    ''' </summary>
    <TypeConverterAttribute(GetType(RelationTablePropertyEditor))> _
  <Category("基本")> _
    <PropertyOrder(2)> _
    <DisplayName("绑定表")> _
    Public Property RelationTable() As String

    ''' <summary>
    ''' ConnectionSelector shapes what the grid offers for this field, as
    ''' RelationTablePropertyEditor does for RelationTable. The stored value is an unchecked String.
    ''' </summary>
    <TypeConverterAttribute(GetType(ConnectionSelector))> _
    <PropertyOrder(2.1)> _
    <Category("基本")> _
    <DisplayName("数据源")> _
    Public Property Connection() As String

    ''' <summary>
    ''' TextEditor is registered as the UITypeEditor, so the grid offers a button that opens it
    ''' instead of only the single-line box. The SQL text is stored without being parsed or run
    ''' here.
    ''' </summary>
    <PropertyOrder(2.2)> _
    <Category("基本")> _
    <EditorAttribute(GetType(TextEditor), GetType(UITypeEditor))> _
    <DisplayName("Select语句")> _
    Public Property SelectString() As String

    ''' <summary>
    ''' DefaultValue(False) equals Boolean's initial value, so an untouched instance already counts
    ''' as default for the grid and serializer.
    ''' </summary>
    <DisplayName("作为副本")> _
    <DefaultValue(False)> _
    <Category("基本")> _
    <PropertyOrder(2.3)> _
    Public Property IsCopy() As Boolean

    ''' <summary>
    ''' No DefaultValue is declared here, so the attribute-based default handling that applies to
    ''' IsCopy has no value to compare against for this property.
    ''' </summary>
    <Category("基本")> _
    <PropertyOrder(2.4)> _
    <DisplayName("允许编辑")> _
 Public Property AllowEdit() As Boolean

#End Region

#Region "行为"

    ''' <summary>
    ''' The description says this enables sorting by clicking a column header. The flag is only
    ''' stored here; sorting scripts live in BeforeSort and AfterSort below.
    ''' </summary>
    <DisplayName("允许单击排序")> _
    <PropertyOrder(2.5)> _
    <Category("行为")> _
    <Description("是否启动单击列标题自动排序的功能")> _
    Public Property AllowClickSort() As Boolean

#End Region

#Region "外观"

    ''' <summary>
    ''' Per the description, the text alternates column name and width separated by "|". For
    ''' example, 日期|90|产品|120 asks for two columns, 90 and 120 wide. The whole string is stored
    ''' unparsed, so a malformed list only shows up in whatever reads it. The grid groups it under
    ''' 基本 despite the region.
    ''' </summary>
    <DisplayName("显示列")> _
    <Category("基本")> _
    <EditorAttribute(GetType(TableColumnSelecter), GetType(UITypeEditor))> _
    <PropertyOrder(5)> _
    <Description("批量设置要显示的列及其列宽，例如：日期|90|产品|120|客户|120|数量|60。")> _
    <MergableProperty(False)> _
    Public Property ColumnList() As String

    ''' <summary>
    ''' The (Type, String) form of DefaultValue converts "宋体,9" with the Font type converter into a
    ''' 9-point font of that family. Only a Font equal to that one counts as default. Overridable
    ''' lets a derived class replace both accessors.
    ''' </summary>
    <DisplayName("字体")> _
    <Category("外观")> _
    <MergableProperty(True)> _
    <DefaultValue(GetType(Font), "宋体,9")> _
    <PropertyOrder(1)> _
    Public Overridable Property Font() As Font

    ''' <summary>
    ''' Plain Boolean switch; like the other appearance flags it has no DefaultValue, so only its
    ''' stored value matters.
    ''' </summary>
    <Category("外观")> _
    <DisplayName("显示行号列")> _
    <PropertyOrder(2)> _
    Public Property RowHeaderVisible() As Boolean

    ''' <summary>
    ''' Related to the G.复选 scripts BeforeCheckRow and AfterCheckRow, which by their descriptions
    ''' run when a row's check box changes.
    ''' </summary>
    <DisplayName("显示复选框")> _
    <Category("外观")> _
    <PropertyOrder(3)> _
    Public Property ShowCheckBox() As Boolean

    ''' <summary>
    ''' GridLineDirectionEnum.None is declared as the default; as with TableType, the attribute does
    ''' not set it.
    ''' </summary>
    <DefaultValue(GridLineDirectionEnum.None)> _
    <Category("外观")> _
    <PropertyOrder(4)> _
    <DisplayName("网格线")> _
    Public Property GridLineDirection() As GridLineDirectionEnum

    ''' <summary>
    ''' Color is a structure, so until assigned this holds Color.Empty rather than any visible
    ''' colour.
    ''' </summary>
    <DisplayName("网格线颜色")> _
    <Category("外观")> _
    <PropertyOrder(5)> _
    Public Property GridColor() As Color

    ''' <summary>
    ''' CurrentRowBackColor and CurrentRowForeColor are described as list-mode colours, so they pair
    ''' with this flag.
    ''' </summary>
    <DisplayName("整行突出")> _
    <Description("是否突出显示选定行")> _
    <PropertyOrder(5.1)> _
     <Category("外观")> _
    Public Property ListMode() As Boolean

    ''' <summary>
    ''' Fractional orders such as 5.1 and 5.11 appear here between whole-number entries.
    ''' </summary>
    <Category("外观")> _
    <DisplayName("显示焦点框")> _
    <Description("是否显示焦点框")> _
   <PropertyOrder(5.11)> _
    Public Property FocusRect() As Boolean

    ''' <summary>
    ''' Like GridColor, this starts as Color.Empty until assigned; the two selected-row colours are
    ''' stored independently of ListMode.
    ''' </summary>
    <Category("外观")> _
    <DisplayName("选定行背景颜色")> _
    <Description("列表模式下的选定行背景颜色。")> _
    <PropertyOrder(6)> _
    Public Property CurrentRowBackColor() As Color

    <DisplayName("选定行字体颜色")> _
    <Description("列表模式下的选定行字体颜色。")> _
    <PropertyOrder(7)> _
    <Category("外观")> _
    Public Property CurrentRowForeColor() As Color

#End Region

#Region "位置"

    ''' <summary>
    ''' Declared in the 位置 region but grouped under 行为. DefaultValue(True) names the default value
    ''' without assigning it.
    ''' </summary>
    <DisplayName("可见")> _
    <Category("行为")> _
    <MergableProperty(True)> _
    <DefaultValue(True)> _
    <PropertyOrder(2)> _
    Public Property Visible() As Boolean

    ''' <summary>
    ''' Left, Top, Width and Height are plain Integers stored exactly as assigned, negative numbers
    ''' included.
    ''' </summary>
    <DisplayName("左")> _
    <Category("位置")> _
    <MergableProperty(True)> _
    <PropertyOrder(1)> _
    Public Property Left() As Integer

    <DisplayName("上")> _
    <MergableProperty(True)> _
    <Category("位置")> _
    <PropertyOrder(2)> _
    Public Property Top() As Integer

    <DisplayName("宽")> _
    <MergableProperty(True)> _
    <PropertyOrder(3)> _
    <Category("位置")> _
    Public Property Width() As Integer

    <DisplayName("高")> _
    <MergableProperty(True)> _
    <PropertyOrder(4)> _
    <Category("位置")> _
    Public Property Height() As Integer

    ''' <summary>
    ''' Top Or Left combines two AnchorStyles flags into one value, so only exactly Top plus Left
    ''' counts as default. Top alone, or Top, Left and Right, does not.
    ''' </summary>
    <DisplayName("锚定")> _
    <DefaultValue(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)> _
    <MergableProperty(True)> _
    <PropertyOrder(5)> _
    <Category("位置")> _
   <Description("在调整容器大小时，使控件的指定边缘和容器边缘的距离保持不变。")> _
    Public Property Anchor() As System.Windows.Forms.AnchorStyles

    ''' <summary>
    ''' Dock and Anchor are stored separately; setting one leaves the other unchanged here.
    ''' </summary>
    <DisplayName("停靠")> _
    <DefaultValue(System.Windows.Forms.DockStyle.None)> _
    <MergableProperty(True)> _
    <PropertyOrder(5.1)> _
    <Category("位置")> _
    <Description("停靠到容器的指定边框。")> _
    Public Property Dock() As System.Windows.Forms.DockStyle

#End Region

#Region "输出"

    ''' <summary>
    ''' Printable and NewPage declare the defaults True and False, and the attribute assigns
    ''' neither.
    ''' </summary>
    <Description("打印窗口时是否打印此控件。")> _
    <PropertyOrder(10)> _
    <DefaultValue(True)> _
    <DisplayName("允许打印")> _
    <Category("输出")> _
    <MergableProperty(True)> _
    Public Property Printable() As Boolean

    <Category("输出")> _
    <MergableProperty(True)> _
    <PropertyOrder(10.1)> _
    <Description("打印时是否从此控件开始另起一页。")> _
    <DefaultValue(False)> _
    <DisplayName("另起一页")> _
    Public Property NewPage() As Boolean

    ''' <summary>
    ''' DefaultValue(0) equals Integer's initial value, so an unset count is already the default.
    ''' </summary>
    <DisplayName("最少行数")> _
     <MergableProperty(True)> _
    <DefaultValue(0)> _
     <PropertyOrder(12)> _
     <Description("设置最少行数，不够自动补空行。")> _
    <Category("输出")> _
   Public Property MinRows() As Integer

    ''' <summary>
    ''' The description gives 0 as "no per-page limit". Any Integer, negative ones included, is
    ''' stored as given, and its meaning rests with the printing code.
    ''' </summary>
    <DefaultValue(0)> _
    <PropertyOrder(12.1)> _
     <MergableProperty(True)> _
    <DisplayName("最大行数")> _
    <Category("输出")> _
    <Description("设置每页最大打印行数，如果设为0，则不限制。")> _
    Public Property MaxRows() As Integer

    ''' <summary>
    ''' Grouped with the other printing options in 输出; without DefaultValue it has no declared
    ''' default.
    ''' </summary>
    <MergableProperty(True)> _
    <DisplayName("打印行号")> _
    <PropertyOrder(13)> _
    <Category("输出")> _
    Public Property PrintRowNumber() As Boolean

#End Region

#Region "编辑"

    ''' <summary>
    ''' Every event property from here down follows one pattern: an EventString value, CodeEditor as
    ''' the grid editor, IsEventProperty(True), a HelpID string and a lettered category. The letters
    ''' A. to O. fix the relative order of these categories under the grid's alphabetical category
    ''' sort.
    ''' </summary>
    <HelpID("0605")> _
    <PropertyOrder(1)> _
    <Category("A.编辑")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <Description("进入单元格，准备编辑的时候执行。")> _
    Public Property PrepareEdit() As EventString

    ''' <summary>
    ''' Per the descriptions, the edit sequence is PrepareEdit on entering a cell, StartEdit on a
    ''' real edit action, then SetupEditor, ValidateEdit and AfterEdit. PropertyOrder runs 1, 2,
    ''' 2.1, 3, 4 in the same order.
    ''' </summary>
    <HelpID("0615")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <PropertyOrder(2)> _
    <Category("A.编辑")> _
    <Description("真正有了编辑单元格动作的时候执行，例如用户通过键盘输入内容，或者用鼠标单击了下拉按钮。")> _
    Public Property StartEdit() As EventString

    ''' <summary>
    ''' Browsable(False) hides this entry from the property grid, even though it has an editor and
    ''' category like its neighbours. Code can still read and assign it.
    ''' </summary>
    <Browsable(False)> _
    <Description("单元格真正进入编辑状态之前执行，此时编辑框(Editor)已经初始化，可以设置其属性。")> _
    <Category("A.编辑")> _
    <PropertyOrder(2.1)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    Public Property SetupEditor() As EventString

    ''' <summary>
    ''' Described as running before editing ends so input can be checked; AfterEdit is the matching
    ''' hook after it ends.
    ''' </summary>
    <PropertyOrder(3)> _
    <Category("A.编辑")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0617")> _
    <IsEventProperty(True)> _
    <Description("结束编辑单元格前执行，通常用于验证输入的内容。")> _
   Public Property ValidateEdit() As EventString

    <PropertyOrder(4)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0616")> _
    <Category("A.编辑")> _
    <IsEventProperty(True)> _
    <Description("结束编辑单元格后执行，通常用于执行一些特定的操作和计算。")> _
   Public Property AfterEdit() As EventString

    ''' <summary>
    ''' ChangeEdit, KeyPressEdit, KeyDownEdit and KeyUpEdit apply while the editor is open. KeyDown
    ''' and KeyUp under M. cover keys outside edit mode.
    ''' </summary>
    <PropertyOrder(4.1)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0619")> _
    <Category("A.编辑")> _
    <IsEventProperty(True)> _
    <Description("编辑框中内容发生变化时执行。")> _
    Public Property ChangeEdit() As EventString

    <PropertyOrder(4.2)> _
    <Category("A.编辑")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0620")> _
    <IsEventProperty(True)> _
    <Description("在编辑框(Editor)输入一字符键时执行。")> _
    Public Property KeyPressEdit() As EventString

    <PropertyOrder(4.3)> _
    <Category("A.编辑")> _
    <HelpID("0622")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <Description("在编辑状态时，按下一按键时执行。")> _
    Public Property KeyDownEdit() As EventString

    <IsEventProperty(True)> _
    <PropertyOrder(4.4)> _
    <Category("A.编辑")> _
    <HelpID("0623")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
   <Description("在编辑状态时，松开一按键时执行。")> _
    Public Property KeyUpEdit() As EventString

    ''' <summary>
    ''' Last entry of A.编辑, at PropertyOrder 4.5.
    ''' </summary>
    <PropertyOrder(4.5)> _
    <IsEventProperty(True)> _
    <Description("单击单元格按钮后执行。")> _
    <Category("A.编辑")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0642")> _
    Public Property CellButtonClick() As EventString

#End Region

#Region "数据"

    ''' <summary>
    ''' DisplayName here equals the identifier. Properties with no DisplayName attribute, such as
    ''' BeforeSaveDataRow, show their property name in the grid anyway.
    ''' </summary>
    <IsEventProperty(True)> _
    <DisplayName("DataColChanging")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("B.数据")> _
    <HelpID("0624")> _
    <Description("某一列的内容变化前执行，通常用户验证该列内容。")> _
    <PropertyOrder(5)> _
    Public Property DataColChanging() As EventString

    <DisplayName("DataColChanged")> _
    <PropertyOrder(6)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <HelpID("0625")> _
    <Category("B.数据")> _
    <Description("某一列的内容变化后执行，通常用于执行一些特定的操作和计算。")> _
    Public Property DataColChanged() As EventString

    ''' <summary>
    ''' Described as the place for validation just before a row is saved.
    ''' </summary>
    <PropertyOrder(6.1)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <HelpID("0628")> _
    <Category("B.数据")> _
    <Description("保存某一行之前执行，通常用于对数据进行保存前的验证！。")> _
    Public Property BeforeSaveDataRow() As EventString

#End Region

#Region "增加行"

    ''' <summary>
    ''' The add-row trio is ordered 8.1, 9, 10. Per the descriptions, the row is still detached from
    ''' the DataTable during DataRowAdding and is in it by DataRowAdded.
    ''' </summary>
    <PropertyOrder(8.1)> _
    <Category("C.增加行")> _
    <Description("增加行之前执行。")> _
    <IsEventProperty(True)> _
    <HelpID("0629")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeAddDataRow() As EventString

    <PropertyOrder(9)> _
    <Description("增加一行时执行，此时DataRow还处于孤立状态，并未真正增加到DataTable中。")> _
   <Category("C.增加行")> _
   <HelpID("0630")> _
   <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
   <IsEventProperty(True)> _
   Public Property DataRowAdding() As EventString

    <IsEventProperty(True)> _
    <PropertyOrder(10)> _
    <Description("增加一行后执行，此时DataRow已经真正增加到DataTable中。")> _
   <Category("C.增加行")> _
   <HelpID("0631")> _
  <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DataRowAdded() As EventString

#End Region

#Region "删除行"

    ''' <summary>
    ''' The delete-row trio mirrors the add-row trio: before, during and after removal, ordered
    ''' 10.1, 11, 12.
    ''' </summary>
    <PropertyOrder(10.1)> _
   <Category("D.删除行")> _
    <Description("删除行之前执行。")> _
   <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
 <IsEventProperty(True)> _
 <HelpID("0632")> _
    Public Property BeforeDeleteDataRow() As EventString

    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0633")> _
   <Description("删除某一行时执行。")> _
    <PropertyOrder(11)> _
   <Category("D.删除行")> _
    <IsEventProperty(True)> _
    Public Property DataRowDeleting() As EventString

    <PropertyOrder(12)> _
    <IsEventProperty(True)> _
    <HelpID("0634")> _
  <Description("删除某一行之后执行。")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("D.删除行")> _
    Public Property DataRowDeleted() As EventString

#End Region

#Region "锁定行"

    ''' <summary>
    ''' Before-and-after pair for a change in a row's lock state. DataRowLockedChanged shares
    ''' PropertyOrder 14 with CurrentChanged in another category.
    ''' </summary>
    <PropertyOrder(13)> _
    <HelpID("0635")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
   <Description("行的锁定状态发生变化之前执行。")> _
   <Category("E.锁定行")> _
   <IsEventProperty(True)> _
    Public Property DataRowLockedChanging() As EventString

    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <Description("行的锁定状态发生变化之后执行。")> _
    <PropertyOrder(14)> _
    <Category("E.锁定行")> _
   <HelpID("0636")> _
  Public Property DataRowLockedChanged() As EventString

#End Region

#Region "选择"

    ''' <summary>
    ''' CurrentChanged follows a change of the Current record, while PositionChanged follows a
    ''' change of Position; the descriptions treat them as separate triggers.
    ''' </summary>
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Description("选择不同记录后执行，也就是Current属性发生变化后执行。")> _
   <Category("F.选择")> _
   <HelpID("0641")> _
    <IsEventProperty(True)> _
    <PropertyOrder(14)> _
    Public Property CurrentChanged() As EventString

    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
 <Description("选择不同行后执行，也就是Position属性发生变化后执行")> _
  <Category("F.选择")> _
   <HelpID("0640")> _
  <IsEventProperty(True)> _
  <PropertyOrder(15)> _
    Public Property PositionChanged() As EventString

    ''' <summary>
    ''' BeforeSelChange and AfterSelChange track RowSel and ColSel. The SelRange pair below tracks
    ''' TopRow, LeftCol, BottomRow and RightCol.
    ''' </summary>
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <Description("选择不同的单元格前执行，也就是表的RowSel、ColSel属性发生变化前执行。")> _
   <HelpID("0644")> _
   <PropertyOrder(16)> _
  <Category("F.选择")> _
    Public Property BeforeSelChange() As EventString

    <PropertyOrder(16.1)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
   <IsEventProperty(True)> _
   <Description("选择不同的单元格后执行，也就是表的RowSel、ColSel属性发生变化后执行。")> _
  <Category("F.选择")> _
  <HelpID("0645")> _
    Public Property AfterSelChange() As EventString

    <PropertyOrder(17)> _
   <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
   <IsEventProperty(True)> _
   <HelpID("0646")> _
    <Category("F.选择")> _
   <Description("选择不同的区域前执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化前执行。")> _
    Public Property BeforeSelRangeChange() As EventString

    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("0647")> _
    <PropertyOrder(17.1)> _
   <Category("F.选择")> _
    <IsEventProperty(True)> _
    <Description("选择不同的区域后执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化后执行。")> _
    Public Property AfterSelRangeChange() As EventString

#End Region

#Region "复选"

    ''' <summary>
    ''' BeforeCheckRow passes PropertyOrder 19, the same number as BeforeDragColumn in H.调整.
    ''' </summary>
    <PropertyOrder(19)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("G.复选")> _
   <IsEventProperty(True)> _
   <HelpID("1639")> _
    <Description("修改行复选框状态前执行。")> _
    Public Property BeforeCheckRow() As EventString

    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("G.复选")> _
    <IsEventProperty(True)> _
    <PropertyOrder(19.1)> _
    <Description("修改行复选框状态后执行。")> _
    <HelpID("1640")> _
    Public Property AfterCheckRow() As EventString
#End Region

#Region "调整"

    ''' <summary>
    ''' Declared before BeforeMoveRow, but its order 18 is higher than BeforeMoveRow's 17.9, so
    ''' declaration order and the order numbers disagree here.
    ''' </summary>
    <IsEventProperty(True)> _
    <PropertyOrder(18)> _
    <Description("移动行后执行。")> _
   <HelpID("1847")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("H.调整")> _
    Public Property AfterMoveRow() As EventString

    <Description("移动行前执行。")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(17.9)> _
    <HelpID("2271")> _
    <IsEventProperty(True)> _
    <Category("H.调整")> _
    Public Property BeforeMoveRow() As EventString

    ''' <summary>
    ''' The H.调整 before/after pairs continue with column drag (19, 20), freeze (21, 22), column
    ''' width (23, 24) and row height (25, 26).
    ''' </summary>
    <Description("拖动列之前发生。")> _
   <Category("H.调整")> _
   <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
   <HelpID("0648")> _
   <PropertyOrder(19)> _
  <IsEventProperty(True)> _
    Public Property BeforeDragColumn() As EventString

    <PropertyOrder(20)> _
    <Description("拖动列之后发生。")> _
   <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
   <Category("H.调整")> _
   <IsEventProperty(True)> _
   <HelpID("0649")> _
    Public Property AfterDragColumn() As EventString

    <HelpID("0650")> _
   <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
   <PropertyOrder(21)> _
    <Category("H.调整")> _
    <IsEventProperty(True)> _
    <Description("调整冻结区之前发生。")> _
    Public Property BeforeFreezeColumn() As EventString

    <HelpID("0651")> _
    <PropertyOrder(22)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Description("调整冻结区之后发生。")> _
    <IsEventProperty(True)> _
    <Category("H.调整")> _
    Public Property AfterFreezeColumn() As EventString

    <HelpID("0652")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("H.调整")> _
    <PropertyOrder(23)> _
    <IsEventProperty(True)> _
    <Description("调整列宽之前发生。")> _
    Public Property BeforeResizeColumn() As EventString

    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(24)> _
    <Description("调整列宽之后发生。")> _
   <IsEventProperty(True)> _
    <HelpID("0653")> _
   <Category("H.调整")> _
    Public Property AfterResizeColumn() As EventString

    <PropertyOrder(25)> _
    <IsEventProperty(True)> _
    <Description("调整行高之前发生。")> _
   <Category("H.调整")> _
   <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
 <HelpID("0654")> _
    Public Property BeforeResizeRow() As EventString

    <HelpID("0655")> _
    <Description("调整行高之后发生。")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(26)> _
   <Category("H.调整")> _
   <IsEventProperty(True)> _
   Public Property AfterResizeRow() As EventString

#End Region

#Region "绘制"

    ''' <summary>
    ''' The description warns that this runs for every cell drawn, so its script must be short.
    ''' Nothing in this class limits or times the script.
    ''' </summary>
    <PropertyOrder(28)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
 <IsEventProperty(True)> _
    <HelpID("0656")> _
   <Category("I.绘制")> _
   <Description("绘制某一单元格的时候执行，该事件执行非常频繁，对性能影响极大，代码必需简洁高效,不能有耗时的计算和操作。")> _
    Public Property DrawCell() As EventString

    ''' <summary>
    ''' Runs per row before drawing and is described as the place to set row height dynamically.
    ''' </summary>
    <PropertyOrder(28.1)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <Category("I.绘制")> _
    <Description("绘制某一行之前执行，通常用于动态设置行高。")> _
    <HelpID("1952")> _
    Public Property BeforeDrawRow() As EventString

#End Region

#Region "加载"

    ''' <summary>
    ''' The load, filter and sort pairs below each bracket one operation, with orders 29 and 30, 31
    ''' and 32, 33 and 34.
    ''' </summary>
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <Category("J.加载")> _
    <Description("重新加载数据之前执行。")> _
    <PropertyOrder(29)> _
  <HelpID("2057")> _
    Public Property BeforeLoad() As EventString

    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <Description("重新加载数据之后执行。")> _
    <PropertyOrder(30)> _
  <Category("J.加载")> _
  <HelpID("2058")> _
    Public Property AfterLoad() As EventString

#End Region

#Region "筛选"

    <PropertyOrder(31)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <Description("筛选数据之前执行。")> _
    <HelpID("2059")> _
   <Category("K.筛选")> _
    Public Property BeforeFilter() As EventString

    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(32)> _
    <IsEventProperty(True)> _
    <Description("筛选数据之后执行。")> _
    <HelpID("2060")> _
    <Category("K.筛选")> _
    Public Property AfterFilter() As EventString

#End Region

#Region "排序"

    ''' <summary>
    ''' Unlike AllowClickSort, which is a stored flag, BeforeSort and AfterSort hold script text.
    ''' </summary>
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <IsEventProperty(True)> _
    <PropertyOrder(33)> _
    <Category("L.排序")> _
    <HelpID("2061")> _
    <Description("数据排序之前执行。")> _
    Public Property BeforeSort() As EventString

    <IsEventProperty(True)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(34)> _
    <Description("数据排序之后执行。")> _
    <Category("L.排序")> _
    <HelpID("2062")> _
    Public Property AfterSort() As EventString

#End Region

#Region "鼠标与键盘"

    ''' <summary>
    ''' DoubleClick and Click both pass PropertyOrder 37, and MouseEnterCell and MouseLeaveCell both
    ''' pass 37.5.
    ''' </summary>
    <HelpID("1499")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("M.鼠标与键盘")> _
    <PropertyOrder(37)> _
    <Description("双击单元格后执行。")> _
   <IsEventProperty(True)> _
    Public Property DoubleClick() As EventString

    <IsEventProperty(True)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(37)> _
    <Description("单击单元格后执行。")> _
   <HelpID("2386")> _
   <Category("M.鼠标与键盘")> _
    Public Property Click() As EventString

    <Description("鼠标进入某个单元格的时候执行。")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <PropertyOrder(37.5)> _
    <HelpID("2678")> _
   <Category("M.鼠标与键盘")> _
   <IsEventProperty(True)> _
    Public Property MouseEnterCell() As EventString

    <PropertyOrder(37.5)> _
    <HelpID("2679")> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
     <Description("鼠标离开某个单元格的时候执行。")> _
    <Category("M.鼠标与键盘")> _
    <IsEventProperty(True)> _
     Public Property MouseLeaveCell() As EventString

    ''' <summary>
    ''' Key hooks for outside edit mode. KeyDownEdit and KeyUpEdit in A.编辑 handle the same keys
    ''' while a cell editor is open.
    ''' </summary>
    <PropertyOrder(38)> _
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("M.鼠标与键盘")> _
    <IsEventProperty(True)> _
    <HelpID("1642")> _
    <Description("压下按键时执行")> _
    Public Property KeyDown() As EventString

    <IsEventProperty(True)> _
  <PropertyOrder(39)> _
     <Category("M.鼠标与键盘")> _
     <HelpID("1643")> _
   <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
     <Description("松开按键执行")> _
    Public Property KeyUp() As EventString

#End Region

#Region "附件"

    ''' <summary>
    ''' Declaration order differs from the order numbers here: BeforeAddFile is declared third but
    ''' passes 35, ahead of this entry's 35.1.
    ''' </summary>
    <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpID("2210")> _
    <Category("N.附件")> _
    <IsEventProperty(True)> _
    <PropertyOrder(35.1)> _
    <Description("向图片列或文件列添加文件的时候执行。")> _
    Public Property BeforeAttachFile() As EventString

    <PropertyOrder(35.2)> _
  <HelpID("2637")> _
  <IsEventProperty(True)> _
     <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("N.附件")> _
     <Description("打开附件文件或者图片的时候执行")> _
    Public Property BeforeOpenFile() As EventString

    <PropertyOrder(35)> _
  <HelpID("2638")> _
  <IsEventProperty(True)> _
   <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
  <Category("N.附件")> _
  <Description("添加附件文件或者图片的时候执行")> _
   Public Property BeforeAddFile() As EventString

    <HelpID("2716")> _
     <Category("N.附件")> _
   <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
  <PropertyOrder(35.3)> _
  <IsEventProperty(True)> _
  <Description("删除附件文件或图片的时候执行")> _
    Public Property BeforeDeleteFile() As EventString

#End Region

#Region "杂项"

    ''' <summary>
    ''' Per its description, a script here can suppress the shortcut menu or swap it for another
    ''' before it is shown.
    ''' </summary>
    <Description("显示快捷菜单之前执行，可以在此禁止显示快捷菜单，或更改要显示的快捷菜单。")> _
   <PropertyOrder(36)> _
  <Category("O.杂项")> _
  <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
   <HelpID("0662")> _
    <IsEventProperty(True)> _
    Public Property BeforeShowContextMenu() As EventString
#End Region

    ''' <summary>
    ''' AfterScroll sits outside the 杂项 region yet shares its O.杂项 category. It is the only property
    ''' here written with explicit Get and Set accessors.
    ''' </summary>
    <HelpID("2357")> _
  <IsEventProperty(True)> _
  <PropertyOrder(40)> _
    <Category("O.杂项")> _
  <EditorAttribute(GetType(CodeEditor), GetType(UITypeEditor))> _
  <Description("滚动表格后执行")> _
    Public Property AfterScroll() As EventString
        Get
            ' Returns whatever the setter last stored, or the field's initial value if the setter
            ' has never run.
            Return _afterScrollCode
        End Get
        Set(ByVal value As EventString)
            ' This property's getter and setter are the only members that touch _afterScrollCode.
            ' The value is stored as given, including Nothing.
            _afterScrollCode = value
        End Set
    End Property

#End Region

End Class
