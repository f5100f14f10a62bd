' Wraps the tab collection of the C1Ribbon passed to the constructor and offers a count, lookup by
' index and For Each enumeration over it. Indexing returns the C1 tab object itself. Enumeration
' is handed to a RibbonTabEnumerator that is built over this wrapper.
Option Compare Text

Namespace RibbonMenu

    Partial Public Class RibbonTabCollection
        Implements IEnumerable

        Private tabs As C1.Win.C1Ribbon.RibbonTabCollection

        Friend Sub New(ByVal ribbon As C1.Win.C1Ribbon.C1Ribbon)
            tabs = ribbon.Tabs
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return tabs.Count
            End Get
        End Property

        ' Returns the C1 tab itself, typed as Object, not a wrapper.
        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return tabs(index)
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return New RibbonTabEnumerator(Me)
        End Function

    End Class

End Namespace
