Option Compare Text
Imports System.ComponentModel.Design
Imports System.ComponentModel


''' <summary>
''' 表示纸张列表。
''' </summary>
<CodeCategoryAttribute("RibbonPaperList")> _
Friend Class RibbonPaperListItem
    Inherits RibbonButton3

    ''' <summary>
    ''' Holds the item's 标题 caption, which the property reads and writes directly. An unset item
    ''' returns Nothing, and any string, including an empty one, is kept as given.
    ''' </summary>
    Private _text As String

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
End Class
