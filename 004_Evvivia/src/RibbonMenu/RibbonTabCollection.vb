Option Compare Text

Namespace RibbonMenu

    Partial Public Class RibbonTabCollection
        Implements IEnumerable

        ''' <summary>
        ''' Wraps the ComponentOne tab collection; implementing IEnumerable makes For Each work on
        ''' the wrapper.
        ''' </summary>
        Private tabs As C1.Win.C1Ribbon.RibbonTabCollection

    End Class

End Namespace
