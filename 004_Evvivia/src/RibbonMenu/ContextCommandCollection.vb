' A read-only view over a C1CommandLinks list: its count, its links by position or by name, and
' enumeration through ContextCommandEnumerator, which is given this collection.
Option Compare Text
Imports C1.Win.C1Command

Namespace RibbonMenu
    Partial Public Class ContextCommandCollection
        Inherits Object
        Implements System.Collections.IEnumerable

        Private links As C1CommandLinks

        Public ReadOnly Property Count() As Integer
            Get
                Return links.Count
            End Get
        End Property

        ''' <summary>
        ''' The link comes back as it is, typed Object; ContextMenuCollection instead wraps each
        ''' menu in a new object.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return links(index)
            End Get

        End Property

        ''' <summary>
        ''' Lookup by name goes directly to the C1CommandLinks indexer.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal menuName As String) As Object
            Get
                Return links(menuName)
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return New ContextCommandEnumerator(Me)
        End Function

    End Class
End Namespace
