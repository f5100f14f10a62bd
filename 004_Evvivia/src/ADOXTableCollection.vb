Option Compare Text
Partial Friend Class ADOXTableCollection
    Implements IEnumerable(Of ADOXDataTable)

    ''' <summary>
    ''' The AdoxDatabase this table collection is tied to.
    ''' </summary>
    Private _database As AdoxDatabase

    ''' <summary>
    ''' Requires _database to be set; the rows returned by TableDt.Select() go to
    ''' ADOXTableEnumerator, which yields the ADOXDataTable items.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator(Of ADOXDataTable) Implements IEnumerable(Of ADOXDataTable).GetEnumerator
        Return New ADOXTableEnumerator(_database.TableDt.Select())
    End Function

    ''' <summary>
    ''' Non-generic enumeration reuses the generic GetEnumerator, so both paths yield the same
    ''' tables.
    ''' </summary>
    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
