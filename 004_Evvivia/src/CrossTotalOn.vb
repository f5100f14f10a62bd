Option Compare Text
Public Class CrossTotalOn
    Private _Name As String
    Private _Caption As String
    Private _Aggregate As AggregateEnum
    Private _upto As Boolean

    ''' <summary>
    ''' Write-only; the flag can be set but not read through this property.
    ''' </summary>
    Public WriteOnly Property upto() As Boolean
        Set(ByVal value As Boolean)
            _upto = value
        End Set
    End Property

End Class
