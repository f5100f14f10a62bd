' Describes a label item built on RibbonButton3 that keeps only its caption in a plain field.
' LargeImage is hidden from the property grid and drops any value assigned to it.
Option Compare Text
Imports System.ComponentModel.Design
Imports System.ComponentModel

''' <summary>
''' 表示标签。
''' </summary>
<HelpID("1116"), CodeCategoryAttribute("RibbonLabel")> _
Friend Class RibbonLabel2
    Inherits RibbonButton3

    Private _text As String

    ''' <summary>
    ''' 取得或设置用于表示 Label 的文本。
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

    ''' <summary>
    ''' WriteOnly with an empty setter, so nothing assigned here can be read back.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property LargeImage() As String
        Set(ByVal Value As String)

        End Set
    End Property
End Class
