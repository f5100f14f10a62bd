Option Compare Text

Namespace RibbonMenu
    Partial Public Class ContextCommandEnumerator
        Inherits Object
        Implements IEnumerator

        Private links As ContextCommandCollection
        Private cursor As Integer

        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            ' Minus one sits before the first command; MoveNext must run before Current.
            cursor = -1
        End Sub


    End Class
End Namespace
