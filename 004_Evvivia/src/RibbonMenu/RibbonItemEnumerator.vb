Option Compare Text

Namespace RibbonMenu
    Partial Public Class RibbonItemEnumerator
        Implements System.Collections.IEnumerator

        Private items As RibbonItemCollection
        ''' <summary>
        ''' Position into items; Current names a real item only while this lies from 0 to Count
        ''' minus one.
        ''' </summary>
        Private cursor As Integer

        Friend Sub New(ByVal items As RibbonItemCollection)
            Me.items = items
            Reset()
        End Sub

        ''' <summary>
        ''' Advances first and tests second, so the returned flag tells whether Current now names an
        ''' item.
        ''' </summary>
        Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
            cursor += 1
            ' The comparison uses the live Count, so an empty collection ends at once with cursor
            ' at 0.
            Return cursor < items.Count
        End Function

        Public ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
            Get
                Return items(cursor)
            End Get
        End Property

        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            ' Minus one sits before the first item; call MoveNext first.
            cursor = -1
        End Sub

    End Class
End Namespace
