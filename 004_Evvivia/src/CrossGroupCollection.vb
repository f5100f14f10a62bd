Option Compare Text
Imports System.Collections.Generic

Public Class CrossGroupCollection
    Inherits List(Of CrossGroupOn)
    ''' <summary>
    ''' Expression groups are kept apart from the CrossGroupOn items in the list itself.
    ''' </summary>
    Private _exprs As List(Of CrossExpressionGroup)


End Class
