Option Compare Text
Partial Public Class RowCollection
    Implements IEnumerable(Of Row)

    ''' <summary>
    ''' The Table this row collection is tied to.
    ''' </summary>
    Private _table As Table

End Class
