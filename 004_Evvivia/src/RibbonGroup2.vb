' Holds the design-time description of a ribbon group. It stores a caption, a collapsed-state icon
' path, a tooltip, enabled and visible flags, and whether a dialog launcher button appears, plus
' script slots for launcher clicks and mouse enter and leave. The string setters write only when
' the value differs, and the comparison used decides whether a case-only change is kept. Text and
' ToolTip compare ordinally, while Image uses the case-insensitive Option Compare Text. The
' Boolean setters also skip equal values, which ends in the same state as assigning directly.
' Items takes a Hashtable from the collection editor but keeps nothing.
Option Compare Text
Imports System.Drawing
Imports System.ComponentModel.Design
Imports System.ComponentModel

<CodeCategoryAttribute("RibbonGroup"), HelpID("1089")> _
Friend Class RibbonGroup2
    Inherits RibbonItem2

    ''' <summary>
    ''' All three strings start as Nothing. Image is held as a String chosen through ImageSelector,
    ''' not as a Drawing.Image.
    ''' </summary>
    Private _text, _image, _toolTip As String
    ''' <summary>
    ''' _visible and _enabled start True to match DefaultValue(True) on Visible and Enabled, so a
    ''' fresh group is not shown as changed in the property grid. _hasLauncherButton starts False.
    ''' </summary>
    Private _visible As Boolean = True, _enabled As Boolean = True, _hasLauncherButton As Boolean
    Private _dialogLauncherClick As EventString
    Private _mouseEnter As EventString
    Private _mouseLeave As EventString

#Region " 属性 "
    ''' <summary>
    ''' 取得或设置分组名称。
    ''' </summary>
    <Category("属性"), DisplayName("标题"), PropertyOrder(1.1)> _
    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            ' An ordinal comparison is used here, so changing "Home" to "HOME" stores "HOME"
            ' even under Option Compare Text.
            If Not String.Equals(_text, Value, StringComparison.Ordinal) Then
                ' Nothing and an empty string count as different here, because
                ' String.Equals(Nothing, "") is False. Switching between them is therefore stored.
                _text = Value
            End If
        End Set
    End Property
   
    ''' <summary>
    ''' 取得或设置分组中图标控件使用的图像。
    ''' </summary>
    <Category("属性"), DisplayName("图标"), PropertyOrder(3), _
    Description("一个16*16尺寸的图标，或者对应大小的图片，该图标在分组处于收缩状态时显示。"), _
    Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property Image() As String
        Get
            Return _image
        End Get
        Set(ByVal Value As String)
            ' Case is ignored here, so going from "a.png" to "A.PNG" leaves the old path
            ' stored.
            If _image <> Value Then
                ' VB's <> operator treats Nothing as an empty string, so assigning "" when the
                ' field is Nothing leaves Nothing stored.
                _image = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' 取得或设置控件的工具提示。
    ''' </summary>
    <Category("属性"), DisplayName("提示"), PropertyOrder(4)> _
    Public Property ToolTip() As String
        Get
            Return _toolTip
        End Get
        Set(ByVal Value As String)
            ' An ordinal comparison is used: a tooltip that differs from the current one
            ' only by letter case is stored.
            If Not String.Equals(_toolTip, Value, StringComparison.Ordinal) Then
                ' As with Text, a change between Nothing and "" is stored, since String.Equals
                ' does not treat Nothing as empty.
                _toolTip = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' 取得或设置一个值，该值指示该分组是否可以进行交互。
    ''' </summary>
    <Category("属性"), DisplayName("可用"), DefaultValue(True), PropertyOrder(5)> _
    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal Value As Boolean)
            ' The guard only skips a redundant write. Setting True twice leaves the same state as
            ' setting it once.
            If _enabled <> Value Then
                _enabled = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' 取得或设置一个值，该值指示是否显示分组。
    ''' </summary>
    <Category("属性"), DisplayName("可见"), DefaultValue(True), PropertyOrder(6)> _
    Public Property Visible() As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal Value As Boolean)
            If _visible <> Value Then
                _visible = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' 获取分组的项目集合。
    ''' </summary>
    <Category("属性"), DisplayName("项目"), PropertyOrder(7), _
    Editor(GetType(RibbonItemCollectionEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public WriteOnly Property Items() As Hashtable
        Set(ByVal Value As Hashtable)

        End Set
    End Property

    ''' <summary>
    ''' 确定是否在分组右下角显示启动器按钮。
    ''' </summary>
    <Category("属性"), DisplayName("显示对话按钮"), PropertyOrder(9)> _
    Public Property HasLauncherButton() As Boolean
        Get
            Return _hasLauncherButton
        End Get
        Set(ByVal Value As Boolean)
            If _hasLauncherButton <> Value Then
                _hasLauncherButton = Value
            End If
        End Set
    End Property

    '---------------------------------   事件   ------------------------------

    ''' <summary>
    ''' 单击对话按钮后执行。
    ''' </summary>
    <Category("事件"), Description("单击对话按钮后执行"), PropertyOrder(0.1), _
    IsEventPropertyAttribute(True), _
    Editor(GetType(CodeEditor), _
    GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property DialogLauncherClick() As EventString
        Get
            Return _dialogLauncherClick
        End Get
        Set(ByVal Value As EventString)
            ' Assigned without a change check, unlike the state setters above. The EventString
            ' reference is stored as given.
            _dialogLauncherClick = Value
        End Set
    End Property


    ''' <summary>
    ''' Mouse-enter script slot. Like MouseLeave, it sits in category 事件, is edited through
    ''' CodeEditor and starts as Nothing.
    ''' </summary>
    <Category("事件"), Description("鼠标进入的时候执行。"), PropertyOrder(4), _
    IsEventPropertyAttribute(True), _
   Editor(GetType(CodeEditor), _
   GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property MouseEnter() As EventString
        Get
            Return _mouseEnter
        End Get
        Set(ByVal Value As EventString)
            _mouseEnter = Value
        End Set
    End Property

    ''' <summary>
    ''' The stored script is read back through this property.
    ''' </summary>
    <Category("事件"), Description("鼠标离开的时候执行。"), PropertyOrder(5), _
IsEventPropertyAttribute(True), _
 Editor(GetType(CodeEditor), _
 GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property MouseLeave() As EventString
        Get
            Return _mouseLeave
        End Get
        Set(ByVal Value As EventString)
            _mouseLeave = Value
        End Set
    End Property
#End Region
End Class
