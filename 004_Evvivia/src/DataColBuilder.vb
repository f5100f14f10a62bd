Option Compare Text
Public Class DataColBuilder

    Private _Name As String
    Private _Type As System.Type
    Private _Caption As String
    Private _MaxLength As Integer
    Private _Expression As String

    ''' <summary>
    ''' Write-only; the expression is stored as given without validation.
    ''' </summary>
    Public WriteOnly Property Expression() As String
        Set(ByVal value As String)
            _Expression = value
        End Set
    End Property

End Class
