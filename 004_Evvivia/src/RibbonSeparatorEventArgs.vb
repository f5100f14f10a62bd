' Event data exposing one RibbonMenu.Separator through a read-only property backed by a private
' field.
Option Compare Text

Public Class RibbonSeparatorEventArgs

    Private _separator As RibbonMenu.Separator

    ''' <summary>
    ''' 取得分隔条。
    ''' </summary>
    Public ReadOnly Property Separator() As RibbonMenu.Separator
        Get
            Return _separator
        End Get
    End Property

End Class
