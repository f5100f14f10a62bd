Option Compare Text
Imports System.Collections.Generic
''' <summary>
''' Typed list of CrossExpressionGroup items.
''' </summary>
Public Class CrossExpressionGroupCollections
    Inherits List(Of CrossExpressionGroup)

End Class
