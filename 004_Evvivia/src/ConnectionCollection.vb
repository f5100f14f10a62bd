Option Compare Text
Partial Public Class ConnectionCollection
    Implements IEnumerable(Of Connection)

End Class
