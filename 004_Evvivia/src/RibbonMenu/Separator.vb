' Menu separator item holding a C1 RibbonSeparator in a Friend field. Text accepts values but
' keeps none.
Option Compare Text

Namespace RibbonMenu
''' <summary>
''' 表示分隔条。
''' </summary>
Public Class Separator
    Inherits RibbonItem

    Friend RibbonSeparator As C1.Win.C1Ribbon.RibbonSeparator

    Public WriteOnly Property Text() As String
        Set(ByVal Value As String)

        End Set
    End Property
End Class
End Namespace
