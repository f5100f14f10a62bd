Option Compare Text

Namespace RibbonMenu
    Partial Public Class RibbonItemEnumerator
        Implements System.Collections.IEnumerator

        Private items As RibbonItemCollection
        Private cursor As Integer

        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            ' Minus one sits before the first item; call MoveNext first.
            cursor = -1
        End Sub

    End Class
End Namespace
