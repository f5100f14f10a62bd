Option Compare Text

Partial Friend Class TreeNavigator


    Private _table As Table

    Private _items As List(Of String)

    Private _dataTable As System.Data.DataTable

    ''' <summary>
    ''' _position and _count share one declaration, and both start at zero.
    ''' </summary>
    Private _position, _count As Integer

End Class
