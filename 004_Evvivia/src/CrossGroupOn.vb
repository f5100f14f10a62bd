Option Compare Text
''' <summary>
''' Cross-table group definition: name, new name, date grouping and pattern.
''' </summary>
Public Class CrossGroupOn
    Private _Name As String
    Private _NewName As String
    Private _DateGroup As DateGroupEnum
    Private _pattern As String


End Class
