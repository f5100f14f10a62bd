Option Compare Text
Public Class TotalOn
    Private _Name As String
    Private _NewName As String
    Private _NewCaption As String
    Private _Aggregate As AggregateEnum
    Private _upto As Boolean
    ''' <summary>
    ''' Count, Value and TempCountCol are Friend fields, so any class in the assembly can change
    ''' them.
    ''' </summary>
    Friend Count As Integer
    Friend Value As Double
    Friend TempCountCol As String

    ''' <summary>
    ''' Stored unchanged; no check for empty or duplicate names.
    ''' </summary>
    Public WriteOnly Property NewName() As String
        Set(ByVal value As String)
            _NewName = value
        End Set
    End Property

    Public WriteOnly Property upto() As Boolean
        Set(ByVal value As Boolean)
            _upto = value
        End Set
    End Property

End Class
