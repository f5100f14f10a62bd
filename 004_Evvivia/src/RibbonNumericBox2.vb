' Holds the design-time settings of a numeric input item. It stores a caption, a text area width,
' a minimum, a maximum, a spin increment, an initial value kept as text, and five script slots for
' cancel, commit, value change and the two focus events. Each property stores and returns its
' field unchanged, and nothing ties the numbers together. Minimum 10 with Maximum 5, a zero or
' negative Increment, and a Value of "abc" are all accepted. No checking or parsing happens in
' this class.
Option Compare Text
Imports System.ComponentModel.Design
Imports System.ComponentModel

''' <summary>
''' 表示数值输入框。
''' </summary>
<CodeCategoryAttribute("RibbonNumericBox"), HelpID("2037")> _
Friend Class RibbonNumericBox2
    Inherits RibbonButton3

    ''' <summary>
    ''' 文本域宽度
    ''' </summary>
    Private _textAreaWidth As Integer
    ''' <summary>
    ''' 标题
    ''' </summary>
    Private _label As String
    ''' <summary>
    ''' 初始值
    ''' </summary>
    Private _value As String
    ''' <summary>
    ''' 微调增幅
    ''' </summary>
    Private _increment As Decimal
    ''' <summary>
    ''' 最小值
    ''' </summary>
    Private _minimum As Decimal
    ''' <summary>
    ''' 最大值
    ''' </summary>
    Private _maximum As Decimal
    ''' <summary>
    ''' Each of these five starts as Nothing and backs one script property in category 事件.
    ''' </summary>
    Private _changeCanceled As EventString
    Private _changeCommitted As EventString
    Private _valueChanged As EventString
    Private _gotFocus As EventString
    Private _lostFocus As EventString
    ''' <summary>
    ''' 标题。
    ''' </summary>
    <PropertyOrder(1.1), DefaultValue("数值:"), Category("属性"), DisplayName("标题")> _
    Public Property Label() As String
        Get
            Return _label
        End Get
        Set(ByVal value As String)
            ' No default is assigned to _label. The DefaultValue("数值:") attribute only guides the
            ' designer, so a new instance returns Nothing.
            _label = value
        End Set
    End Property
    ''' <summary>
    ''' 取得或设置文本域的宽度。
    ''' </summary>
    <DisplayName("宽度"), PropertyOrder(1.3), Category("属性")> _
    Public Property TextAreaWidth() As Integer
        Get
            Return _textAreaWidth
        End Get
        Set(ByVal Value1 As Integer)
            ' Stored without bounds, like every numeric setter here.
            _textAreaWidth = Value1
        End Set
    End Property
    ''' <summary>
    ''' 取得或设置最小值
    ''' </summary>
    <PropertyOrder(1.31), Category("属性"), DefaultValue(0), DisplayName("最小值")> _
    Public Property Minimum() As Decimal
        Get
            Return _minimum
        End Get
        Set(ByVal Value As Decimal)
            ' Not compared with _maximum, so setting Minimum above Maximum leaves both values as
            ' given.
            _minimum = Value
        End Set
    End Property
    ''' <summary>
    ''' 取得或设置最大值
    ''' </summary>
    <PropertyOrder(1.32), Category("属性"), DefaultValue(100), DisplayName("最大值")> _
    Public Property Maximum() As Decimal
        Get
            Return _maximum
        End Get
        Set(ByVal Value As Decimal)
            ' DefaultValue(100) is metadata only. The field starts at 0, the Decimal default, so a
            ' fresh box reports 0 for both bounds.
            _maximum = Value
        End Set
    End Property
    ''' <summary>
    ''' 取得或设置初始值。
    ''' </summary>
    <PropertyOrder(1.4), DisplayName("初始值"), Category("属性")> _
    Public Property Value() As String
        Get
            ' Returned as the raw string. It is never parsed or checked against Minimum or Maximum
            ' here, so "150" with Maximum 100 is kept.
            Return _value
        End Get
        Set(ByVal Value As String)
            ' Inside this setter the parameter named Value hides the property of the same name, so
            ' this line writes the parameter into the field.
            _value = Value
        End Set
    End Property


    ''' <summary>
    ''' 取得或设置用于调整值的增幅。
    ''' </summary>
    <PropertyOrder(1.5), DefaultValue(1), Category("属性"), DisplayName("微调增幅")> _
    Public Property Increment() As Decimal
        Get
            Return _increment
        End Get
        Set(ByVal Value As Decimal)
            ' Starts at 0 despite DefaultValue(1). Zero or negative increments are stored as
            ' given.
            _increment = Value
        End Set
    End Property
    ''' <summary>
    ''' 取消修改后执行。
    ''' </summary>
    <Category("事件"), Description("取消修改后执行。"), PropertyOrder(0.1), _
    IsEventPropertyAttribute(True), _
    Editor(GetType(CodeEditor), _
    GetType(System.Drawing.Design.UITypeEditor))> _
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
    <Category("事件"), Description("提交修改后执行。"), PropertyOrder(0.2), _
    IsEventPropertyAttribute(True), _
    Editor(GetType(CodeEditor), _
    GetType(System.Drawing.Design.UITypeEditor))> _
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
    <Category("事件"), Description("值改变后执行。"), PropertyOrder(0.3), _
    IsEventPropertyAttribute(True), _
    Editor(GetType(CodeEditor), _
    GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property ValueChanged() As EventString
        Get
            Return _valueChanged
        End Get
        Set(ByVal Value As EventString)
            ' Only the script reference is kept; nothing in this class runs it when _value
            ' changes.
            _valueChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' 获得输入焦点后执行。
    ''' </summary>
    <Category("事件"), Description("获得输入焦点后执行。"), PropertyOrder(0.4), _
    IsEventPropertyAttribute(True), _
    Editor(GetType(CodeEditor), _
    GetType(System.Drawing.Design.UITypeEditor))> _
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
    <Category("事件"), Description("失去输入焦点后执行。"), PropertyOrder(0.5), _
    IsEventPropertyAttribute(True), _
    Editor(GetType(CodeEditor), _
    GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property LostFocus() As EventString
        Get
            Return _lostFocus
        End Get
        Set(ByVal Value As EventString)
            _lostFocus = Value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) hides LargeImage from the property grid, and the empty setter keeps
    ''' nothing.
    ''' </summary>
    <Browsable(False)> _
   Public WriteOnly Property LargeImage() As String
        Set(ByVal Value As String)

        End Set
    End Property
End Class
