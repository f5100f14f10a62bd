Option Compare Text

Namespace RibbonMenu
    Partial Public Class RibbonGroupEnumerator
        Implements System.Collections.IEnumerator

        Private groups As RibbonGroupCollection
        Private cursor As Integer

        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            ' Minus one sits before the first group; call MoveNext first.
            cursor = -1
        End Sub

    End Class
End Namespace
