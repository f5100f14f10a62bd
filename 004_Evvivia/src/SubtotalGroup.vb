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
    ''' The column whose values make the groups; "*" makes one group of all rows (a grand total).
    ''' </summary>
    Public Property GroupOn() As String
        Get
            Return _GroupOn
        End Get
        Set(ByVal value As String)
            _GroupOn = value
        End Set
    End Property

    ''' <summary>
    ''' The columns to total, separated by commas.
    ''' </summary>
    Public Property TotalOn() As String
        Get
            Return _TotalOn
        End Get
        Set(ByVal value As String)
            _TotalOn = value
        End Set
    End Property

    Public Property Aggregate() As AggregateEnum
        Get
            Return _Aggregate
        End Get
        Set(ByVal value As AggregateEnum)
            _Aggregate = value
        End Set
    End Property

    ''' <summary>
    ''' The text of the group rows, after the group's value (alone for "*").
    ''' </summary>
    Public Property Caption() As String
        Get
            Return _Caption
        End Get
        Set(ByVal value As String)
            _Caption = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only; stored as given.
    ''' </summary>
    Public WriteOnly Property upto() As Boolean
        Set(ByVal value As Boolean)
            _upto = value
        End Set
    End Property

End Class
