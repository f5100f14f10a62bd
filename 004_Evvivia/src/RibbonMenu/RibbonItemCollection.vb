' A read-only view of a C1 ribbon item collection. It returns items by name or position as Object
' and enumerates through RibbonItemEnumerator.
Option Compare Text

Namespace RibbonMenu
    Partial Public Class RibbonItemCollection
        Inherits System.Object
        Implements System.Collections.IEnumerable

        Private items As C1.Win.C1Ribbon.RibbonItemCollection

        ''' <summary>
        ''' Unlike groups, items are not wrapped; the C1 ribbon item object itself comes back.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal itemName As String) As Object
            Get
                Return items(itemName)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return items(index)
            End Get
        End Property


        Public ReadOnly Property Count() As Integer
            Get
                Return items.Count
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return New RibbonItemEnumerator(Me)
        End Function

    End Class
End Namespace
