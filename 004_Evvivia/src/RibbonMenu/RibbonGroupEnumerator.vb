Option Compare Text

Namespace RibbonMenu
    Partial Public Class RibbonGroupEnumerator
        Implements System.Collections.IEnumerator

        Private groups As RibbonGroupCollection
        Private cursor As Integer

        Friend Sub New(ByVal groups As RibbonGroupCollection)
            Me.groups = groups
            ' Without this call cursor would start at 0, and the first MoveNext would move to 1
            ' and skip the first group.
            Reset()
        End Sub

        Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
            cursor += 1
            ' With two groups, MoveNext moves cursor to 0 and 1 returning True, then to 2
            ' returning False, ending the loop.
            Return cursor < groups.Count
        End Function

        Public ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
            Get
                ' Each access reads through the indexer again, so repeated reads without MoveNext
                ' return the same slot.
                Return groups(cursor)
            End Get
        End Property

        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            ' Minus one sits before the first group; call MoveNext first.
            cursor = -1
        End Sub

    End Class
End Namespace
