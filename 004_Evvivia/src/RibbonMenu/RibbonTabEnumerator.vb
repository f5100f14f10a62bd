Option Compare Text

Namespace RibbonMenu
    Partial Public Class RibbonTabEnumerator
        Implements System.Collections.IEnumerator

        Private tabs As RibbonTabCollection
        ''' <summary>
        ''' Index into tabs, changed only by Reset and MoveNext.
        ''' </summary>
        Private cursor As Integer

        Friend Sub New(ByVal tabs As RibbonTabCollection)
            Me.tabs = tabs
            ' Reset gives the starting position of minus one, so the first MoveNext lands on tab
            ' 0.
            Reset()
        End Sub

        Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
            cursor += 1
            ' Once cursor reaches Count, for example 4 with four tabs, the loop stops; further
            ' calls keep raising cursor and still return False.
            Return cursor < tabs.Count
        End Function

        Public ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
            Get
                Return tabs(cursor)
            End Get
        End Property

        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            ' Minus one sits before the first tab; call MoveNext first.
            cursor = -1
        End Sub

    End Class
End Namespace
