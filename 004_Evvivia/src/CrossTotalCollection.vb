Option Compare Text
Imports System.Collections.Generic

Public Class CrossTotalCollection
    Inherits List(Of CrossTotalOn)
    ''' <summary>
    ''' Expression totals are kept apart from the CrossTotalOn items in the list itself.
    ''' </summary>
    Private _exprs As List(Of ExpressionTotal)

End Class
