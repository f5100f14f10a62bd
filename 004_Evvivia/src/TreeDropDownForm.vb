Option Compare Text
Imports C1.Win.C1Input
Partial Friend Class TreeDropDownForm

    ''' <summary>
    ''' Holds the source data, field mappings and parsing settings for the tree form. Its owning
    ''' control fills these fields.
    ''' </summary>
    Friend _sourceFields() As String
    Friend _separatorChar As Char
    Friend _quoteChar As Char
    Friend _useHeader As Boolean
    Friend _sourceTable As DataTable
    Friend _valueField As String
    Friend _displayField As String
    Friend _filterText As String
    ''' <summary>
    ''' Set through BuildInDropTree.Row.
    ''' </summary>
    Friend _selectedRow As Row
    Friend _isLoaded As Boolean
End Class
