Option Compare Text

Namespace RibbonMenu
    Partial Public Class ContextMenuEnumerator
        Inherits Object
        Implements System.Collections.IEnumerator

        Private contextMenus As ContextMenuCollection
        Private cursor As Integer

        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            ' Minus one sits before the first menu; MoveNext must run before Current.
            cursor = -1
        End Sub
    End Class
End Namespace
