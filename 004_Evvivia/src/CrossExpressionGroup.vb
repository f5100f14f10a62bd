Option Compare Text
Public Class CrossExpressionGroup
    Private _Name As String
    Private _pattern As String
    Private _expression As String

    ''' <summary>
    ''' Write-only; the expression text is stored as given without parsing.
    ''' </summary>
    Public WriteOnly Property Expression() As String
        Set(ByVal value As String)
            _expression = value
        End Set
    End Property

End Class
