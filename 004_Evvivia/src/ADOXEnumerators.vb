Option Compare Text

Partial Friend Class ADOXColumnEnumerator
    Implements IEnumerator(Of ADOXColumn)

End Class

Partial Friend Class ADOXTableEnumerator
    Implements IEnumerator(Of ADOXDataTable)

End Class
