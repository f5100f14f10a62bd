Imports System.ComponentModel

''' <summary>
''' Holds the ribbon's settings as edited in the property grid: display options plus one EventString
''' per user script hook. This class only stores these values; nothing here builds the ribbon or
''' runs a script.
''' </summary>
<CodeCategory("Ribbon")> Friend Class AppRibbon

    ''' <summary>
    ''' Private and exposed by no property here, so it stays outside what the property grid lists
    ''' and can be reached only from inside this class.
    ''' </summary>
    Private _visualStyle As VisualStyleEnum
    ''' <summary>
    ''' Backing field for Text. It starts as Nothing, so Text returns Nothing rather than an empty
    ''' string until a value is assigned.
    ''' </summary>
    Private _text As String
    ''' <summary>
    ''' Holds the string the Image property is given. It stays Nothing until a choice is made in the
    ''' grid or code assigns one.
    ''' </summary>
    Private _image As String
    ''' <summary>
    ''' Both minimize flags start as False, the Visual Basic default for an unassigned Boolean
    ''' field.
    ''' </summary>
    Private _allowMinimize As Boolean
    Private _minimized As Boolean
    Private _showFileName As Boolean
    ''' <summary>
    ''' These four DataRow references and menuTable are private. Of them, only menuTable can be
    ''' reached from outside, through the read-only DataTable property.
    ''' </summary>
    Private ribbonRow As System.Data.DataRow
    Private qatRow As System.Data.DataRow
    ''' <summary>
    ''' QAT, ConfigToolBar, ApplicationMenu, ContextMenus and Tabs are Friend fields, not
    ''' properties. Any code in the assembly can read or replace them directly, and the property
    ''' grid does not show them because it lists only public properties.
    ''' </summary>
    Friend QAT As QuickAccessMenu
    Private configToolBarRow As System.Data.DataRow
    Friend ConfigToolBar As AppMenuItem
    Private applicationMenuRow As System.Data.DataRow
    Friend ApplicationMenu As StartMenu
    Friend ContextMenus As ContextMenuContainer
    Friend Tabs As RibbonTabs
    ''' <summary>
    ''' There is no setter for DataTable, so code outside this class can change the rows of this
    ''' table but cannot swap in a different table.
    ''' </summary>
    Private menuTable As System.Data.DataTable
    ''' <summary>
    ''' These are the backing fields for the event hooks below. Each stays Nothing until a script is
    ''' assigned.
    ''' </summary>
    Private _click As EventString
    Private _doubleClick As EventString
    Private _changeCanceled As EventString
    Private _changeCommitted As EventString
    Private _textChanged As EventString
    Private _gotFocus As EventString
    Private _lostFocus As EventString
    Private _checkedChanged As EventString
    Private _pressedChanged As EventString
    Private _pressedButtonChanged As EventString
    Private _selectedIndexChanged As EventString
    Private _dropDown As EventString
    Private _dropDownClosed As EventString
    Private _dialogLauncherClick As EventString
    Private _selectTab As EventString
    Private _deselectTab As EventString
    Private _systemIdle As EventString
    Private _mainTableChanged As EventString
    Private _currentTableChanged As EventString
    Private _currentChanged As EventString
    Private _positionChanged As EventString
    Private _afterSelChange As EventString
    Private _afterSelRangeChange As EventString
    Private _load As EventString
    Private _loadUserSetting As EventString

    ''' <summary>
    ''' Returns the same DataTable instance, not a copy, so changes made through it alter the table
    ''' this object holds.
    ''' </summary>
    Friend ReadOnly Property DataTable() As System.Data.DataTable
        Get
            ' A caller gets Nothing while menuTable is unset. Rows it adds or removes through the
            ' result change the table this object keeps.
            Return menuTable
        End Get
    End Property

    ''' <summary>
    ''' DisplayName changes only the label shown in the grid, while code still uses the name Text.
    ''' PropertyOrder(1) puts it first among the 属性 entries.
    ''' </summary>
    <DisplayName("标题"), Category("属性"), PropertyOrder(1)> _
    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            ' Stored as given with no check, so Nothing or an empty string is kept as is.
            _text = Value
        End Set
    End Property


    ''' <summary>
    ''' Stores the choice as a String set through the ImageSelector editor, not as an Image object.
    ''' </summary>
    <DisplayName("图标"), Category("属性"), Editor(GetType(ImageSelector), GetType(Drawing.Design.UITypeEditor))> _
    <Description("一个32*32尺寸的图标，或者对应大小的图片。"), PropertyOrder(3)> _
    Public Property Image() As String
        Get
            ' Returns the stored string unchanged. Turning it into a picture is left to whatever
            ' reads it.
            Return _image
        End Get
        Set(ByVal Value As String)
            ' The ImageSelector editor runs only when the value is edited in the grid. An
            ' assignment from code bypasses it, and nothing here checks that the string names an
            ' existing image.
            _image = Value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue only tells the property grid which value counts as unchanged, shown unbolded
    ''' and restored by Reset. It does not initialise the field. Here the field starts as False,
    ''' matching it.
    ''' </summary>
    <DisplayName("允许最小化"), Category("属性"), DefaultValue(False), PropertyOrder(3.1)> _
    Public Property AllowMinimize() As Boolean
        Get
            ' Only reports the flag. Nothing in this class acts on it.
            Return _allowMinimize
        End Get
        Set(ByVal Value As Boolean)
            ' Stored with no side effect. Minimized is not reset when this is turned off.
            _allowMinimize = Value
        End Set
    End Property

    ''' <summary>
    ''' As numbers, 3.1 &lt; 3.11 &lt; 3.2, so this order sits after AllowMinimize and before
    ''' ShowFileName, keeping the two minimize options together.
    ''' </summary>
    <DisplayName("默认最小化"), Category("属性"), DefaultValue(False), PropertyOrder(3.11)> _
    Public Property Minimized() As Boolean
        Get
            Return _minimized
        End Get
        Set(ByVal Value As Boolean)
            ' Independent of AllowMinimize: setting this to True does not turn AllowMinimize on.
            ' All four combinations can be stored, and the code applying them must decide what
            ' Minimized True with AllowMinimize False means.
            _minimized = Value
        End Set
    End Property
    ''' <summary>
    ''' Order 3.2 is the highest among the 属性 orders (1, 3, 3.1, 3.11, 3.2), so this option is
    ''' listed last in that category.
    ''' </summary>
    <DisplayName("显示文件名"), Category("属性"), DefaultValue(True), PropertyOrder(3.2)> _
    <Description("是否在标题栏显示当前打开文件的名称。")> Public Property ShowFileName() As Boolean
        Get
            Return _showFileName
        End Get
        Set(ByVal Value As Boolean)
            ' Stored as given. Nothing here updates a title bar when the flag changes.
            _showFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Each event hook stores user script as an EventString edited with CodeEditor and flagged by
    ''' IsEventProperty(True). Properties declared without an access modifier are Public in Visual
    ''' Basic. Global events share HelpID 1129 and take orders 1 to 17, with order 8 free.
    ''' </summary>
    <Description("单击某按钮后执行。"), Category("全局事件"), PropertyOrder(1), HelpID("1129"), IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> Property Click() As EventString
        Get
            ' Callers must test the result for Nothing before using it, since a hook with no
            ' assigned script returns no EventString.
            Return _click
        End Get
        Set(ByVal Value As EventString)
            ' The value is kept with no check, and assigning Nothing clears the hook.
            _click = Value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) hides this hook from the property grid, so users cannot set it there. Code
    ''' can still assign it.
    ''' </summary>
    <Description("双击某按钮后执行。"), Category("全局事件"), PropertyOrder(2), HelpID("1129"), IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    <Browsable(False)> Property DoubleClick() As EventString
        Get
            ' Although hidden, it keeps order 2, so in the visible list ChangeCanceled at order 3
            ' follows Click directly.
            Return _doubleClick
        End Get
        Set(ByVal Value As EventString)
            _doubleClick = Value
        End Set
    End Property

    ''' <summary>
    ''' The Category text must match 全局事件 exactly for this hook to group with the other global
    ''' events. Any other string would open a separate group in the grid.
    ''' </summary>
    <Description("某编辑框取消修改后执行。"), Category("全局事件"), PropertyOrder(3), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property ChangeCanceled() As EventString
        Get
            ' The Editor attribute is repeated on each hook because attributes belong to a single
            ' member. Without it, the grid would not use CodeEditor for this property.
            Return _changeCanceled
        End Get
        Set(ByVal Value As EventString)
            _changeCanceled = Value
        End Set
    End Property

    ''' <summary>
    ''' ChangeCommitted at order 4 sits right after ChangeCanceled at order 3, so the two outcomes
    ''' of an edit appear side by side.
    ''' </summary>
    <Description("某编辑框提交修改后执行。"), Category("全局事件"), PropertyOrder(4), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property ChangeCommitted() As EventString
        Get
            ' Returns Nothing until a script is assigned, like every other hook here.
            Return _changeCommitted
        End Get
        Set(ByVal Value As EventString)
            _changeCommitted = Value
        End Set
    End Property

    <Description("某编辑框内容改变后执行。"), Category("全局事件"), PropertyOrder(5), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property TextChanged() As EventString
        Get
            ' TextChanged is its own hook with its own field. Scripts set on ChangeCommitted are
            ' not copied here.
            Return _textChanged
        End Get
        Set(ByVal Value As EventString)
            _textChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' GotFocus at order 6 and LostFocus at order 7 keep the pair of focus hooks next to each
    ''' other.
    ''' </summary>
    <Description("某编辑框获得输入焦点后执行。"), Category("全局事件"), PropertyOrder(6), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property GotFocus() As EventString
        Get
            Return _gotFocus
        End Get
        Set(ByVal Value As EventString)
            _gotFocus = Value
        End Set
    End Property

    <Description("某编辑框失去输入焦点后执行。"), Category("全局事件"), PropertyOrder(7), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property LostFocus() As EventString
        Get
            ' Returns Nothing until a script is assigned.
            Return _lostFocus
        End Get
        Set(ByVal Value As EventString)
            _lostFocus = Value
        End Set
    End Property

    ''' <summary>
    ''' CheckedChanged takes order 9. The unused 8 adds no blank entry, since the order values only
    ''' rank the hooks.
    ''' </summary>
    <Description("某检查框的选中状态改变后执行。"), Category("全局事件"), PropertyOrder(9), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property CheckedChanged() As EventString
        Get
            Return _checkedChanged
        End Get
        Set(ByVal Value As EventString)
            _checkedChanged = Value
        End Set
    End Property

    <Description("某状态按钮的状态改变后执行。"), Category("全局事件"), PropertyOrder(10), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property PressedChanged() As EventString
        Get
            ' PressedChanged and PressedButtonChanged have separate backing fields, so assigning
            ' one leaves the other unchanged.
            Return _pressedChanged
        End Get
        Set(ByVal Value As EventString)
            _pressedChanged = Value
        End Set
    End Property

    <Description("在状态分组中，某一个状态按钮的状态改变后执行。"), Category("全局事件"), PropertyOrder(11), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property PressedButtonChanged() As EventString
        Get
            ' Returns Nothing until a script is assigned. The single-button hook above keeps a
            ' separate field.
            Return _pressedButtonChanged
        End Get
        Set(ByVal Value As EventString)
            _pressedButtonChanged = Value
        End Set
    End Property

    <Description("在某组合框中选择不同项目后执行。"), Category("全局事件"), PropertyOrder(12), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property SelectedIndexChanged() As EventString
        Get
            ' Returns the SelectedIndexChanged script as stored, or Nothing.
            Return _selectedIndexChanged
        End Get
        Set(ByVal Value As EventString)
            _selectedIndexChanged = Value
        End Set
    End Property

    <Description("打开下拉列表或菜单的时候执行。"), Category("全局事件"), PropertyOrder(13), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property DropDown() As EventString
        Get
            ' DropDown and DropDownClosed are independent. A script on one does not imply one on
            ' the other, so either may be Nothing alone.
            Return _dropDown
        End Get
        Set(ByVal Value As EventString)
            _dropDown = Value
        End Set
    End Property

    <Description("关闭下拉列表或菜单的时候执行。"), Category("全局事件"), PropertyOrder(14), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property DropDownClosed() As EventString
        Get
            Return _dropDownClosed
        End Get
        Set(ByVal Value As EventString)
            ' Stored with no check. Assigning Nothing clears only the close hook.
            _dropDownClosed = Value
        End Set
    End Property

    <Description("单击某分组的对话按钮后执行"), Category("全局事件"), PropertyOrder(15), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property DialogLauncherClick() As EventString
        Get
            ' Returns the DialogLauncherClick script as stored, or Nothing.
            Return _dialogLauncherClick
        End Get
        Set(ByVal Value As EventString)
            _dialogLauncherClick = Value
        End Set
    End Property

    <Description("选择某功能区后执行。"), Category("全局事件"), PropertyOrder(16), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property SelectTab() As EventString
        Get
            ' SelectTab at order 16 and DeselectTab at order 17 are separate fields. Either may be
            ' assigned without the other.
            Return _selectTab
        End Get
        Set(ByVal Value As EventString)
            _selectTab = Value
        End Set
    End Property

    <Description("离开某功能区后执行。"), Category("全局事件"), PropertyOrder(17), HelpID("1129"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property DeselectTab() As EventString
        Get
            Return _deselectTab
        End Get
        Set(ByVal Value As EventString)
            ' DeselectTab is the last global event, at order 17, the highest order in 全局事件.
            _deselectTab = Value
        End Set
    End Property

    ''' <summary>
    ''' System events use HelpID 1130 and their own order sequence starting at 0, separate from the
    ''' global events.
    ''' </summary>
    <Description("系统空闲的时候执行。"), Category("系统事件"), PropertyOrder(0), HelpID("1130"), IsEventProperty(True)> _
          <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property SystemIdle() As EventString
        Get
            ' Like the global hooks, it returns Nothing until a script is assigned.
            Return _systemIdle
        End Get
        Set(ByVal Value As EventString)
            _systemIdle = Value
        End Set
    End Property

    ''' <summary>
    ''' Its order 1 does not clash with Click's order 1, because each category keeps its own
    ''' sequence.
    ''' </summary>
    <Description("选择不同主表后执行。"), Category("系统事件"), PropertyOrder(1), HelpID("1130"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property MainTableChanged() As EventString
        Get
            Return _mainTableChanged
        End Get
        Set(ByVal Value As EventString)
            _mainTableChanged = Value
        End Set
    End Property

    <Description("选择不同表后执行。"), Category("系统事件"), PropertyOrder(2), HelpID("1130"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property CurrentTableChanged() As EventString
        Get
            ' Returns the CurrentTableChanged script, or Nothing. It is separate from
            ' MainTableChanged above.
            Return _currentTableChanged
        End Get
        Set(ByVal Value As EventString)
            _currentTableChanged = Value
        End Set
    End Property

    <Description("选择不同行后执行。"), Category("系统事件"), PropertyOrder(4), HelpID("1130"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property CurrentChanged() As EventString
        Get
            ' Returns the CurrentChanged script as stored, or Nothing.
            Return _currentChanged
        End Get
        Set(ByVal Value As EventString)
            _currentChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' PositionChanged takes order 5 and AfterSelChange takes 5.1, so AfterSelChange follows it.
    ''' Order 3 in this category is free.
    ''' </summary>
    <Description("选择不同行位置后执行。"), Category("系统事件"), PropertyOrder(5), HelpID("1130"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property PositionChanged() As EventString
        Get
            Return _positionChanged
        End Get
        Set(ByVal Value As EventString)
            ' Stored with no check. This field is separate from _currentChanged, so the row-change
            ' and row-position hooks are set independently.
            _positionChanged = Value
        End Set
    End Property

    <Description("选择不同的单元格后执行，也就是表的RowSel、ColSel属性发生变化后执行。"), Category("系统事件"), PropertyOrder(5.1), HelpID("1130"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property AfterSelChange() As EventString
        Get
            Return _afterSelChange
        End Get
        Set(ByVal Value As EventString)
            _afterSelChange = Value
        End Set
    End Property

    ''' <summary>
    ''' Order 6 follows AfterSelChange at 5.1, keeping the two selection hooks next to each other.
    ''' </summary>
    <Description("在表中选择不同区域后执行，也就是表的TopRow、LeftCol、BottomRow、RightCol等属性发生变化后执行。"), Category("系统事件"), PropertyOrder(6), HelpID("1130"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property AfterSelRangeChange() As EventString
        Get
            Return _afterSelRangeChange
        End Get
        Set(ByVal Value As EventString)
            ' Stored with no check. Assigning Nothing clears only the range hook, not
            ' AfterSelChange.
            _afterSelRangeChange = Value
        End Set
    End Property

    <Description("生成菜单后执行，通常用来做一些初始化工作。"), Category("系统事件"), PropertyOrder(7), HelpID("1130"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property Load() As EventString
        Get
            ' Load at order 7 comes before LoadUserSetting at order 8, the last entry in 系统事件.
            Return _load
        End Get
        Set(ByVal Value As EventString)
            ' Stored as given. Nothing in this class runs the script.
            _load = Value
        End Set
    End Property

    ''' <summary>
    ''' This property reads and writes the assigned script, which is held in _loadUserSetting.
    ''' </summary>
    <Description("打开系统或者切换用户之后执行，可以在此针对用户进行权限方面的设置。"), Category("系统事件"), PropertyOrder(8), HelpID("1130"), IsEventProperty(True)> _
      <Editor(GetType(CodeEditor), GetType(Drawing.Design.UITypeEditor))> _
    Property LoadUserSetting() As EventString
        Get
            Return _loadUserSetting
        End Get
        Set(ByVal Value As EventString)
            ' Stored with no check, like every other hook. Assigning Nothing clears it.
            _loadUserSetting = Value
        End Set

    End Property

End Class
