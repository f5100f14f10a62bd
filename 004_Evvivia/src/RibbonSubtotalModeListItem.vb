Option Compare Text
Imports System.ComponentModel

''' <summary>
''' 表示汇总模式列表。
''' </summary>
<CodeCategoryAttribute("RibbbonSubtotalModeList")> _
Friend Class RibbonSubtotalModeListItem
    Inherits RibbonButton3

    ''' <summary>
    ''' Holds the caption shown as 标题. While unset it reads Nothing, and the setter keeps any string
    ''' as given without comparing it with the old value or raising a notification.
    ''' </summary>
    Private _text As String

    ''' <summary>
    ''' 设置标题。
    ''' </summary>
    <PropertyOrder(1.1), DisplayName("标题"), Category("属性")> _
    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            _text = Value
        End Set
    End Property
End Class
