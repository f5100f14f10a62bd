Option Compare Text

Namespace RibbonMenu
    Partial Public Class ContextMenuEnumerator
        Inherits Object
        Implements System.Collections.IEnumerator

        Private contextMenus As ContextMenuCollection
        ''' <summary>
        ''' Starts at minus one through Reset; each MoveNext adds one and nothing but Reset moves it
        ''' back.
        ''' </summary>
        Private cursor As Integer

        Friend Sub New(ByVal contextMenus As ContextMenuCollection)
            Me.contextMenus = contextMenus
            Reset()
        End Sub

        Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
            cursor += 1
            ' An empty collection returns False on the first call, since 0 < 0 fails; past the
            ' end, further calls keep incrementing and stay False.
            Return cursor < contextMenus.Count
        End Function

        Public ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
            Get
                ' There is no bounds check here, so the read relies on MoveNext having last
                ' returned True.
                Return contextMenus(cursor)
            End Get
        End Property

        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            ' Minus one sits before the first menu; MoveNext must run before Current.
            cursor = -1
        End Sub
    End Class
End Namespace
