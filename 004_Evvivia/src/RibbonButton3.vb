' Describes a ribbon button as the designer edits it. Each property keeps its value in a private
' field or an auto-implemented one, with no checks. Attributes control how the property grid shows
' it: label, category, order, default and editor. Image names are picked through ImageSelector,
' and the mouse-enter and mouse-leave scripts are edited through CodeEditor under the "事件"
' category. Name and DataRow come from RibbonItem2.
Option Compare Text

Imports System.ComponentModel

''' <summary>
''' Only the assembly can create or reach it; it adds display and event settings to the base ribbon
''' item.
''' </summary>
Friend Class RibbonButton3
    Inherits RibbonItem2

    Private _largeImage As String
    Private _smallImage As String
    Private _toolTip As String
    Private _autoHide As Boolean
    ''' <summary>
    ''' These start True to match DefaultValue(True), so the grid shows a new button's values as
    ''' unchanged.
    ''' </summary>
    Private _enabled As Boolean = True
    Private _visible As Boolean = True
    Private _textImageRelation As TextImageRelationEnum
    Private _enterCode As EventString
    Private _leaveCode As EventString
    Private _foreColor As Color

    ''' <summary>
    ''' PropertyOrder sets the position within the "属性" category, after Name, which the base class
    ''' gives order 1.
    ''' </summary>
    <DisplayName("大图标")>
    <Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))>
    <Description("一个32*32尺寸的图标，或者对应大小的图片。")>
    <PropertyOrder(2)>
    <Category("属性")>
    Public Property LargeImage() As String
        Get
            Return _largeImage
        End Get
        Set(ByVal value As String)
            ' Stored as given, with no check that it names an image of 32*32.
            _largeImage = value
        End Set
    End Property

    ''' <summary>
    ''' 小的图标。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("属性")>
    <DisplayName("小图标")>
    <Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))>
    <Description("一个16*16尺寸的图标，或者对应大小的图片。")>
    <PropertyOrder(3)>
    Public Property SmallImage() As String
        Get
            Return _smallImage
        End Get
        Set(ByVal value As String)
            ' Stored as given, with no check that it names an image of 16*16.
            _smallImage = value
        End Set
    End Property

    ''' <summary>
    ''' 图标文本相对位置。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Description("图标和文本的相对位置。")>
    <Category("属性")>
    <PropertyOrder(4)>
    <DefaultValue(0)>
    <DisplayName("图标位置")>
    Public Property TextImageRelation() As TextImageRelationEnum
        Get
            ' Holds the enum's zero member until set, which is what DefaultValue(0) means, so a
            ' new button shows as unchanged.
            Return _textImageRelation
        End Get
        Set(ByVal value As TextImageRelationEnum)
            _textImageRelation = value
        End Set
    End Property

    ''' <summary>
    ''' 提示。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DisplayName("提示")>
    <PropertyOrder(5)>
    <Category("属性")>
    Public Property ToolTip() As String
        Get
            Return _toolTip
        End Get
        Set(ByVal value As String)
            _toolTip = value
        End Set
    End Property

    ''' <summary>
    ''' 是否可用，默认true。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DisplayName("可用")>
    <PropertyOrder(6)>
    <Category("属性")>
    <DefaultValue(True)>
    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal value As Boolean)
            ' Only the stored flag changes; nothing here redraws or disables a control.
            _enabled = value
        End Set
    End Property

    ''' <summary>
    ''' 是否可见，默认true。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(True)>
    <DisplayName("可见")>
    <Category("属性")>
    <PropertyOrder(7)>
    Public Property Visible() As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            _visible = value
        End Set
    End Property


    ''' <summary>
    ''' Has the same PropertyOrder, 8, as AutoHideText below.
    ''' </summary>
    <PropertyOrder(8)>
    <DisplayName("字体颜色")>
    <Category("属性")>
    <DefaultValue(GetType(Color), "Transparent")>
    Public Property ForeColor() As Color
        Get
            Return _foreColor
        End Get
        Set(ByVal value As Color)
            _foreColor = value
        End Set
    End Property

    ''' <summary>
    ''' Auto-implemented and Overridable, so a derived item can replace how it is read and stored.
    ''' </summary>
    <Description("当屏幕分辨率不够时，是否允许自动隐藏此按钮标题，以节省空间。")>
    <Category("属性")>
    <DefaultValue(True)>
    <PropertyOrder(8)>
    <DisplayName("自动隐藏标题")>
    Public Overridable Property AutoHideText() As Boolean

    ''' <summary>
    ''' 鼠标进入的时候执行。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <PropertyOrder(1)>
    <Category("事件")>
    <Description("鼠标进入的时候执行。")>
    <IsEventProperty(True)>
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))>
    Public Property MouseEnter() As EventString


    ''' <summary>
    ''' 鼠标离开的时候执行。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("事件")>
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))>
    <IsEventProperty(True)>
    <PropertyOrder(2)>
    <Description("鼠标离开的时候执行。")>
    Public Property MouseLeave() As EventString
        Get
            ' Is Nothing until a script is assigned through the setter.
            Return _leaveCode
        End Get
        Set(ByVal value As EventString)
            ' The script is stored in _leaveCode and read back through this property.
            _leaveCode = value
        End Set
    End Property

End Class
