Option Compare Text
Imports System.Collections.Generic

Public Class GroupCollection
    Inherits List(Of GroupOn)
    ''' <summary>
    ''' Expression groups are kept apart from the GroupOn items in the list itself.
    ''' </summary>
    Private _exprs As List(Of ExpressionGroup)


End Class
