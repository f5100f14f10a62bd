' Keeps the design-time settings of a progress bar item: its width and height, its minimum,
' maximum and current value as Integers, and one script slot for value changes. Every setter
' copies its argument without checks, so Value 150 with Maximum 100, or Minimum above Maximum, is
' stored as given. The DefaultValue attributes only inform the designer. All Integer fields start
' at 0, so Height begins at 0 rather than 12 and Maximum at 0 rather than 100.
Option Compare Text
Imports System.ComponentModel.Design
Imports System.ComponentModel

''' <summary>
''' 表示进度条控件 
''' </summary>
<CodeCategoryAttribute("RibbonProgressBar"), HelpID("2039")> _
Friend Class RibbonProgressBar2
    Inherits RibbonButton3

    Private _width As Integer
    Private _height As Integer
    Private _minimum As Integer
    Private _maximum As Integer
    ''' <summary>
    ''' Not clamped to the range. With Minimum 0 and Maximum 100, assigning -5 keeps -5.
    ''' </summary>
    Private _value As Integer
    Private _valueChanged As EventString

    ''' <summary>
    ''' 取得或设置ProgressBar控件的长度。
    ''' </summary>
    <PropertyOrder(1.3), Category("属性"), DisplayName("宽度")> _
    Public Property Width() As Integer
        Get
            Return _width
        End Get
        Set(ByVal Value As Integer)
            _width = Value
        End Set
    End Property

    ''' <summary>
    ''' 取得或设置ProgressBar控件的高度。
    ''' </summary>
    <PropertyOrder(1.301), DefaultValue(12), Category("属性"), DisplayName("高度")> _
    Public Property Height() As Integer
        Get
            Return _height
        End Get
        Set(ByVal Value As Integer)
            _height = Value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置该ProgressBar控件的最小值
    ''' </summary>
    <PropertyOrder(1.31), DefaultValue(0), Category("属性"), DisplayName("最小值")> _
    Public Property Minimum() As Integer
        Get
            Return _minimum
        End Get
        Set(ByVal Value As Integer)
            _minimum = Value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置该ProgressBar控件的最大值。
    ''' </summary>
    <PropertyOrder(1.32), DefaultValue(100), Category("属性"), DisplayName("最大值")> _
    Public Property Maximum() As Integer
        Get
            Return _maximum
        End Get
        Set(ByVal Value As Integer)
            _maximum = Value
        End Set
    End Property
    ''' <summary>
    ''' 取得或设置该ProgressBar控件的当前值。
    ''' </summary>
    <PropertyOrder(1.4), DefaultValue(0), Category("属性"), DisplayName("初始值")> _
    Public Property Value() As Integer
        Get
            Return _value
        End Get
        Set(ByVal Value As Integer)
            ' The property and the parameter share the name Value. The parameter wins in this
            ' scope, so the field receives the assigned number.
            _value = Value
        End Set
    End Property
    ''' <summary>
    ''' 当ProgressBar控件状态改变后执行。
    ''' </summary>
    <PropertyOrder(0.3), Category("事件"), Description("当前值改变后执行。"), _
    IsEventPropertyAttribute(True), _
    Editor(GetType(CodeEditor), _
    GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property ValueChanged() As EventString
        Get
            Return _valueChanged
        End Get
        Set(ByVal Value As EventString)
            _valueChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid. Assignments are dropped by the empty setter.
    ''' </summary>
    <Browsable(False)> _
   Public WriteOnly Property LargeImage() As String
        Set(ByVal Value As String)

        End Set
    End Property
End Class
