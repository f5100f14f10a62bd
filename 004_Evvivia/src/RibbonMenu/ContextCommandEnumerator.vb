Option Compare Text

Namespace RibbonMenu
    Partial Public Class ContextCommandEnumerator
        Inherits Object
        Implements IEnumerator

        Private links As ContextCommandCollection
        ''' <summary>
        ''' Index shared by MoveNext, Current and Reset; Current passes it straight to the
        ''' collection's indexer.
        ''' </summary>
        Private cursor As Integer

        Friend Sub New(ByVal links As ContextCommandCollection)
            Me.links = links
            ' Calling Reset here puts a new enumerator before the first command, so a For Each
            ' loop starts with MoveNext.
            Reset()
        End Sub

        Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
            cursor += 1
            ' Count is read on each call, so commands added or removed mid-loop shift where
            ' iteration stops; three commands give True at 0, 1 and 2, then False at 3.
            Return cursor < links.Count
        End Function

        Public ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
            Get
                Return links(cursor)
            End Get
        End Property

        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            ' Minus one sits before the first command; MoveNext must run before Current.
            cursor = -1
        End Sub


    End Class
End Namespace
