' Describes a toggle group bar on top of RibbonItem3. It stores whether a click may release the
' pressed button, leaving none pressed, and one script slot for changes to the pressed button.
Option Compare Text
Imports System.ComponentModel.Design
Imports System.ComponentModel

''' <summary>
''' 表示状态分组栏。
''' </summary>
<CodeCategoryAttribute("RibbonToggleGroup"), HelpID("1128")> _
Friend Class RibbonToggleGroup2
    Inherits RibbonItem3

    ''' <summary>
    ''' Starts False, which matches DefaultValue(False), so a new group shows as default in the
    ''' property grid.
    ''' </summary>
    Private _allowAllButtonsUp As Boolean
    Private _pressedButtonChanged As EventString

    ''' <summary>
    ''' 取得或设置是否允许通过单击分组栏某一按钮，使其弹起。
    ''' </summary>
    <DisplayName("可单击弹起"), DefaultValue(False), PropertyOrder(1.2), Category("属性"), _
    Description("是否允许通过单击分组栏某一按钮，使其弹起。")> _
    Public Property AllowAllButtonsUp() As Boolean
        Get
            Return _allowAllButtonsUp
        End Get
        Set(ByVal Value As Boolean)
            _allowAllButtonsUp = Value
        End Set
    End Property

    ''' <summary>
    ''' 任意一个状态按钮的状态改变后执行。
    ''' </summary>
    <IsEventProperty(True), Category("事件"), Description("某一个状态按钮的状态改变后执行。"), _
PropertyOrder(0.01), _
Editor(GetType(CodeEditor), _
GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property PressedButtonChanged() As EventString
        Get
            ' Returns the stored script reference, which is Nothing until assigned.
            Return _pressedButtonChanged
        End Get
        Set(ByVal Value As EventString)
            _pressedButtonChanged = Value
        End Set
    End Property

End Class
