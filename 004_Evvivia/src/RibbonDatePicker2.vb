' Holds the design-time settings of a date picker item: a caption, the width of its text area, and
' five script slots for cancel, commit, value change and the two focus events. Every property is a
' plain field-backed get/set with no validation. Any width, including zero or negative, and any
' Nothing string are stored as given. Category, DisplayName and Description group and label the
' members in a property grid, and the script slots are edited through CodeEditor.
Option Compare Text
Imports System.ComponentModel

''' <summary>
''' 表示日期选择器。
''' </summary>
<HelpID("2035"), CodeCategoryAttribute("RibbonDatePicker")> _
Friend Class RibbonDatePicker2
    Inherits RibbonButton3

    ''' <summary>
    ''' Starts as Nothing. DefaultValue("日期:") on Label only informs designers and serialization; it
    ''' does not assign this field.
    ''' </summary>
    Private _label As String
    ''' <summary>
    ''' Starts at 0 and has no range checks.
    ''' </summary>
    Private _textAreaWidth As Integer
    ''' <summary>
    ''' Each EventString field backs one script property below and stays Nothing until a designer
    ''' assigns it.
    ''' </summary>
    Private _changeCanceled As EventString
    Private _changeCommitted As EventString
    Private _valueChanged As EventString
    Private _gotFocus As EventString
    Private _lostFocus As EventString

    ''' <summary>
    ''' 标题。
    ''' </summary>
    <Category("属性"), DisplayName("标题"), DefaultValue("日期:"), PropertyOrder(1.1)> _
    Public Property Label() As String
        Get
            Return _label
        End Get
        Set(ByVal Value As String)
            _label = Value
        End Set
    End Property

    ''' <summary>
    ''' 取得或设置文本域的宽度。
    ''' </summary>
    <PropertyOrder(1.3), Category("属性"), DisplayName("宽度")> _
    Public Property TextAreaWidth() As Integer
        Get
            Return _textAreaWidth
        End Get
        Set(ByVal Value As Integer)
            ' The setter does no clamping, so TextAreaWidth = -5 is stored and read back as -5.
            _textAreaWidth = Value
        End Set
    End Property

    ''' <summary>
    ''' 取消修改后执行。
    ''' </summary>
    <Description("取消修改后执行。"), Category("事件"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(0.1), IsEventPropertyAttribute(True)> _
    Public Property ChangeCanceled() As EventString
        Get
            Return _changeCanceled
        End Get
        Set(ByVal Value As EventString)
            _changeCanceled = Value
        End Set
    End Property

    ''' <summary>
    ''' 提交修改后执行。
    ''' </summary>
    <PropertyOrder(0.2), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Category("事件"), Description("提交修改后执行。"), IsEventPropertyAttribute(True)> _
    Public Property ChangeCommitted() As EventString
        Get
            Return _changeCommitted
        End Get
        Set(ByVal Value As EventString)
            _changeCommitted = Value
        End Set
    End Property

    ''' <summary>
    ''' 值改变后执行。
    ''' </summary>
    <Description("值改变后执行。"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    PropertyOrder(0.3), IsEventPropertyAttribute(True), Category("事件")> _
    Public Property ValueChanged() As EventString
        Get
            Return _valueChanged
        End Get
        Set(ByVal Value As EventString)
            _valueChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' 获得输入焦点后执行。
    ''' </summary>
    <Category("事件"), PropertyOrder(0.4), IsEventPropertyAttribute(True), _
    Description("获得输入焦点后执行。"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property GotFocus() As EventString
        Get
            Return _gotFocus
        End Get
        Set(ByVal Value As EventString)
            _gotFocus = Value
        End Set
    End Property

    ''' <summary>
    ''' 失去输入焦点后执行。
    ''' </summary>
    <PropertyOrder(0.5), IsEventPropertyAttribute(True), Category("事件"), _
    Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Description("失去输入焦点后执行。")> _
    Public Property LostFocus() As EventString
        Get
            Return _lostFocus
        End Get
        Set(ByVal Value As EventString)
            _lostFocus = Value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) keeps LargeImage out of the property grid. The empty setter discards
    ''' whatever is assigned, and because the property is WriteOnly it cannot be read back.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property LargeImage() As String
        Set(ByVal Value As String)

        End Set
    End Property
End Class
