Option Compare Text

Namespace RibbonMenu
    Partial Public Class RibbonTabEnumerator
        Implements System.Collections.IEnumerator

        Private tabs As RibbonTabCollection
        Private cursor As Integer

        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            ' Minus one sits before the first tab; call MoveNext first.
            cursor = -1
        End Sub

    End Class
End Namespace
