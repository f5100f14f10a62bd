''' <summary>
''' Models further ribbon parts for a property grid through a chain of base classes. RibbonItem3
''' adds a tooltip, enabled and visible flags, an item collection and mouse scripts to RibbonItem2,
''' and QuickAccessMenu and AppMenuItem derive from it. RibbonTextBox2 and RibbonDropDownItem build
''' on RibbonButton3, RibbonComboBox2 builds on RibbonTextBox2, and StartMenu builds on
''' RibbonDropDownItem. Derived classes take inherited settings out of the grid by redeclaring them
''' with Shadows under Browsable(False), either read-only and passing MyBase's value through, or
''' write-only. Each setting with its own field stores and returns that field unchanged, with no
''' range check, and each collection setting is write-only and keeps nothing.
''' </summary>
<HelpID("1095")> _
Friend Class QuickAccessMenu
    Inherits RibbonItem3

    ''' <summary>
    ''' Shadows makes Name read-only only through a QuickAccessMenu reference. Code that holds the
    ''' object as a RibbonItem3 or RibbonItem2 still reaches the base Name, and this getter returns
    ''' that same value.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property Name() As String
        Get
            Return MyBase.Name
        End Get
    End Property

    ''' <summary>
    ''' MyBase here is RibbonItem3, so this returns RibbonItem3's FEnabled. It is True unless set
    ''' through a base-typed reference, since this class offers no setter.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
    End Property

    ''' <summary>
    ''' Starts False; unlike the flags in RibbonItem3, it has no DefaultValue attribute.
    ''' </summary>
    Private FBelowRibbon As Boolean = False
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(100), _
    System.ComponentModel.DisplayName("处于下端"), _
    System.ComponentModel.Description("快速访问菜单是否位于Ribbon的下方。")> _
    Public Property BelowRibbon() As Boolean
        Get
            Return FBelowRibbon
        End Get
        Set(ByVal value As Boolean)
            FBelowRibbon = value
        End Set
    End Property

End Class


''' <summary>
''' Hides three inherited settings from the grid and adds none of its own, so its visible settings
''' all come from RibbonItem3.
''' </summary>
<HelpID("1098")> _
Friend Class AppMenuItem
    Inherits RibbonItem3

    <System.ComponentModel.Browsable(False)> _
Public Shadows ReadOnly Property Name() As String
        Get
            Return MyBase.Name
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
Public Shadows ReadOnly Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
    End Property

    ''' <summary>
    ''' Returns RibbonItem3's FVisible, which is True by default. As with Name and Enabled, the base
    ''' setter stays reachable through a RibbonItem3 reference.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
Public Shadows ReadOnly Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
    End Property

End Class


''' <summary>
''' Keeps Items, DropDown and DropDownClosed from RibbonDropDownItem, hides image and layout
''' settings, and adds a width, a recent-file count and two further item panes.
''' </summary>
<HelpID("1092")> _
Friend Class StartMenu
    Inherits RibbonDropDownItem

#Region "Browsable(False)"
    <System.ComponentModel.Browsable(False)> _
 Public Shadows ReadOnly Property Name() As String
        Get
            Return MyBase.Name
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
    End Property

    ''' <summary>
    ''' RibbonDropDownItem declares none of TextImageRelation, LargeImage, SmallImage or
    ''' AutoHideText, so these getters pass through to members declared on RibbonButton3 or above.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
Public Shadows ReadOnly Property TextImageRelation() As TextImageRelationEnum
        Get
            Return MyBase.TextImageRelation
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
Public Shadows ReadOnly Property LargeImage() As String
        Get
            Return MyBase.LargeImage
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
Public Shadows ReadOnly Property SmallImage() As String
        Get
            Return MyBase.SmallImage
        End Get
    End Property


    ''' <summary>
    ''' This one uses Overrides, not Shadows like the members around it. Virtual dispatch sends
    ''' every assignment, through any reference type, to this empty setter, so the value stays
    ''' whatever MyBase's getter reports.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overrides Property AutoHideText() As Boolean
        Get
            Return MyBase.AutoHideText
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Starts at 400 to match DefaultValue(400). With no range check, zero or negative widths are
    ''' stored as given.
    ''' </summary>
    Private FDropdownWidth As Integer = 400
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(90), _
    System.ComponentModel.DefaultValue(400), _
    System.ComponentModel.DisplayName("下拉宽度")> _
     Public Property DropdownWidth() As Integer
        Get
            Return FDropdownWidth
        End Get
        Set(ByVal value As Integer)
            FDropdownWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 6, matching DefaultValue(6), and is stored with no upper or lower bound.
    ''' </summary>
    Private FRecentFiles As Integer = 6
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(91), _
    System.ComponentModel.DefaultValue(6), _
    System.ComponentModel.DisplayName("最近文件个数"), _
     System.ComponentModel.Description("在开始菜单右侧显示最近打开过文件的个数")> _
    Public Property RecentFiles() As Integer
        Get
            Return FRecentFiles
        End Get
        Set(ByVal value As Integer)
            FRecentFiles = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only with an empty setter, like BottomPaneItems below: nothing assigned is kept.
    ''' </summary>
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(102), _
    System.ComponentModel.DisplayName("右侧项目"), _
  System.ComponentModel.Editor(GetType(RibbonItemCollectionEditor), _
      GetType(System.Drawing.Design.UITypeEditor))> _
     Public WriteOnly Property RightPaneItems() As System.Collections.Hashtable
        Set(ByVal value As System.Collections.Hashtable)
        End Set
    End Property

    <System.ComponentModel.Category("属性"), _
PropertyOrder(103), _
System.ComponentModel.DisplayName("底部项目"), _
  System.ComponentModel.Editor(GetType(RibbonItemCollectionEditor), _
      GetType(System.Drawing.Design.UITypeEditor))> _
 Public WriteOnly Property BottomPaneItems() As System.Collections.Hashtable
        Set(ByVal value As System.Collections.Hashtable)
        End Set
    End Property

#Region "事件"
    ''' <summary>
    ''' Shadows a DoubleClick inherited through RibbonDropDownItem. This version stores into
    ''' FDoubleClick but has no getter, and Browsable(False) marks it to be left out of the grid.
    ''' </summary>
    Private FDoubleClick As EventString
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(6), _
    System.ComponentModel.Description("双击鼠标后执行。")> _
Public Shadows WriteOnly Property DoubleClick() As EventString
        Set(ByVal value As EventString)
            FDoubleClick = value
        End Set
    End Property
#End Region

End Class


''' <summary>
''' Public, unlike the other classes here, and with no base class; its only member is the write-only
''' Tabs collection.
''' </summary>
Public Class RibbonTabs
    <System.ComponentModel.Category("属性"), _
   PropertyOrder(5), _
   System.ComponentModel.DisplayName("功能区"), _
  System.ComponentModel.Editor(GetType(RibbonItemCollectionEditor), _
      GetType(System.Drawing.Design.UITypeEditor))> _
 Public WriteOnly Property Tabs() As System.Collections.Hashtable
        Set(ByVal value As System.Collections.Hashtable)
        End Set
    End Property
End Class


''' <summary>
''' Adds a write-only item collection and open and close scripts to RibbonButton3; StartMenu
''' inherits all three.
''' </summary>
Friend Class RibbonDropDownItem
    Inherits RibbonButton3

    <System.ComponentModel.Category("属性"), _
    System.ComponentModel.Editor(GetType(RibbonItemCollectionEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.DisplayName("项目"), _
    PropertyOrder(100)> _
    Public WriteOnly Property Items() As System.Collections.Hashtable
        Set(ByVal value As System.Collections.Hashtable)
        End Set
    End Property

#Region "事件"

    ''' <summary>
    ''' RibbonComboBox2 does not derive from this class and declares its own FDropDown, so the two
    ''' never share a script.
    ''' </summary>
    Private FDropDown As EventString
    <System.ComponentModel.Category("事件"), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(3), _
    IsEventProperty(True), _
    System.ComponentModel.Description("打开下拉列表或菜单的时候执行。")> _
Public Property DropDown() As EventString
        Get
            Return FDropDown
        End Get
        Set(ByVal value As EventString)
            FDropDown = value
        End Set
    End Property

    ''' <summary>
    ''' Like DropDown above, FDropDownClosed is read back through this property.
    ''' </summary>
    Private FDropDownClosed As EventString
    <System.ComponentModel.Category("事件"), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(4), _
        IsEventProperty(True), _
    System.ComponentModel.Description("关闭下拉列表或菜单的时候执行。")> _
Public Property DropDownClosed() As EventString
        Get
            Return FDropDownClosed
        End Get
        Set(ByVal value As EventString)
            FDropDownClosed = value
        End Set
    End Property

#End Region

End Class


''' <summary>
''' Keeps label, content, width and length limit from RibbonTextBox2, and adds a drop-down limit,
''' list items and a selection-change script.
''' </summary>
<CodeCategory("RibbonComboBox"), _
HelpID("1114")> _
Friend Class RibbonComboBox2
    Inherits RibbonTextBox2

    ''' <summary>
    ''' The initializer and DefaultValue(12) both hold 12 and must change together; zero or negative
    ''' values are stored unchecked.
    ''' </summary>
    Private FMaxDropDownItems As Integer = 12
    <System.ComponentModel.Category("属性"), _
    System.ComponentModel.DefaultValue(12), _
    System.ComponentModel.DisplayName("最大下拉项目数"), _
    PropertyOrder(6)> _
    Public Property MaxDropDownItems() As Integer
        Get
            Return FMaxDropDownItems
        End Get
        Set(ByVal value As Integer)
            FMaxDropDownItems = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows an Items inherited from higher up the chain; this version is write-only and keeps
    ''' nothing.
    ''' </summary>
    <System.ComponentModel.Category("属性"), _
    System.ComponentModel.DisplayName("列表项目"), _
    System.ComponentModel.Editor(GetType(RibbonItemCollectionEditor), _
      GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(100)> _
    Public WriteOnly Shadows Property Items() As System.Collections.Hashtable
        Set(ByVal value As System.Collections.Hashtable)
        End Set
    End Property

#Region "事件"

    ''' <summary>
    ''' Shadows an inherited DropDown. Assignments through a RibbonComboBox2 reference land in this
    ''' FDropDown, while those through a base-typed reference reach the inherited member instead, so
    ''' the two can hold different scripts.
    ''' </summary>
    Private FDropDown As EventString
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(10), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.Description("显示下拉列表后执行。")> _
   Public Shadows Property DropDown() As EventString
        Get
            Return FDropDown
        End Get
        Set(ByVal value As EventString)
            FDropDown = value
        End Set
    End Property


    ''' <summary>
    ''' Same Shadows split as DropDown: this field is reached only through RibbonComboBox2-typed
    ''' access.
    ''' </summary>
    Private FDropDownClosed As EventString
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
 PropertyOrder(11), _
 System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
 System.ComponentModel.Description("关闭下拉列表后执行。")> _
Public Shadows Property DropDownClosed() As EventString
        Get
            Return FDropDownClosed
        End Get
        Set(ByVal value As EventString)
            FDropDownClosed = value
        End Set
    End Property


    ''' <summary>
    ''' Declared only here, so unlike DropDown it needs no Shadows.
    ''' </summary>
    Private FSelectedIndexChanged As EventString
    <System.ComponentModel.Category("事件"), _
        IsEventProperty(True), _
    PropertyOrder(11), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.Description("选择不同项目后执行。")> _
Public Property SelectedIndexChanged() As EventString
        Get
            Return FSelectedIndexChanged
        End Get
        Set(ByVal value As EventString)
            FSelectedIndexChanged = value
        End Set
    End Property

#End Region

End Class


<HelpID("1112"), _
CodeCategory("RibbonTextBox")> _
Friend Class RibbonTextBox2
    Inherits RibbonButton3

    ''' <summary>
    ''' The caption starts as the same string given in DefaultValue, so a new box counts as
    ''' unchanged; the two must be edited together.
    ''' </summary>
    Private FLabel As String = "标题:"
    <System.ComponentModel.Category("属性"), _
    System.ComponentModel.DefaultValue("标题:"), _
    PropertyOrder(1.1), _
    System.ComponentModel.DisplayName("标题")> _
Public Property Label() As String
        Get
            Return FLabel
        End Get
        Set(ByVal value As String)
            FLabel = value
        End Set
    End Property

    Private FText As String
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(1.2), _
    System.ComponentModel.DisplayName("内容")> _
    Public Property Text() As String
        Get
            Return FText
        End Get
        Set(ByVal value As String)
            FText = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0 with no DefaultValue attribute, and no check keeps it positive.
    ''' </summary>
    Private FTextAreaWidth As Integer
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(1.3), _
    System.ComponentModel.DisplayName("宽度")> _
Public Property TextAreaWidth() As Integer
        Get
            Return FTextAreaWidth
        End Get
        Set(ByVal value As Integer)
            FTextAreaWidth = value
        End Set
    End Property

    ''' <summary>
    ''' 0 matches DefaultValue(0); any value, negative included, is stored as given.
    ''' </summary>
    Private FMaxLength As Integer = 0
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(1.4), _
    System.ComponentModel.DefaultValue(0), _
    System.ComponentModel.DisplayName("最大长度"), _
     System.ComponentModel.Description("允许输入内容的最大长度")> _
    Public Property MaxLength() As Integer
        Get
            Return FMaxLength
        End Get
        Set(ByVal value As Integer)
            FMaxLength = value
        End Set
    End Property

    Private FChangeCanceled As EventString
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(0.1), _
    System.ComponentModel.Description("取消修改后执行。")> _
Public Property ChangeCanceled() As EventString
        Get
            Return FChangeCanceled
        End Get
        Set(ByVal value As EventString)
            FChangeCanceled = value
        End Set
    End Property

    Private FChangeCommitted As EventString
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(0.2), _
    System.ComponentModel.Description("提交修改后执行。")> _
Public Property ChangeCommitted() As EventString
        Get
            Return FChangeCommitted
        End Get
        Set(ByVal value As EventString)
            FChangeCommitted = value
        End Set
    End Property

    ''' <summary>
    ''' TextChanged, GotFocus and LostFocus share names with Windows Forms control events, but here
    ''' they are EventString settings that nothing in this class runs.
    ''' </summary>
    Private FTextChanged As EventString
    <System.ComponentModel.Category("事件"), _
 IsEventProperty(True), _
        PropertyOrder(0.3), _
        System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
 System.ComponentModel.Description("内容改变后执行。")> _
Public Property TextChanged() As EventString
        Get
            Return FTextChanged
        End Get
        Set(ByVal value As EventString)
            FTextChanged = value
        End Set
    End Property

    Private FGotFocus As EventString
    <System.ComponentModel.Category("事件"), _
 IsEventProperty(True), _
 PropertyOrder(0.4), _
 System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
 System.ComponentModel.Description("获得输入焦点后执行。")> _
Public Property GotFocus() As EventString
        Get
            Return FGotFocus
        End Get
        Set(ByVal value As EventString)
            FGotFocus = value
        End Set
    End Property

    Private FLostFocus As EventString
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
        PropertyOrder(0.5), _
        System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.Description("失去输入焦点后执行。")> _
Public Property LostFocus() As EventString
        Get
            Return FLostFocus
        End Get
        Set(ByVal value As EventString)
            FLostFocus = value
        End Set
    End Property

#Region "Browsable(False)"
    ''' <summary>
    ''' Hides LargeImage from the grid and drops assignments made through RibbonTextBox2 references;
    ''' MyBase's LargeImage stays reachable through a base-typed reference.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
Public Shadows WriteOnly Property LargeImage() As String
        Set(ByVal value As String)
        End Set
    End Property
#End Region

End Class


''' <summary>
''' Redeclares Enabled and Visible with Shadows, so those two get storage of their own here, apart
''' from any in RibbonItem2.
''' </summary>
Friend Class RibbonItem3
    Inherits RibbonItem2

    Private FToolTip As String
    <System.ComponentModel.Category("属性"), _
    PropertyOrder(2), _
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
    ''' True, matching DefaultValue(True); QuickAccessMenu's read-only Enabled reports this field.
    ''' </summary>
    Private FEnabled As Boolean = True
    <System.ComponentModel.Category("属性"), _
    System.ComponentModel.DisplayName("可用"), _
    PropertyOrder(3), _
     System.ComponentModel.DefaultValue(True)> _
 Public Shadows Property Enabled() As Boolean
        Get
            Return FEnabled
        End Get
        Set(ByVal value As Boolean)
            FEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' Same pairing as FEnabled; AppMenuItem's read-only Visible reports this field.
    ''' </summary>
    Private FVisible As Boolean = True
    <System.ComponentModel.Category("属性"), _
    System.ComponentModel.DisplayName("可见"), _
    PropertyOrder(4), _
     System.ComponentModel.DefaultValue(True)> _
     Public Shadows Property Visible() As Boolean
        Get
            Return FVisible
        End Get
        Set(ByVal value As Boolean)
            FVisible = value
        End Set
    End Property

    <System.ComponentModel.Category("属性"), _
    System.ComponentModel.Editor(GetType(RibbonItemCollectionEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.DisplayName("项目"), _
    PropertyOrder(5)> _
    Public WriteOnly Property Items() As System.Collections.Hashtable
        Set(ByVal value As System.Collections.Hashtable)
        End Set
    End Property

#Region "事件"

    ''' <summary>
    ''' Mouse scripts are stored as given; like the other EventString settings, they are not .NET
    ''' events.
    ''' </summary>
    Private FMouseEnter As EventString
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
        PropertyOrder(1), _
        System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    System.ComponentModel.Description("鼠标进入的时候执行。")> _
   Public Property MouseEnter() As EventString
        Get
            Return FMouseEnter
        End Get
        Set(ByVal value As EventString)
            FMouseEnter = value
        End Set
    End Property

    ''' <summary>
    ''' FMouseLeave is read back through this property.
    ''' </summary>
    Private FMouseLeave As EventString
    <System.ComponentModel.Category("事件"), _
    IsEventProperty(True), _
    PropertyOrder(2), _
    System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     System.ComponentModel.Description("鼠标离开的时候执行。")> _
 Public Property MouseLeave() As EventString
        Get
            Return FMouseLeave
        End Get
        Set(ByVal value As EventString)
            FMouseLeave = value
        End Set
    End Property
#End Region

End Class
