Option Compare Text
Public Class TotalCollection
    Inherits List(Of TotalOn)
    ''' <summary>
    ''' Expression totals are kept apart from the TotalOn items in the list itself.
    ''' </summary>
    Private lsts As List(Of ExpressionTotal)


End Class
