Option Compare Text
Public Class SubtotalGroup

    Private _GroupOn As String
    Private _TotalOn As String
    Private _Aggregate As AggregateEnum
    Private _Caption As String
    Private _DateGroup As DateGroupEnum
    Private _Level As Integer
    Private _upto As Boolean
    ''' <summary>
    ''' StartRow is a Friend field, so other classes in the assembly can change it directly.
    ''' </summary>
    Friend StartRow As Integer

    ''' <summary>
    ''' Write-only; stored as given.
    ''' </summary>
    Public WriteOnly Property upto() As Boolean
        Set(ByVal value As Boolean)
            _upto = value
        End Set
    End Property

End Class
