Option Compare Text
Imports System.ComponentModel

''' <summary>
''' 表示功能区。
''' </summary>
<CodeCategoryAttribute("RibbonTab"), HelpID("1086")> _
Friend Class RibbonTab2
    Inherits RibbonItem2

    ''' <summary>
    ''' Property-grid definition of a ribbon tab. Unlike RibbonGroup2, its setters assign without
    ''' comparing to the current value.
    ''' </summary>
    Private _text As String
    ''' <summary>
    ''' Holds an image chosen through ImageSelector, stored as text rather than as a bitmap. The
    ''' setter checks neither its size nor whether it exists, so the 16*16 rule in the description
    ''' is not enforced here.
    ''' </summary>
    Private _image As String
    ''' <summary>
    ''' Starts as True to match the DefaultValue(True) attribute on Enabled. If the two disagree,
    ''' the grid shows a new tab's value as changed, and a reset applies a value the tab never
    ''' started with.
    ''' </summary>
    Private _enabled As Boolean = True
    ''' <summary>
    ''' Pairs with Visible the same way _enabled pairs with Enabled: this True initializer has to
    ''' match DefaultValue(True) on Visible.
    ''' </summary>
    Private _visible As Boolean = True
    Private _toolTip As String
    ''' <summary>
    ''' The five EventString fields back the properties in the 事件 category. None has an initializer,
    ''' so each holds its type's default until a script is assigned, either through CodeEditor or in
    ''' code.
    ''' </summary>
    Private _selectTab As EventString
    Private _deselectTab As EventString
    Private _doubleClick As EventString
    Private _mouseEnter As EventString
    Private _mouseLeave As EventString

    ''' <summary>
    ''' The PropertyOrder values 2 to 7 follow the 属性 entries in declaration order: Text, Image,
    ''' ToolTip, Enabled, Visible, Items. The event entries are numbered 1 to 5 again within 事件.
    ''' </summary>
    <PropertyOrder(2), DisplayName("标题"), Category("属性")> _
    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            _text = Value
        End Set
    End Property

    <PropertyOrder(3), Description("一个16*16尺寸的图标，或者对应大小的图片。"), DisplayName("图标"), _
    Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor)), Category("属性")> _
    Public Property Image() As String
        Get
            Return _image
        End Get
        Set(ByVal Value As String)
            _image = Value
        End Set
    End Property

    <Category("属性"), DisplayName("提示"), PropertyOrder(4)> _
    Public Property ToolTip() As String
        Get
            Return _toolTip
        End Get
        Set(ByVal Value As String)
            ' The tooltip text is stored as given; Nothing and empty text are both accepted.
            _toolTip = Value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue(True) lets the grid treat True as the unchanged state of Enabled, which holds
    ''' only while _enabled is also initialized to True.
    ''' </summary>
    <DisplayName("可用"), PropertyOrder(5), Category("属性"), DefaultValue(True)> _
    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal Value As Boolean)
            _enabled = Value
        End Set
    End Property

    <DefaultValue(True), Category("属性"), DisplayName("可见"), PropertyOrder(6)> _
    Public Property Visible() As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal Value As Boolean)
            _visible = Value
        End Set
    End Property

    <Editor(GetType(RibbonItemCollectionEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Category("属性"), PropertyOrder(7), DisplayName("功能组")> _
    Public WriteOnly Property Items() As Hashtable
        Set(ByVal Value As Hashtable)

        End Set
    End Property

    '---------------------------------   事件   ------------------------------

    <Category("事件"), PropertyOrder(1), IsEventPropertyAttribute(True), _
    Description("选择功能区后执行。"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property SelectTab() As EventString
        Get
            ' For a tab with no selection script, this returns the field's default value, so code
            ' that reads SelectTab has to allow for an unset handler.
            Return _selectTab
        End Get
        Set(ByVal Value As EventString)
            _selectTab = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same editor and event marking as SelectTab and differs only in order and
    ''' description. Both store the script as given.
    ''' </summary>
    <IsEventPropertyAttribute(True), PropertyOrder(2), Category("事件"), _
    Description("离开功能区后执行。"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property DeselectTab() As EventString
        Get
            Return _deselectTab
        End Get
        Set(ByVal Value As EventString)
            _deselectTab = Value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) keeps this script out of the property grid, so it can only be set in code.
    ''' </summary>
    <Description("双击功能区的时候执行。"), Category("事件"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(3), Browsable(False), IsEventPropertyAttribute(True)> _
    Public Property DoubleClick() As EventString
        Get
            Return _doubleClick
        End Get
        Set(ByVal Value As EventString)
            _doubleClick = Value
        End Set
    End Property

    <PropertyOrder(4), IsEventPropertyAttribute(True), Category("事件"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Description("鼠标进入的时候执行。")> _
    Public Property MouseEnter() As EventString
        Get
            ' Like the other event getters, this returns whatever was last assigned, or the
            ' field's default when no mouse-enter script has been set.
            Return _mouseEnter
        End Get
        Set(ByVal Value As EventString)
            _mouseEnter = Value
        End Set
    End Property

    <PropertyOrder(5), IsEventPropertyAttribute(True), Category("事件"), _
    Description("鼠标离开的时候执行。"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property MouseLeave() As EventString
        Get
            ' Returns the last assigned mouse-leave script. No setter in this class validates a
            ' script or signals a change when one is replaced.
            Return _mouseLeave
        End Get
        Set(ByVal Value As EventString)
            ' The stored script is read back through this property.
            _mouseLeave = Value
        End Set
    End Property
End Class
