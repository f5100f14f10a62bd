Option Compare Text
Imports System.ComponentModel

''' <summary>
''' 表示Excel报表列表。
''' </summary>
<CodeCategoryAttribute("RibbonExcelReportList")> _
Friend Class RibbonExcelReportListItem
    Inherits RibbonButton3

    ''' <summary>
    ''' Holds the caption shown as 标题 in the property grid. It starts as Nothing, and the setter
    ''' stores any value it receives, including Nothing or empty text, without checks.
    ''' </summary>
    Private _text As String

    ''' <summary>
    ''' 设置标题。
    ''' </summary>
    <DisplayName("标题"), PropertyOrder(1.1), Category("属性")> _
    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal Value As String)
            _text = Value
        End Set
    End Property
End Class
