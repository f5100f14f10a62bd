Option Compare Text

Friend Class NewTableForm
    ''' <summary>
    ''' Friend fields set and read by callers in this assembly.
    ''' </summary>
    Friend Accepted As Boolean
    Private _OriginalName As String
    Friend TableNames As List(Of String)
End Class
