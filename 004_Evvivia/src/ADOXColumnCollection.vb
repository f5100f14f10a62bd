Option Compare Text
Partial Friend Class ADOXColumnCollection
    Implements IEnumerable(Of ADOXColumn)

    ''' <summary>
    ''' The DataRow this column collection is tied to.
    ''' </summary>
    Private _row As System.Data.DataRow


End Class
