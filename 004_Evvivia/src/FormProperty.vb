Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Design

''' <summary>
''' Settings of a designed window as shown in the property grid. Category groups the entries and
''' PropertyOrder sorts them within a group. Fractional orders such as 1.05 or 5.2 place an entry
''' between two whole numbers without renumbering the rest.
''' </summary>
<CodeCategoryAttribute("Form")> _
Friend Class FormProperty

#Region "字段和构造函数"
    ''' <summary>
    ''' These fields are separate from the auto-properties declared below. Each auto-property keeps
    ''' its own hidden backing field named after the property, such as _Form or _AutoOpen, so
    ''' assigning a property leaves the field of similar name here untouched, and assigning a field
    ''' does not change what the grid shows.
    ''' </summary>
    Private _ownerForm As PixelPickerForm
    Private _iconFile As String
    ''' <summary>
    ''' ToolTipIcon is a framework enum whose zero value is None, so this field starts as None until
    ''' it is assigned.
    ''' </summary>
    Private _msgIcon As ToolTipIcon                                               '消息对话框图标
    Private _msgTitle As String                                                   '消息对话框标题
    Private _msgBal As Boolean                                                    '气球样式
    Private _resizable As Boolean
    ''' <summary>
    ''' FormStyleEnum holds the window type. Like any enum field, it starts at the member whose
    ''' value is 0.
    ''' </summary>
    Private _style As FormStyleEnum                                               '窗口类型
    Private _onTop As Boolean
    ''' <summary>
    ''' The window state is held as text rather than as the FormWindowState enum, so any comparison
    ''' of it is a string comparison. Under Option Compare Text, that comparison ignores case.
    ''' </summary>
    Private _windState As String
    Private _tableName As String
    ''' <summary>
    ''' FormStartPosition.Manual has the value 0, so this field starts as Manual and not
    ''' CenterScreen.
    ''' </summary>
    Private _initialPosition As FormStartPosition                                 '初始位置
    Private _leftPos As Integer
    Private _topPos As Integer
    Private _independentDock As Boolean
    Private _area As DockAreaEnum
    Private _showtitle As Boolean
    Private _ShowClose As Boolean
    Private _autoHidden As Boolean
    Private _openOnStart As Boolean
    ''' <summary>
    ''' The EventString fields from here down, together with _otherCode, start as Nothing. Only
    ''' _pageProperty, further down, has a different type.
    ''' </summary>
    Private _afterLoadCode As EventString
    Private _afterCloseCode As EventString
    Private _beforeCloseCode As EventString
    Private _timerTickCode As EventString
    Private _timerOn As Boolean
    ''' <summary>
    ''' An Integer field starts at 0, whatever the grid default of TimerInterval says.
    ''' </summary>
    Private _interval As Integer
    Private _clickCode As EventString
    Private _doubleClickCode As EventString
    Private _enterCode As EventString
    Private _leaveCode As EventString
    Private _validatingCode As EventString
    Private _valueChangedCode As EventString
    Private _textChangedCode As EventString
    Private _checkedChangedCode As EventString
    Private _keyPressCode As EventString
    Private _keyDownCode As EventString
    Private _keyUpCode As EventString
    Private _mouseEnterCode As EventString
    Private _mouseLeaveCode As EventString
    Private _mouseMoveCode As EventString
    Private _mouseHoverCode As EventString
    ''' <summary>
    ''' This field has the same type as the Page property but is its own storage. Declaring it among
    ''' the event fields changes nothing, because field order has no effect on the grid.
    ''' </summary>
    Private _pageProperty As PrintPageProperty
    Private _mouseDownCode As EventString
    Private _mouseUpCode As EventString
    Private _dropDownOpeningCode As EventString
    Private _dropDownOpenedCode As EventString
    Private _dropDownClosedCode As EventString
    Private _otherCode As EventString
#End Region

#Region "属性"
    ''' <summary>
    ''' Browsable(False) keeps this out of the grid. Being ReadOnly, it can only be assigned from
    ''' inside this class.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Form As PixelPickerForm
    ''' <summary>
    ''' Like Form, this property can only be set from inside this class. It stays Nothing until that
    ''' happens.
    ''' </summary>
    <Browsable(False), OnlyForDesigner(True)> _
    Public ReadOnly Property Page As PrintPageProperty
    ''' <summary>
    ''' Hidden from the grid. An empty string counts as the unchanged value.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), Browsable(False)> _
    Public Property PageSetting As String

    ''' <summary>
    ''' MergableProperty(False) drops the entry when several objects are selected together, so the
    ''' owner table is edited for one window at a time.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(DataTableSelector)), System.ComponentModel.DisplayName("所有者表"), PropertyOrder(1), System.ComponentModel.Category("基本"), OnlyForDesigner(True), System.ComponentModel.MergableProperty(False)> _
    Public Property TablName As String
    ''' <summary>
    ''' The grid shows the title as unchanged only when it equals that exact default string. A new
    ''' instance holds Nothing, so the entry appears modified until a title is assigned.
    ''' </summary>
    <System.ComponentModel.DefaultValue("＊　　　＊"), PropertyOrder(2), System.ComponentModel.Category("基本"), System.ComponentModel.DisplayName("窗口标题"), System.ComponentModel.MergableProperty(False)> _
    Public Property Text As String
    ''' <summary>
    ''' With no DefaultValue attribute and no Reset method, the grid has nothing to compare against,
    ''' so Reset is not offered for this entry.
    ''' </summary>
    <System.ComponentModel.DisplayName("窗口类型"), System.ComponentModel.Category("基本"), System.ComponentModel.MergableProperty(False), PropertyOrder(3)> _
    Public Property FormStyle As FormStyleEnum
    ''' <summary>
    ''' The Description text appears in the help pane under the grid when this entry is selected.
    ''' </summary>
    <System.ComponentModel.DisplayName("自动打开"), System.ComponentModel.MergableProperty(False), PropertyOrder(4), System.ComponentModel.Category("基本"), System.ComponentModel.DefaultValue(False), System.ComponentModel.Description("是否在启动的时候，自动打开此窗口。"), OnlyForDesigner(True)> _
    Public Property AutoOpen As Boolean
    ''' <summary>
    ''' MergableProperty(True) keeps the entry when several windows are selected, and an edit
    ''' applies to all of them. Orders 5.2 and 5.3 place these two after AutoOpen at 4.
    ''' </summary>
    <System.ComponentModel.MergableProperty(True), System.ComponentModel.DefaultValue(False), System.ComponentModel.DisplayName("自动滚动"), PropertyOrder(5.2), System.ComponentModel.Category("基本")> _
    Public Property AutoScroll As Boolean
    ''' <summary>
    ''' Size has a framework type converter, so the grid shows this as an expandable entry with
    ''' Width and Height sub-entries. It also parses typed text such as "100, 50".
    ''' </summary>
    <System.ComponentModel.DisplayName("扩展尺寸"), System.ComponentModel.MergableProperty(True), PropertyOrder(5.3), System.ComponentModel.Category("基本")> _
    Public Property ExtendSize As Size

    ''' <summary>
    ''' The ImageSelector editor adds a button to the entry and returns the chosen value as a
    ''' string. BackGroundImageFile uses the same editor.
    ''' </summary>
    <System.ComponentModel.MergableProperty(False), System.ComponentModel.Editor(GetType(ImageSelector), GetType(UITypeEditor)), PropertyOrder(1), System.ComponentModel.Category("外观"), System.ComponentModel.DisplayName("图标")> _
    Public Property ImageFile As String
    ''' <summary>
    ''' A Color auto-property starts as Color.Empty. With no DefaultValue, the grid cannot reset it
    ''' to a default colour.
    ''' </summary>
    <System.ComponentModel.DisplayName("背景颜色"), System.ComponentModel.Category("外观"), PropertyOrder(2), System.ComponentModel.MergableProperty(False)> _
    Public Property BackColor As Color
    ''' <summary>
    ''' This shares the ImageSelector editor with ImageFile but has its own string value, so
    ''' choosing an icon leaves the background image alone.
    ''' </summary>
    <System.ComponentModel.MergableProperty(False), System.ComponentModel.DisplayName("背景图片"), System.ComponentModel.Editor(GetType(ImageSelector), GetType(UITypeEditor)), System.ComponentModel.Category("外观"), PropertyOrder(3)> _
    Public Property BackGroundImageFile As String
    ''' <summary>
    ''' ImageLayout.None is 0 and Tile is 1, so a new instance holds None. The grid marks that as
    ''' modified against the Tile default until something assigns Tile.
    ''' </summary>
    <PropertyOrder(4), System.ComponentModel.DisplayName("背景布局"), System.ComponentModel.DefaultValue(ImageLayout.Tile), System.ComponentModel.MergableProperty(False), System.ComponentModel.Category("外观")> _
    Public Property BackgroundImageLayout As ImageLayout

    ''' <summary>
    ''' DefaultValue only decides which value the grid shows as unchanged and what Reset restores.
    ''' It never initializes the auto-property.
    ''' </summary>
    <System.ComponentModel.DefaultValue(FormStartPosition.CenterScreen), System.ComponentModel.MergableProperty(False), PropertyOrder(1), System.ComponentModel.Category("位置"), System.ComponentModel.DisplayName("初始位置")> _
    Public Property StartPosition As FormStartPosition
    ''' <summary>
    ''' Order 1.1 puts this between StartPosition at 1 and Left at 2.
    ''' </summary>
    <System.ComponentModel.MergableProperty(False), System.ComponentModel.Category("位置"), PropertyOrder(1.1), System.ComponentModel.DefaultValue(False), System.ComponentModel.DisplayName("最顶层")> _
    Public Property TopMost As Boolean
    ''' <summary>
    ''' Left and Top follow StartPosition at 1 and TopMost at 1.1, at orders 2 and 3. Neither has a
    ''' DefaultValue, so neither can be reset from the grid.
    ''' </summary>
    <System.ComponentModel.Category("位置"), System.ComponentModel.MergableProperty(False), PropertyOrder(2), System.ComponentModel.DisplayName("左")> _
    Public Property Left As Integer
    <System.ComponentModel.Category("位置"), System.ComponentModel.DisplayName("上"), PropertyOrder(3), System.ComponentModel.MergableProperty(False)> _
    Public Property Top As Integer
    ''' <summary>
    ''' Width and Height take orders 4 and 5 and are stored apart from each other, so changing one
    ''' leaves the other as it was.
    ''' </summary>
    <System.ComponentModel.Category("位置"), System.ComponentModel.MergableProperty(False), System.ComponentModel.DisplayName("宽"), PropertyOrder(4)> _
    Public Property Width As Integer
    <System.ComponentModel.Category("位置"), System.ComponentModel.DisplayName("高"), System.ComponentModel.MergableProperty(False), PropertyOrder(5)> _
    Public Property Height As Integer

    ''' <summary>
    ''' The docking entries use orders 1, 4, 5 and 6. Nothing in this class fills 2 or 3, so
    ''' DockTitle directly follows DockArea.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0), System.ComponentModel.MergableProperty(False), PropertyOrder(1), System.ComponentModel.Category("停靠"), System.ComponentModel.DisplayName("停靠区域")> _
    Public Property DockArea As DockAreaEnum
    <System.ComponentModel.DefaultValue(False), System.ComponentModel.DisplayName("独立停靠"), System.ComponentModel.MergableProperty(False), PropertyOrder(4), System.ComponentModel.Category("停靠")> _
    Public Property DockTitle As Boolean
    ''' <summary>
    ''' Without a MergableProperty attribute an entry counts as mergeable, so this and the next two
    ''' stay visible in a multiple selection.
    ''' </summary>
    <System.ComponentModel.DisplayName("显示标题"), System.ComponentModel.Category("停靠"), PropertyOrder(5)> _
    Public Property ShowDockCaption As Boolean
    ''' <summary>
    ''' ShowCloseButton and AutoHide both use order 6, so their order relative to each other depends
    ''' on how the sort breaks ties. Giving one of them 6.1 would fix their order.
    ''' </summary>
    <System.ComponentModel.Category("停靠"), System.ComponentModel.DisplayName("允许关闭"), PropertyOrder(6)> _
    Public Property ShowCloseButton As Boolean
    <System.ComponentModel.Category("停靠"), PropertyOrder(6), System.ComponentModel.DisplayName("自动隐藏")> _
    Public Property AutoHide As Boolean

    ''' <summary>
    ''' The default True here is what the grid compares against. The stored Boolean still starts as
    ''' False until something assigns it.
    ''' </summary>
    <System.ComponentModel.DisplayName("大小可调"), System.ComponentModel.Category("行为"), System.ComponentModel.Description("作为独立窗口时，其大小是否可调。"), System.ComponentModel.DefaultValue(True), PropertyOrder(2)> _
    Public Property AllowResize As Boolean
    ''' <summary>
    ''' Within 行为, AllowResize is at 2 and this entry starts at 5, so there is room at 3 and 4 for
    ''' new entries without renumbering.
    ''' </summary>
    <PropertyOrder(5), System.ComponentModel.DefaultValue(False), System.ComponentModel.DisplayName("显示图标"), System.ComponentModel.Category("行为"), System.ComponentModel.MergableProperty(False)> _
    Public Property ShowIcon As Boolean
    <System.ComponentModel.DefaultValue(False), PropertyOrder(6), System.ComponentModel.MergableProperty(False), System.ComponentModel.DisplayName("最大化按钮"), System.ComponentModel.Category("行为")> _
    Public Property MaximizeBox As Boolean
    <System.ComponentModel.DisplayName("最小化按钮"), System.ComponentModel.DefaultValue(False), System.ComponentModel.MergableProperty(False), System.ComponentModel.Category("行为"), PropertyOrder(7)> _
    Public Property MinimizeBox As Boolean
    ''' <summary>
    ''' The grid default is True, but the auto-property starts as False. A new instance therefore
    ''' shows this entry as modified.
    ''' </summary>
    <System.ComponentModel.DisplayName("显示控制框"), System.ComponentModel.DefaultValue(True), System.ComponentModel.MergableProperty(False), PropertyOrder(8), System.ComponentModel.Category("行为")> _
    Public Property ControlBox As Boolean

    ''' <summary>
    ''' TimerEnabled and TimerInterval both use order 1, so as with ShowCloseButton and AutoHide,
    ''' their relative order rests on the sort's tie handling.
    ''' </summary>
    <System.ComponentModel.Description("是否启用计时器。"), System.ComponentModel.DefaultValue(False), PropertyOrder(1), System.ComponentModel.Category("计时器"), System.ComponentModel.MergableProperty(False), System.ComponentModel.DisplayName("启用")> _
    Public Property TimerEnabled As Boolean
    ''' <summary>
    ''' Milliseconds between runs of the TimerTick script. The default 1000 gives one run per
    ''' second, and 250 would give four.
    ''' </summary>
    <System.ComponentModel.DisplayName("间隔"), System.ComponentModel.DefaultValue(1000), System.ComponentModel.Category("计时器"), System.ComponentModel.MergableProperty(False), System.ComponentModel.Description("计时器代码执行间隔，单位为毫秒"), PropertyOrder(1)> _
    Public Property TimerInterval As Integer

    ''' <summary>
    ''' Shares its display name with ShowIcon, so only the category tells the two entries apart.
    ''' </summary>
    <System.ComponentModel.DisplayName("显示图标"), System.ComponentModel.Category("信息提示"), System.ComponentModel.Description("提示信息的图标"), System.ComponentModel.MergableProperty(False), PropertyOrder(1)> _
    Public Property ShowToolTipIcon As ToolTipIcon
    ''' <summary>
    ''' With no DefaultValue, the title starts as Nothing and cannot be reset from the grid. Use the
    ''' property name exactly as spelled when referring to it elsewhere.
    ''' </summary>
    <System.ComponentModel.MergableProperty(False), System.ComponentModel.Category("信息提示"), System.ComponentModel.DisplayName("提示标题"), System.ComponentModel.Description("提示信息的标题"), PropertyOrder(2)> _
    Public Property TootlTipTitle As String
    ''' <summary>
    ''' Only this entry in 信息提示 has a DefaultValue, so it is the only one of the three that the grid
    ''' can reset.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False), PropertyOrder(3), System.ComponentModel.Description("是否以气球样式显示提示信息"), System.ComponentModel.DisplayName("气球样式"), System.ComponentModel.Category("信息提示"), System.ComponentModel.MergableProperty(False)> _
    Public Property ToolTipBalloon As Boolean
#End Region

#Region "事件"
    ''' <summary>
    ''' Window events sort as 1, 1.05, 1.1, 1.11, 2, 4, 5, which puts the three drop-down events
    ''' between AfterLoad and AfterClose. Each event entry holds script text and is edited through
    ''' CodeEditor.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("加载窗口后执行。"), PropertyOrder(1), System.ComponentModel.Category("窗口事件"), HelpID("0711"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterLoad() As EventString
    ''' <summary>
    ''' Order 1.05 places this between AfterLoad at 1 and DropDownOpened at 1.1.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("作为下拉窗口显示前执行。"), PropertyOrder(1.05), System.ComponentModel.Category("窗口事件"), HelpID("2114"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DropDownOpening() As EventString
    ''' <summary>
    ''' Order 1.1 follows DropDownOpening at 1.05 and precedes DropDownClosed at 1.11. A new entry
    ''' between 1.1 and 1.11 would need a value such as 1.105.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("作为下拉窗口显示后执行。"), PropertyOrder(1.1), System.ComponentModel.Category("窗口事件"), HelpID("2113"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DropDownOpened() As EventString
    ''' <summary>
    ''' Order 1.11 is the last of the drop-down trio and still sorts before AfterClose at 2.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("作为下拉窗口关闭后执行。"), PropertyOrder(1.11), System.ComponentModel.Category("窗口事件"), HelpID("2461"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DropDownClosed() As EventString
    ''' <summary>
    ''' AfterClose at 2 sorts before BeforeClose at 4, so the grid order differs from the order in
    ''' which the two scripts are named to run.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("关闭窗口后执行。"), PropertyOrder(2), System.ComponentModel.Category("窗口事件"), HelpID("1546"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property AfterClose() As EventString
    ''' <summary>
    ''' Window events leave order 3 unused, so a new entry placed there falls between AfterClose and
    ''' BeforeClose.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("关闭窗口前执行。"), PropertyOrder(4), System.ComponentModel.Category("窗口事件"), HelpID("0712"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property BeforeClose() As EventString
    ''' <summary>
    ''' This is the last window event, at order 5. Its on/off switch and interval are separate
    ''' entries in the 计时器 category.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("计时器代码"), PropertyOrder(5), System.ComponentModel.Category("窗口事件"), HelpID("1322"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property TimerTick() As EventString

    ''' <summary>
    ''' Global events are sorted separately from window events. Orders 4.1 to 4.3 place the change
    ''' events between Validating and KeyPress, which leaves a gap at 5.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("单击控件后执行"), PropertyOrder(1), System.ComponentModel.Category("全局事件"), HelpID("0732"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property Click() As EventString
    ''' <summary>
    ''' Order 1.1 slots DoubleClick between Click at 1 and Enter at 2.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("双击控件后执行"), PropertyOrder(1.1), System.ComponentModel.Category("全局事件"), HelpID("0733"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property DoubleClick() As EventString
    ''' <summary>
    ''' Enter, Leave and Validating take the whole numbers 2 to 4 in sequence.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("选择控件后执行"), PropertyOrder(2), System.ComponentModel.Category("全局事件"), HelpID("0734"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property Enter() As EventString
    <IsEventProperty(True), System.ComponentModel.Description("离开控件后执行"), PropertyOrder(3), System.ComponentModel.Category("全局事件"), HelpID("0735"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property Leave() As EventString
    ''' <summary>
    ''' Validating at 4 is the anchor that the fractional change-event orders 4.1 to 4.3 sort after.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("离开控件前执行，通常用来对输入内容进行校对。"), PropertyOrder(4), System.ComponentModel.Category("全局事件"), HelpID("0736"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property Validating() As EventString
    ''' <summary>
    ''' ValueChanged, TextChanged and CheckedChanged sort by their fractional orders, 4.1 then 4.2
    ''' then 4.3, and not by name.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("值改变后执行"), PropertyOrder(4.1), System.ComponentModel.Category("全局事件"), HelpID("0769"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property ValueChanged() As EventString
    <IsEventProperty(True), System.ComponentModel.Description("文本改变后执行"), PropertyOrder(4.2), System.ComponentModel.Category("全局事件"), HelpID("0768"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property TextChanged() As EventString
    <IsEventProperty(True), System.ComponentModel.Description("Checked(选中)属性发生变化后执行。"), PropertyOrder(4.3), System.ComponentModel.Category("全局事件"), HelpID("0781"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property CheckedChanged() As EventString

    ''' <summary>
    ''' The key events resume at whole number 6 and run through 8.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("输入字符时执行"), PropertyOrder(6), System.ComponentModel.Category("全局事件"), HelpID("0739"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property KeyPress() As EventString
    <IsEventProperty(True), System.ComponentModel.Description("压下按键时执行"), PropertyOrder(7), System.ComponentModel.Category("全局事件"), HelpID("0741"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property KeyDown() As EventString
    <IsEventProperty(True), System.ComponentModel.Description("松开按键执行"), PropertyOrder(8), System.ComponentModel.Category("全局事件"), HelpID("0741"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property KeyUp() As EventString

    ''' <summary>
    ''' The mouse events run at consecutive orders 9 to 14, with MouseDown and MouseUp after
    ''' MouseHover rather than next to Click.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("鼠标进入控件后执行"), PropertyOrder(9), System.ComponentModel.Category("全局事件"), HelpID("0743"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property MouseEnter() As EventString
    <IsEventProperty(True), System.ComponentModel.Description("鼠标离开控件后执行"), PropertyOrder(10), System.ComponentModel.Category("全局事件"), HelpID("0744"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property MouseLeave() As EventString
    <IsEventProperty(True), System.ComponentModel.Description("在控件上移动鼠标的时候执行"), PropertyOrder(11), System.ComponentModel.Category("全局事件"), HelpID("1320"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property MouseMove() As EventString
    <IsEventProperty(True), System.ComponentModel.Description("鼠标停留在控件上的时候执行"), PropertyOrder(12), System.ComponentModel.Category("全局事件"), HelpID("0745"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property MouseHover() As EventString
    <IsEventProperty(True), System.ComponentModel.Description("按下鼠标后执行"), PropertyOrder(13), System.ComponentModel.Category("全局事件"), HelpID("0746"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property MouseDown() As EventString
    ''' <summary>
    ''' MouseUp at 14 is the highest order among the global events, so any new global event needs an
    ''' order above 14 to appear after it.
    ''' </summary>
    <IsEventProperty(True), System.ComponentModel.Description("松开鼠标后执行"), PropertyOrder(14), System.ComponentModel.Category("全局事件"), HelpID("0747"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property MouseUp() As EventString
#End Region

#Region "大小和位置"
    ''' <summary>
    ''' Kept out of the grid, where Width and Height are the entries for the window's dimensions.
    ''' Both are stored apart from this value.
    ''' </summary>
    <Browsable(False), OnlyForDesigner(True)> Public Property Size As Size
#End Region

End Class
