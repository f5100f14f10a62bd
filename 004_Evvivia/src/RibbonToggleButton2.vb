' Describes a toggle button on top of RibbonButton2. It stores whether the button starts pressed,
' a group name whose members are described as pressed one at a time, and a script slot for
' press-state changes. The setters only store values, and this class does not release other
' buttons in the same group.
Option Compare Text
Imports System.ComponentModel.Design
Imports System.ComponentModel


''' <summary>
''' 表示状态按钮。
''' </summary>
<CodeCategoryAttribute("RibbonToggleButton"), HelpID("1110")> _
Friend Class RibbonToggleButton2
    Inherits RibbonButton2

    Private _pressed As Boolean
    Private _pressedChanged As EventString
    Private _groupName As String
    Private _stateFlag As Boolean
    ''' <summary>
    ''' 取得或设置一个值，该值指示是否按下按钮。
    ''' </summary>
    <DefaultValue(False), Category("属性"), PropertyOrder(1.2), _
    Description("ToggleButton有两个状态，分别是按下和按起，此属性决定按钮是否处于按下状态。"), DisplayName("按下")> _
    Public Property Pressed() As Boolean
        Get
            Return _pressed
        End Get
        Set(ByVal Value As Boolean)
            ' Assigning True does not run PressedChanged; the property only keeps the flag.
            _pressed = Value
        End Set
    End Property

    ''' <summary>
    ''' 取得或设置组的唯一名称，该组中只有一个项可以同时被按下。
    ''' </summary>
    <PropertyOrder(1.202), DisplayName("所属分组名"), Category("属性"), _
    Description("分组名相同的状态按钮，在同一时候只能有一个被按下，也就是说，按下其中一个按钮，之前被按下的按钮将自动弹起")> _
    Public Property GroupName() As String
        Get
            Return _groupName
        End Get
        Set(ByVal Value As String)
            ' Stored as given, Nothing included. No grouping logic runs here.
            _groupName = Value
        End Set
    End Property


    ''' <summary>
    ''' 按钮状态改变后执行。
    ''' </summary>
    <IsEventProperty(True), Category("事件"), Description("按钮状态(按下或按起)改变后执行。"), _
PropertyOrder(1.1), _
Editor(GetType(CodeEditor), _
GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property PressedChanged() As EventString
        Get
            Return _pressedChanged
        End Get
        Set(ByVal Value As EventString)
            _pressedChanged = Value
        End Set
    End Property
End Class
