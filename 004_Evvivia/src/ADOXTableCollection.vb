Option Compare Text
Partial Friend Class ADOXTableCollection
    Implements IEnumerable(Of ADOXDataTable)

    ''' <summary>
    ''' The AdoxDatabase this table collection is tied to.
    ''' </summary>
    Private _database As AdoxDatabase

End Class
