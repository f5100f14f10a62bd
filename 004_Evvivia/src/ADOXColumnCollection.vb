Option Compare Text
Partial Friend Class ADOXColumnCollection
    Implements IEnumerable(Of ADOXColumn)

    ''' <summary>
    ''' The DataRow this column collection is tied to.
    ''' </summary>
    Private _row As System.Data.DataRow

    ' The table row's column rows are its child rows in the catalog DataSet.
    Public Function GetEnumerator() As IEnumerator(Of ADOXColumn) Implements IEnumerable(Of ADOXColumn).GetEnumerator
        Return New ADOXColumnEnumerator(_row.GetChildRows(_row.Table.ChildRelations(0)))
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
