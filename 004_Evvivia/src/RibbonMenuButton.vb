' Describes a menu button on top of RibbonDropDownItem with two field-backed settings: its caption
' and whether the drop-down arrow shows.
Option Compare Text
Imports System.ComponentModel.Design
Imports System.ComponentModel

''' <summary>
''' 表示菜单按扭。
''' </summary>
<HelpID("1105"), CodeCategoryAttribute("RibbonMenuButton")> _
Friend Class RibbonMenuButton
    Inherits RibbonDropDownItem
    Private _text As String
    ''' <summary>
    ''' Starts False. DefaultValue(True) on ArrowVisible does not set it, so a new instance reports
    ''' no arrow until assigned.
    ''' </summary>
    Private _arrowVisible As Boolean
    ''' <summary>
    ''' 设置标题。
    ''' </summary>
    <Category("属性"), DisplayName("标题"), PropertyOrder(1.1)> _
    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            _text = Value
        End Set
    End Property

    <Category("属性"), DisplayName("显示箭头"), PropertyOrder(1.2), DefaultValue(True)> _
    Public Property ArrowVisible() As Boolean
        Get
            Return _arrowVisible
        End Get
        Set(ByVal Value As Boolean)
           _arrowVisible = Value
        End Set
    End Property

End Class
