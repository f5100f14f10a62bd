Option Compare Text
Public Class GroupOn
    Private _Name As String
    Private _NewName As String
    Private _SourceName As String
    Private _NewCaption As String
    Private _DateGroup As DateGroupEnum
    Private _IsValid As Boolean
    Private _IsDate As Boolean
    Private _pattern As String
    Private _vertical As Boolean

    ''' <summary>
    ''' Write-only; stored as given with no check for empty or duplicate names.
    ''' </summary>
    Public WriteOnly Property NewName() As String
        Set(ByVal value As String)
            _NewName = value
        End Set
    End Property

    ''' <summary>
    ''' Friend, so only code in this assembly can set the vertical flag.
    ''' </summary>
    Friend WriteOnly Property Vertical() As Boolean
        Set(ByVal value As Boolean)
            _vertical = value
        End Set
    End Property

End Class
