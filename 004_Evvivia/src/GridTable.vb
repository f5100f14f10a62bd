' Holds one grid table's designer settings as properties for a property grid. EventString script
' slots cover editing, data changes, adding, deleting and locking rows, selection, layout,
' drawing, loading, filtering, sorting, mouse and keyboard input, attachments and other table
' events, and Boolean switches control mouse and edit operations. The attributes on these
' properties, not code, decide how the grid groups, labels and edits them. The shared constructor
' runs once per application domain and sets the shared Connected flag from the global settings
' table. Option Compare Text makes the = string comparison in that constructor case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Design

''' <summary>
''' Most public properties below carry the same attribute set. Category strings start with a letter
''' prefix such as "A." or "B.", so the property grid's alphabetical category sort puts A.编辑 before
''' B.数据. EventString properties use Editor(CodeEditor, UITypeEditor), so the grid opens CodeEditor
''' to edit their value. DisplayName replaces the shown label, so AllowDragColumn appears as 允许拖动列.
''' DefaultValue only tells the grid and serializers which value counts as the default; it does not
''' assign it, and a new Boolean auto-property starts at False.
''' </summary>
<CodeCategoryAttribute("Table")> _
Friend Class GridTable
    ''' <summary>
    ''' Friend, so any code in this assembly can read or replace it. It starts as Nothing. Because
    ''' it is a field and not a property, the property grid never lists it.
    ''' </summary>
    Friend DataTable As DataTable
    ''' <summary>
    ''' Sixty private EventString fields, eventCode01 through eventCode60. Each starts as Nothing.
    ''' They are reachable only inside GridTable, and as fields they stay out of the property grid,
    ''' unlike the EventString properties below.
    ''' </summary>
    Private eventCode01 As EventString
    Private eventCode02 As EventString
    Private eventCode03 As EventString
    Private eventCode04 As EventString
    Private eventCode05 As EventString
    Private eventCode06 As EventString
    Private eventCode07 As EventString
    Private eventCode08 As EventString
    Private eventCode09 As EventString
    Private eventCode10 As EventString
    Private eventCode11 As EventString
    Private eventCode12 As EventString
    Private eventCode13 As EventString
    Private eventCode14 As EventString
    Private eventCode15 As EventString
    Private eventCode16 As EventString
    Private eventCode17 As EventString
    Private eventCode18 As EventString
    Private eventCode19 As EventString
    Private eventCode20 As EventString
    Private eventCode21 As EventString
    Private eventCode22 As EventString
    Private eventCode23 As EventString
    Private eventCode24 As EventString
    Private eventCode25 As EventString
    Private eventCode26 As EventString
    Private eventCode27 As EventString
    Private eventCode28 As EventString
    Private eventCode29 As EventString
    Private eventCode30 As EventString
    Private eventCode31 As EventString
    Private eventCode32 As EventString
    Private eventCode33 As EventString
    Private eventCode34 As EventString
    Private eventCode35 As EventString
    Private eventCode36 As EventString
    Private eventCode37 As EventString
    Private eventCode38 As EventString
    Private eventCode39 As EventString
    Private eventCode40 As EventString
    Private eventCode41 As EventString
    Private eventCode42 As EventString
    Private eventCode43 As EventString
    Private eventCode44 As EventString
    Private eventCode45 As EventString
    Private eventCode46 As EventString
    Private eventCode47 As EventString
    Private eventCode48 As EventString
    Private eventCode49 As EventString
    Private eventCode50 As EventString
    Private eventCode51 As EventString
    Private eventCode52 As EventString
    Private eventCode53 As EventString
    Private eventCode54 As EventString
    Private eventCode55 As EventString
    Private eventCode56 As EventString
    Private eventCode57 As EventString
    Private eventCode58 As EventString
    Private eventCode59 As EventString
    Private eventCode60 As EventString
    ''' <summary>
    ''' Two private Int32 fields that start at zero and, as fields, are not shown in the property
    ''' grid.
    ''' </summary>
    Private stateValue1 As Int32
    Private stateValue2 As Int32

    ''' <summary>
    ''' Browsable(False) hides Caption from the property grid only. It stays a public read-write
    ''' property that code can set and read.
    ''' </summary>
    <Browsable(False)> _
    Public Property Caption As String

    ''' <summary>
    ''' Also hidden from the grid but publicly settable. The shared constructor does not read it;
    ''' the Connected check compares against the settings table row instead.
    ''' </summary>
    <Browsable(False)> _
    Public Property AsmCrcString As String

    ''' <summary>
    ''' 进入单元格，准备编辑的时候执行。
    ''' </summary>
    <HelpID("0605")> _
    <PropertyOrder(1)> _
    <Description("进入单元格，准备编辑的时候执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("A.编辑")> _
    Public Property PrepareEdit As EventString

    ''' <summary>
    ''' 真正有了编辑单元格动作的时候执行，例如用户通过键盘输入内容，或者用鼠标单击了下拉按钮。
    ''' </summary>
    <HelpID("0615")> _
    <PropertyOrder(2)> _
    <Description("真正有了编辑单元格动作的时候执行，例如用户通过键盘输入内容，或者用鼠标单击了下拉按钮。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("A.编辑")> _
    Public Property StartEdit As EventString

    ''' <summary>
    ''' 单元格真正进入编辑状态之前执行，此时编辑框(Editor)已经初始化，可以设置其属性。
    ''' </summary>
    <PropertyOrder(2.1)> _
    <Description("单元格真正进入编辑状态之前执行，此时编辑框(Editor)已经初始化，可以设置其属性。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("A.编辑")> _
    <Browsable(False)> _
    Public Property SetupEditor As EventString

    ''' <summary>
    ''' 结束编辑单元格前执行，通常用于验证输入的内容。 
    ''' </summary>
    <HelpID("0617")> _
    <PropertyOrder(3)> _
    <Description("结束编辑单元格前执行，通常用于验证输入的内容。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("A.编辑")> _
    Public Property ValidateEdit As EventString

    ''' <summary>
    ''' 结束编辑单元格后执行，通常用于执行一些特定的操作和计算。
    ''' </summary>
    <HelpID("0616")> _
    <PropertyOrder(4)> _
    <Description("结束编辑单元格后执行，通常用于执行一些特定的操作和计算。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("A.编辑")> _
    Public Property AfterEdit As EventString

    ''' <summary>
    ''' 编辑框中内容发生变化时执行。
    ''' </summary>
    <HelpID("0619")> _
    <PropertyOrder(4.1)> _
    <Description("编辑框中内容发生变化时执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("A.编辑")> _
    Public Property ChangeEdit As EventString

    ''' <summary>
    ''' 在编辑框(Editor)输入一字符键时执行。
    ''' </summary>
    <HelpID("0620")> _
    <PropertyOrder(4.2)> _
    <Description("在编辑框(Editor)输入一字符键时执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("A.编辑")> _
    Public Property KeyPressEdit As EventString

    ''' <summary>
    ''' 在编辑状态时，按下一按键时执行。
    ''' </summary>
    <HelpID("0622")> _
    <PropertyOrder(4.3)> _
    <Description("在编辑状态时，按下一按键时执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("A.编辑")> _
    Public Property KeyDownEdit As EventString

    ''' <summary>
    ''' 在编辑状态时，松开一按键时执行。 
    ''' </summary>
    <HelpID("0623")> _
    <PropertyOrder(4.4)> _
    <Description("在编辑状态时，松开一按键时执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("A.编辑")> _
    Public Property KeyUpEdit As EventString

    ''' <summary>
    ''' 单击单元格按钮后执行。
    ''' </summary>
    <HelpID("0642")> _
    <PropertyOrder(4.5)> _
    <Description("单击单元格按钮后执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("A.编辑")> _
    Public Property CellButtonClick As EventString

    ''' <summary>
    ''' 某一列的内容变化前执行，通常用户验证该列内容。
    ''' </summary>
    <HelpID("0624")> _
    <PropertyOrder(5)> _
    <Description("某一列的内容变化前执行，通常用户验证该列内容。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("B.数据")> _
    <DisplayName("DataColChanging")> _
    Public Property DataColChanging As EventString

    ''' <summary>
    ''' 某一列的内容变化后执行，通常用于执行一些特定的操作和计算。
    ''' </summary>
    <HelpID("0625")> _
    <PropertyOrder(6)> _
    <Description("某一列的内容变化后执行，通常用于执行一些特定的操作和计算。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("B.数据")> _
    <DisplayName("DataColChanged")> _
    Public Property DataColChanged As EventString

    ''' <summary>
    ''' 保存某一行之前执行，通常用于对数据进行保存前的验证！。
    ''' </summary>
    <HelpID("0628")> _
    <PropertyOrder(6.1)> _
    <Description("保存某一行之前执行，通常用于对数据进行保存前的验证！。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("B.数据")> _
    Public Property BeforeSaveDataRow As EventString

    ''' <summary>
    ''' 增加行之前执行。
    ''' </summary>
    <HelpID("0629")> _
    <PropertyOrder(8.1)> _
    <Description("增加行之前执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("C.增加行")> _
    Public Property BeforeAddDataRow As EventString

    ''' <summary>
    ''' 增加一行时执行，此时DataRow还处于孤立状态，并未真正增加到DataTable中。
    ''' </summary>
    <HelpID("0630")> _
    <PropertyOrder(9)> _
    <Description("增加一行时执行，此时DataRow还处于孤立状态，并未真正增加到DataTable中。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("C.增加行")> _
    Public Property DataRowAdding As EventString

    ''' <summary>
    ''' 增加一行后执行，此时DataRow已经真正增加到DataTable中。
    ''' </summary>
    <HelpID("0631")> _
    <PropertyOrder(10)> _
    <Description("增加一行后执行，此时DataRow已经真正增加到DataTable中。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("C.增加行")> _
    Public Property DataRowAdded As EventString

    ''' <summary>
    ''' 删除行之前执行。
    ''' </summary>
    <HelpID("0632")> _
    <PropertyOrder(10.1)> _
    <Description("删除行之前执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("D.删除行")> _
    Public Property BeforeDeleteDataRow As EventString

    ''' <summary>
    ''' 删除某一行时执行。
    ''' </summary>
    <HelpID("0633")> _
    <PropertyOrder(11)> _
    <Description("删除某一行时执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("D.删除行")> _
    Public Property DataRowDeleting As EventString

    ''' <summary>
    ''' 删除某一行之后执行。
    ''' </summary>
    <HelpID("0634")> _
    <PropertyOrder(12)> _
    <Description("删除某一行之后执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("D.删除行")> _
    Public Property DataRowDeleted As EventString

    ''' <summary>
    ''' 行的锁定状态发生变化之前执行。
    ''' </summary>
    <HelpID("0635")> _
    <PropertyOrder(13)> _
    <Description("行的锁定状态发生变化之前执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("E.锁定行")> _
    Public Property DataRowLockedChanging As EventString

    ''' <summary>
    ''' 行的锁定状态发生变化之后执行。
    ''' </summary>
    <HelpID("0636")> _
    <PropertyOrder(14)> _
    <Description("行的锁定状态发生变化之后执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("E.锁定行")> _
    Public Property DataRowLockedChanged As EventString

    ''' <summary>
    ''' 选择不同记录后执行，也就是Current属性发生变化后执行。
    ''' </summary>
    <HelpID("0641")> _
    <PropertyOrder(14)> _
    <Description("选择不同记录后执行，也就是Current属性发生变化后执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("F.选择")> _
    Public Property CurrentChanged As EventString

    ''' <summary>
    ''' 选择不同行后执行，也就是Position属性发生变化后执行
    ''' </summary>
    <HelpID("0640")> _
    <PropertyOrder(15)> _
    <Description("选择不同行后执行，也就是Position属性发生变化后执行")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("F.选择")> _
    Public Property PositionChanged As EventString

    ''' <summary>
    ''' 选择不同的单元格前执行，也就是表的RowSel、ColSel属性发生变化前执行。
    ''' </summary>
    <HelpID("0644")> _
    <PropertyOrder(16)> _
    <Description("选择不同的单元格前执行，也就是表的RowSel、ColSel属性发生变化前执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("F.选择")> _
    Public Property BeforeSelChange As EventString

    ''' <summary>
    ''' 选择不同的单元格后执行，也就是表的RowSel、ColSel属性发生变化后执行。
    ''' </summary>
    <HelpID("0645")> _
    <PropertyOrder(16.1)> _
    <Description("选择不同的单元格后执行，也就是表的RowSel、ColSel属性发生变化后执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("F.选择")> _
    Public Property AfterSelChange As EventString

    ''' <summary>
    ''' 选择不同的区域前执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化前执行。
    ''' </summary>
    <HelpID("0646")> _
    <PropertyOrder(17)> _
    <Description("选择不同的区域前执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化前执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("F.选择")> _
    Public Property BeforeSelRangeChange As EventString

    ''' <summary>
    ''' 选择不同的区域后执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化后执行。
    ''' </summary>
    <HelpID("0647")> _
    <PropertyOrder(17.1)> _
    <Description("选择不同的区域后执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化后执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("F.选择")> _
    Public Property AfterSelRangeChange As EventString

    ''' <summary>
    ''' 修改行复选框状态前执行。
    ''' </summary>
    <HelpID("1639")> _
    <PropertyOrder(19)> _
    <Description("修改行复选框状态前执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("G.复选")> _
    Public Property BeforeCheckRow As EventString

    ''' <summary>
    ''' 修改行复选框状态后执行。
    ''' </summary>
    <HelpID("1640")> _
    <PropertyOrder(19.1)> _
    <Description("修改行复选框状态后执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("G.复选")> _
    Public Property AfterCheckRow As EventString

    ''' <summary>
    ''' 移动行后执行。
    ''' </summary>
    <HelpID("1847")> _
    <PropertyOrder(18)> _
    <Description("移动行后执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("H.调整")> _
    Public Property AfterMoveRow As EventString

    ''' <summary>
    ''' 移动行前执行。
    ''' </summary>
    <HelpID("2271")> _
    <PropertyOrder(17.9)> _
    <Description("移动行前执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("H.调整")> _
    Public Property BeforeMoveRow As EventString

    ''' <summary>
    ''' 拖动列之前发生。
    ''' </summary>
    <HelpID("0648")> _
    <PropertyOrder(19)> _
    <Description("拖动列之前发生。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("H.调整")> _
    Public Property BeforeDragColumn As EventString

    ''' <summary>
    ''' 拖动列之后发生。
    ''' </summary>
    <HelpID("0649")> _
    <PropertyOrder(20)> _
    <Description("拖动列之后发生。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("H.调整")> _
    Public Property AfterDragColumn As EventString

    ''' <summary>
    ''' 调整冻结区之前发生。
    ''' </summary>
    <HelpID("0650")> _
    <PropertyOrder(21)> _
    <Description("调整冻结区之前发生。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("H.调整")> _
    Public Property BeforeFreezeColumn As EventString

    ''' <summary>
    ''' 调整冻结区之后发生。
    ''' </summary>
    <HelpID("0651")> _
    <PropertyOrder(22)> _
    <Description("调整冻结区之后发生。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("H.调整")> _
    Public Property AfterFreezeColumn As EventString

    ''' <summary>
    ''' 调整列宽之前发生。
    ''' </summary>
    <HelpID("0652")> _
    <PropertyOrder(23)> _
    <Description("调整列宽之前发生。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("H.调整")> _
    Public Property BeforeResizeColumn As EventString

    ''' <summary>
    ''' 调整列宽之后发生。
    ''' </summary>
    <HelpID("0653")> _
    <PropertyOrder(24)> _
    <Description("调整列宽之后发生。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("H.调整")> _
    Public Property AfterResizeColumn As EventString

    ''' <summary>
    ''' 调整行高之前发生。
    ''' </summary>
    <HelpID("0654")> _
    <PropertyOrder(25)> _
    <Description("调整行高之前发生。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("H.调整")> _
    Public Property BeforeResizeRow As EventString

    ''' <summary>
    ''' 调整行高之后发生。
    ''' </summary>
    <HelpID("0655")> _
    <PropertyOrder(26)> _
    <Description("调整行高之后发生。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("H.调整")> _
    Public Property AfterResizeRow As EventString

    ''' <summary>
    ''' 绘制某一单元格的时候执行，该事件执行非常频繁，对性能影响极大，代码必需简洁高效,不能有耗时的计算和操作。
    ''' </summary>
    <HelpID("0656")> _
    <PropertyOrder(28)> _
    <Description("绘制某一单元格的时候执行，该事件执行非常频繁，对性能影响极大，代码必需简洁高效,不能有耗时的计算和操作。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("I.绘制")> _
    Public Property DrawCell As EventString

    ''' <summary>
    ''' 绘制某一行之前执行，通常用于动态设置行高。
    ''' </summary>
    <HelpID("1952")> _
    <PropertyOrder(28.1)> _
    <Description("绘制某一行之前执行，通常用于动态设置行高。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("I.绘制")> _
    Public Property BeforeDrawRow As EventString

    ''' <summary>
    ''' 重新加载数据之前执行。
    ''' </summary>
    <HelpID("2057")> _
    <PropertyOrder(29)> _
    <Description("重新加载数据之前执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("J.加载")> _
    Public Property BeforeLoad As EventString

    ''' <summary>
    ''' 重新加载数据之后执行。
    ''' </summary>
    <HelpID("2058")> _
    <PropertyOrder(30)> _
    <Description("重新加载数据之后执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("J.加载")> _
    Public Property AfterLoad As EventString

    ''' <summary>
    ''' 筛选数据之前执行。
    ''' </summary>
    <HelpID("2059")> _
    <PropertyOrder(31)> _
    <Description("筛选数据之前执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("K.筛选")> _
    Public Property BeforeFilter As EventString

    ''' <summary>
    ''' 筛选数据之后执行。
    ''' </summary>
    <HelpID("2060")> _
    <PropertyOrder(32)> _
    <Description("筛选数据之后执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("K.筛选")> _
    Public Property AfterFilter As EventString

    ''' <summary>
    ''' 数据排序之前执行。
    ''' </summary>
    <HelpID("2061")> _
    <PropertyOrder(33)> _
    <Description("数据排序之前执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("L.排序")> _
    Public Property BeforeSort As EventString

    ''' <summary>
    ''' 数据排序之后执行。
    ''' </summary>
    <HelpID("2062")> _
    <PropertyOrder(34)> _
    <Description("数据排序之后执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("L.排序")> _
    Public Property AfterSort As EventString

    ''' <summary>
    ''' 双击单元格后执行。
    ''' </summary>
    <HelpID("1499")> _
    <PropertyOrder(37)> _
    <Description("双击单元格后执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("M.鼠标与键盘")> _
    Public Property DoubleClick As EventString

    ''' <summary>
    ''' 单击单元格后执行。        
    ''' </summary>
    <HelpID("2386")> _
    <PropertyOrder(37)> _
    <Description("单击单元格后执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("M.鼠标与键盘")> _
    Public Property Click As EventString

    ''' <summary>
    ''' 鼠标进入某个单元格的时候执行。
    ''' </summary>
    <HelpID("2678")> _
    <PropertyOrder(37.5)> _
    <Description("鼠标进入某个单元格的时候执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("M.鼠标与键盘")> _
    Public Property MouseEnterCell As EventString

    ''' <summary>
    ''' 鼠标离开某个单元格的时候执行。
    ''' </summary>
    <HelpID("2679")> _
    <PropertyOrder(37.5)> _
    <Description("鼠标离开某个单元格的时候执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("M.鼠标与键盘")> _
    Public Property MouseLeaveCell As EventString

    ''' <summary>
    ''' 压下按键时执行
    ''' </summary>
    <HelpID("1642")> _
    <PropertyOrder(38)> _
    <Description("压下按键时执行")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("M.鼠标与键盘")> _
    Public Property KeyDown As EventString

    ''' <summary>
    ''' 松开按键执行
    ''' </summary>
    <HelpID("1643")> _
    <PropertyOrder(39)> _
    <Description("松开按键执行")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("M.鼠标与键盘")> _
    Public Property KeyUp As EventString

    ''' <summary>
    ''' 向图片列或文件列添加文件的时候执行。
    ''' </summary>
    <HelpID("2210")> _
    <PropertyOrder(35.1)> _
    <Description("向图片列或文件列添加文件的时候执行。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("N.附件")> _
    Public Property BeforeAttachFile As EventString

    ''' <summary>
    ''' 打开附件文件或者图片的时候执行
    ''' </summary>
    <HelpID("2637")> _
    <PropertyOrder(35.2)> _
    <Description("打开附件文件或者图片的时候执行")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("N.附件")> _
    Public Property BeforeOpenFile As EventString

    ''' <summary>
    ''' 添加附件文件或者图片的时候执行
    ''' </summary>
    <HelpID("2638")> _
    <PropertyOrder(35)> _
    <Description("添加附件文件或者图片的时候执行")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("N.附件")> _
    Public Property BeforeAddFile As EventString

    ''' <summary>
    ''' 删除附件文件或图片的时候执行
    ''' </summary>
    <HelpID("2716")> _
    <PropertyOrder(35.3)> _
    <Description("删除附件文件或图片的时候执行")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("N.附件")> _
    Public Property BeforeDeleteFile As EventString

    ''' <summary>
    ''' 加载表设置后执行，可以在此处添加代码，对表和列的属性进行设置。
    ''' </summary>
    <HelpID("0661")> _
    <PropertyOrder(35)> _
    <Description("加载表设置后执行，可以在此处添加代码，对表和列的属性进行设置。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("O.杂项")> _
    Public Property AfterLoadTableSetting As EventString

    ''' <summary>
    ''' 显示快捷菜单之前执行，可以在此禁止显示快捷菜单，或更改要显示的快捷菜单。
    ''' </summary>
    <HelpID("0662")> _
    <PropertyOrder(36)> _
    <Description("显示快捷菜单之前执行，可以在此禁止显示快捷菜单，或更改要显示的快捷菜单。")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("O.杂项")> _
    Public Property BeforeShowContextMenu As EventString

    ''' <summary>
    ''' 滚动表格后执行
    ''' </summary>
    <HelpID("2357")> _
    <PropertyOrder(40)> _
    <Description("滚动表格后执行")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("O.杂项")> _
    Public Property AfterScroll As EventString

    ''' <summary>
    ''' 是否可以利用鼠标拖动列标题来调整列位置。
    ''' </summary>
    <DisplayName("允许拖动列")> _
    <Description("是否可以利用鼠标拖动列标题来调整列位置。")> _
    <PropertyOrder(2)> _
    <Category("鼠标")> _
    <DefaultValue(True)> _
    Public Property AllowDragColumn As Boolean

    ''' <summary>
    ''' 是否可以利用鼠标拖动来调整冻结列数。
    ''' </summary>
    <DisplayName("允许冻结列")> _
    <Description("是否可以利用鼠标拖动来调整冻结列数。")> _
    <PropertyOrder(3)> _
    <Category("鼠标")> _
    <DefaultValue(True)> _
    Public Property AllowFreezeColumn As Boolean

    ''' <summary>
    ''' 是否可以利用鼠标拖动来调整列宽。
    ''' </summary>
    <DisplayName("允许调整列宽")> _
    <Description("是否可以利用鼠标拖动来调整列宽。")> _
    <PropertyOrder(4)> _
    <Category("鼠标")> _
    <DefaultValue(True)> _
    Public Property AllowResizeColumn As Boolean

    ''' <summary>
    ''' 是否可以利用鼠标拖动来调整行高。
    ''' </summary>
    <DisplayName("允许调整行高")> _
    <Description("是否可以利用鼠标拖动来调整行高。")> _
    <PropertyOrder(5)> _
    <Category("鼠标")> _
    <DefaultValue(True)> _
    Public Property AllowResizeRow As Boolean

    ''' <summary>
    ''' 用鼠标调整行高时，是否可以分别调整没每一行的高度。
    ''' </summary>
    <DisplayName("允许分别调整行高")> _
    <Description("用鼠标调整行高时，是否可以分别调整没每一行的高度。")> _
    <PropertyOrder(6)> _
    <Category("鼠标")> _
    <DefaultValue(False)> _
    Public Property AllowResizeSingleRow As Boolean

    ''' <summary>
    ''' 是否允许编辑
    ''' </summary>
    <PropertyOrder(6)> _
    <Category("操作")> _
    <DefaultValue(True)> _
    <DisplayName("允许编辑")> _
    Public Property AllowEdit As Boolean

    ''' <summary>
    ''' 是否可以增加行
    ''' </summary>
    <PropertyOrder(7)> _
    <Category("操作")> _
    <DefaultValue(True)> _
    <DisplayName("允许增加行")> _
    Public Property AllowAddNew As Boolean

    ''' <summary>
    ''' 在最后一个单元格按回车时，是否自动增加一行
    ''' </summary>
    <PropertyOrder(7.1)> _
    <Category("操作")> _
    <Description("在最后一个单元格按回车时，是否自动增加一行")> _
    <DefaultValue(False)> _
    <DisplayName("自动增加行")> _
    Public Property AutoAddNew As Boolean

    ''' <summary>
    ''' 是否可以删除行
    ''' </summary>
    <PropertyOrder(8)> _
    <Category("操作")> _
    <DefaultValue(True)> _
    <DisplayName("允许删除行")> _
    Public Property AllowDelete As Boolean

    ''' <summary>
    ''' 是否可以锁定行
    ''' </summary>
    <PropertyOrder(9)> _
    <Category("操作")> _
    <DefaultValue(True)> _
    <DisplayName("允许锁定行")> _
    Public Property AllowLockRow As Boolean

    ''' <summary>
    ''' 是否可以解锁行
    ''' </summary>
    <PropertyOrder(10)> _
    <Category("操作")> _
    <DefaultValue(True)> _
    <DisplayName("允许解锁行")> _
    Public Property AllowUnLockRow As Boolean

    ''' <summary>
    ''' 设为False，将禁止用户复制粘贴表中数据，防止重要数据被非法复制。
    ''' </summary>
    <PropertyOrder(10.1)> _
    <Category("操作")> _
    <DefaultValue(True)> _
    <DisplayName("允许复制粘贴")> _
    <Description("设为False，将禁止用户复制粘贴表中数据，防止重要数据被非法复制。")> _
    Public Property AllowClipBoard As Boolean

    ''' <summary>
    ''' 设为False，将禁止用户初始化此表。
    ''' </summary>
    <PropertyOrder(10.2)> _
    <Category("操作")> _
    <DefaultValue(True)> _
    <DisplayName("允许初始化")> _
    <Description("设为False，将禁止用户初始化此表。")> _
    Public Property AllowInitialize As Boolean

    ''' <summary>
    ''' 设为False，将禁止用户重定向此表。
    ''' </summary>
    <PropertyOrder(10.2)> _
    <Category("操作")> _
    <DefaultValue(True)> _
    <DisplayName("允许重定向")> _
    <Description("设为False，将禁止用户重定向此表。")> _
    Public Property AllowRedirect As Boolean

    ''' <summary>
    ''' 是否在删除行之前提示用户确认。
    ''' </summary>
    <PropertyOrder(12)> _
    <Category("操作")> _
    <DefaultValue(True)> _
    <Description("是否在删除行之前提示用户确认。")> _
    <DisplayName("删除行需要确认")> _
    Public Property DeleteRowPrompt As Boolean

    ''' <summary>
    ''' 是否在最后一行的最后一个单元格或其它行的第一个单元格输入回车键，自动向下移动到下一行。
    ''' </summary>
    <PropertyOrder(13)> _
    <Category("操作")> _
    <DefaultValue(False)> _
    <DisplayName("按回车键向下移动")> _
    Public Property EnterKeyActionDown As Boolean

    ''' <summary>
    ''' 是否在编辑表最后一行最后一个单元格时候按Tab键，是否自动向下移动到下一行。
    ''' </summary>
    <PropertyOrder(14)> _
    <Category("操作")> _
    <DefaultValue(False)> _
    <DisplayName("按Tab键向下移动")> _
    Public Property TabKeyActionDown As Boolean

    ''' <summary>
    ''' 是否使用界面风格
    ''' </summary>
    <PropertyOrder(0)> _
    <Category("杂项")> _
    <DefaultValue(True)> _
    <DisplayName("使用界面风格")> _
    Public Property SystemVisualStyle As Boolean

    ''' <summary>
    ''' 是否允许多表头
    ''' </summary>
    <PropertyOrder(1)> _
    <Category("杂项")> _
    <DefaultValue(True)> _
    <DisplayName("启用多层表头")> _
    Public Property MultiRowHeader As Boolean

    ''' <summary>
    ''' 表指示图标
    ''' </summary>
    <PropertyOrder(2)> _
    <Category("杂项")> _
    <DisplayName("自定义图标")> _
    <Editor(GetType(ImageSelector), GetType(UITypeEditor))> _
    Public Property CustomImage As String

    ''' <summary>
    ''' Shared, so there is one value for the whole application domain, not one per table. As a
    ''' ReadOnly auto-property it has a private backing field _Connected that only code inside the
    ''' class can assign, which is how the shared constructor changes it. The True initializer runs
    ''' before the constructor body. Every branch of that body assigns _Connected, so once the
    ''' constructor finishes normally, the initializer's True has been replaced by the check's
    ''' result.
    ''' </summary>
    <OnlyForDesigner(True)> _
    <Browsable(False)> _
    Public Shared ReadOnly Property Connected As Boolean = True

    ''' <summary>
    ''' Runs once, before the first instance is created or the first shared member such as Connected
    ''' is read. It needs ProjectGlobals.GlobalSettingTable to exist with a primary key at that
    ''' moment. If anything here throws, the runtime wraps it in a TypeInitializationException, and
    ''' later uses of GridTable in the same domain fail the same way.
    ''' </summary>
    Shared Sub New()
        Dim row As System.Data.DataRow
        ' Rows.Find looks up by primary key value, so the settings table must have a primary key
        ' or Find throws. Passing one value means the key is matched on a single column. When no
        ' row has the key "DataFiles", Find returns Nothing.
        row = ProjectGlobals.GlobalSettingTable.Rows.Find("DataFiles")
        ' A missing row skips the comparison entirely and falls through to the final Else.
        If row IsNot Nothing Then
            ' ToString turns the Config cell into text so a non-string column still compares as a
            ' string. Under Option Compare Text the match ignores letter case, so a stored "1a2b"
            ' equals a computed "1A2B". The right side is whatever EncryptFunction.CRCCheckFile
            ' returns for the path of the running executable. It is computed only this once per
            ' domain.
            If row("Config").ToString() = EncryptFunction.CRCCheckFile(Application.ExecutablePath) Then
                _Connected = True
            Else
                ' Any difference beyond letter case leaves Connected False.
                _Connected = False
            End If
        Else
            ' No DataFiles row is treated the same as a mismatch, giving False.
            _Connected = False
        End If

    End Sub
End Class
