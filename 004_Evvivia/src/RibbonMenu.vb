''' <summary>
''' Models context menus as objects whose public properties are edited in a property grid.
''' ContextMenuItem is a single command, ContextSubMenu extends it with nested items and open and
''' close scripts, ContextMenu2 is a top-level menu, and ContextMenuContainer holds the list of
''' menus. Each readable property stores and returns one private field unchanged, with no validation
''' and no change notification. The System.ComponentModel attributes give each property its grid
''' category, caption, description, default and editor. Event properties hold an EventString script
''' edited through CodeEditor rather than a .NET event, and every item collection is write-only and
''' keeps nothing.
''' </summary>
<CodeCategory("ContextCommand")> _
Friend Class ContextMenuItem
    Inherits RibbonItem2

    ''' <summary>
    ''' Grid caption 标题; it has no initializer, so it is Nothing until set.
    ''' </summary>
    Private FText As String
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(2), _
    System.ComponentModel.DisplayName("标题")> _
    Public Property Text() As String
        Get
            Return FText
        End Get
        Set(ByVal value As String)
            FText = value
        End Set
    End Property

    ''' <summary>
    ''' The icon is kept as a string, not as image data, and ImageSelector supplies it in the grid;
    ''' nothing here checks the 16×16 size the description asks for.
    ''' </summary>
    Private FImage As String
    <System.ComponentModel.Editor(GetType(ImageSelector), _
      GetType(System.Drawing.Design.UITypeEditor)), _
      System.ComponentModel.Category("属性"), _
      PropertyOrder(3), _
      System.ComponentModel.DisplayName("图标"), _
      System.ComponentModel.Description("一个16*16尺寸的图标，或者对应大小的图片。")> _
Public Property Image() As String
        Get
            Return FImage
        End Get
        Set(ByVal value As String)
            FImage = value
        End Set
    End Property


    Private FToolTip As String
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(4), _
    System.ComponentModel.DisplayName("提示")> _
    Public Property ToolTip() As String
        Get
            Return FToolTip
        End Get
        Set(ByVal value As String)
            FToolTip = value
        End Set
    End Property

    ''' <summary>
    ''' Starts True to match DefaultValue(True). The grid compares the current value with that
    ''' attribute to tell whether it was changed, so the initializer and the attribute must be
    ''' changed together.
    ''' </summary>
    Private FEnabled As Boolean = True
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(7), _
    System.ComponentModel.DisplayName("可用"), _
    System.ComponentModel.DefaultValue(True)> _
Public Property Enabled() As Boolean
        Get
            Return FEnabled
        End Get
        Set(ByVal value As Boolean)
            FEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' Same pairing as FEnabled: True here and True in DefaultValue.
    ''' </summary>
    Private FVisible As Boolean = True
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(8), _
    System.ComponentModel.DisplayName("可见"), _
    System.ComponentModel.DefaultValue(True)> _
    Public Property Visible() As Boolean
        Get
            Return FVisible
        End Get
        Set(ByVal value As Boolean)
            FVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Only stores the flag. Setting it raises nothing, because CheckedChanged is a stored script
    ''' and not an event this setter fires.
    ''' </summary>
    Private FChecked As Boolean = False
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(9), _
    System.ComponentModel.DisplayName("选中"), _
    System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Description("是否在菜单项目左侧显示选中标记。")> _
    Public Property Checked() As Boolean
        Get
            Return FChecked
        End Get
        Set(ByVal value As Boolean)
            FChecked = value
        End Set
    End Property

    ''' <summary>
    ''' A plain flag: no member of this class reads it or changes FChecked.
    ''' </summary>
    Private FCheckAutoToggle As Boolean = False
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(10), _
    System.ComponentModel.DisplayName("自动选中"), _
    System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Description("单击菜单项目，是否自动切换其选中状态。")> _
    Public Property CheckAutoToggle() As Boolean
        Get
            Return FCheckAutoToggle
        End Get
        Set(ByVal value As Boolean)
            FCheckAutoToggle = value
        End Set
    End Property

    ''' <summary>
    ''' Starts False, matching its DefaultValue attribute; setting it has no side effect.
    ''' </summary>
    Private FDelimiter As Boolean = False
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(11), _
    System.ComponentModel.DisplayName("显示分割线"), _
    System.ComponentModel.DefaultValue(False)> _
Public Property Delimiter() As Boolean
        Get
            Return FDelimiter
        End Get
        Set(ByVal value As Boolean)
            FDelimiter = value
        End Set
    End Property

    ''' <summary>
    ''' The script sits under the 事件 category with the other EventString settings, apart from the 属性
    ''' settings above.
    ''' </summary>
    Private FClick As EventString
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    HelpID("1331"), _
    PropertyOrder(0.1), _
    System.ComponentModel.Description("单击菜单项目后执行。")> _
Public Property Click() As EventString
        Get
            Return FClick
        End Get
        Set(ByVal value As EventString)
            FClick = value
        End Set
    End Property

    Private FCheckedChanged As EventString
    ''' <summary>
    ''' The grid assigns the script and reads it back from FCheckedChanged.
    ''' </summary>
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    HelpID("1332"), _
    PropertyOrder(0.2), _
    System.ComponentModel.Description("选中状态改变后执行。")> _
    Public Property CheckedChanged() As EventString
        Get
            Return FCheckedChanged
        End Get
        Set(ByVal value As EventString)
            FCheckedChanged = value
        End Set
    End Property
End Class


''' <summary>
''' Inherits every ContextMenuItem setting and adds nested items and open and close scripts; its
''' inherited Click is hidden further down.
''' </summary>
<CodeCategory("ContextCommandMenu")> _
Friend Class ContextSubMenu
    Inherits ContextMenuItem

    ''' <summary>
    ''' Write-only with an empty setter, so an assigned table is dropped and cannot be read back.
    ''' What the property carries is its attributes, which attach RibbonItemCollectionEditor in the
    ''' grid.
    ''' </summary>
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(100), _
    System.ComponentModel.DisplayName("子菜单项目"), _
    System.ComponentModel.Editor(GetType(RibbonItemCollectionEditor), _
      GetType(System.Drawing.Design.UITypeEditor))> _
    Public WriteOnly Property Items() As System.Collections.Hashtable
        Set(ByVal value As System.Collections.Hashtable)
        End Set
    End Property

#Region "菜单"
    ''' <summary>
    ''' Script for when the sub-menu opens; like Closed below, it is stored as given.
    ''' </summary>
    Private FPopup As EventString
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    HelpID("1335"), _
    PropertyOrder(3), _
    System.ComponentModel.Description("展开菜单的时候执行。")> _
Public Property Popup() As EventString
        Get
            Return FPopup
        End Get
        Set(ByVal value As EventString)
            FPopup = value
        End Set
    End Property


    Private FClosed As EventString
    <System.ComponentModel.Category("事件"), _
        IsEventProperty(True), _
        System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
        HelpID("1336"), _
        PropertyOrder(4), _
        System.ComponentModel.Description("关闭菜单的时候执行。")> _
Public Property Closed() As EventString
        Get
            Return FClosed
        End Get
        Set(ByVal value As EventString)
            FClosed = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Shadows hides ContextMenuItem.Click only when the object is typed as ContextSubMenu.
    ''' Browsable(False) marks it to be left out of the grid and its empty setter drops values, but
    ''' through a ContextMenuItem reference the inherited Click still reads and writes FClick.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows WriteOnly Property Click() As EventString
        Set(ByVal value As EventString)
        End Set
    End Property
End Class


''' <summary>
''' Top-level context menu. It derives straight from RibbonItem2: of ContextMenuItem's properties
''' it has only its caption.
''' </summary>
<CodeCategory("ContextMenu")> _
Friend Class ContextMenu2
    Inherits RibbonItem2

    ''' <summary>
    ''' This is a separate field, because ContextMenu2 does not inherit from ContextMenuItem; the
    ''' two classes' Text properties share no storage.
    ''' </summary>
    Private FText As String
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(2), _
    System.ComponentModel.DisplayName("标题")> _
    Public Property Text() As String
        Get
            Return FText
        End Get
        Set(ByVal value As String)
            FText = value
        End Set
    End Property

    ''' <summary>
    ''' Same write-only pattern as ContextSubMenu.Items: the setter keeps nothing.
    ''' </summary>
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(100), _
    System.ComponentModel.DisplayName("菜单项目"), _
    System.ComponentModel.Editor(GetType(RibbonItemCollectionEditor), _
      GetType(System.Drawing.Design.UITypeEditor))> _
    Public WriteOnly Property Items() As System.Collections.Hashtable
        Set(ByVal value As System.Collections.Hashtable)
        End Set
    End Property

#Region "菜单"

    ''' <summary>
    ''' These mirror ContextSubMenu's Popup and Closed but are separate members, since neither class
    ''' derives from the other.
    ''' </summary>
    Private FPopup As EventString
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    HelpID("1329"), _
    PropertyOrder(2), _
    System.ComponentModel.Description("打开快捷菜单的时候执行。")> _
Public Property Popup() As EventString
        Get
            Return FPopup
        End Get
        Set(ByVal value As EventString)
            FPopup = value
        End Set
    End Property

    Private FClosed As EventString
    <System.ComponentModel.Category("事件"), _
        IsEventProperty(True), _
        System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
        HelpID("1330"), _
        PropertyOrder(3), _
        System.ComponentModel.Description("关闭快捷菜单的时候执行。")> _
Public Property Closed() As EventString
        Get
            Return FClosed
        End Get
        Set(ByVal value As EventString)
            FClosed = value
        End Set
    End Property

#End Region

End Class


''' <summary>
''' Has no base class; its single ContextMenus property keeps nothing, like the other item
''' collections.
''' </summary>
Friend Class ContextMenuContainer

    <System.ComponentModel.Category("属性"), _
    PropertyOrder(5), _
    System.ComponentModel.DisplayName("快捷菜单"), _
    System.ComponentModel.Editor(GetType(RibbonItemCollectionEditor), _
      GetType(System.Drawing.Design.UITypeEditor))> _
     Public WriteOnly Property ContextMenus() As System.Collections.Hashtable
        Set(ByVal value As System.Collections.Hashtable)
        End Set
    End Property
End Class
