Option Compare Text
Imports System.ComponentModel.Design
Imports System.ComponentModel

''' <summary>
''' 表示窗口列表。
''' </summary>
<CodeCategoryAttribute("RibbonWindowList")> _
Friend Class RibbonWindowListItem
    Inherits RibbonButton3

    Private _text As String

    ''' <summary>
    ''' 设置标题。
    ''' </summary>
    <Category("属性"), DisplayName("标题"), PropertyOrder(1.1)> _
    Public WriteOnly Property Text() As String
        Set(ByVal Value As String)
            ' Write-only, so the caption cannot be read back through this property.
            _text = Value
        End Set
    End Property
End Class
