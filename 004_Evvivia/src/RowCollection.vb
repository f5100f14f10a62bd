Option Compare Text
Partial Public Class RowCollection
    Implements IEnumerable(Of Row)

    ''' <summary>
    ''' The Table this row collection is tied to.
    ''' </summary>
    Private _table As Table

    Public Function GetEnumerator() As IEnumerator(Of Row) Implements IEnumerable(Of Row).GetEnumerator
        Return New RowEnumerator(_table)
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
