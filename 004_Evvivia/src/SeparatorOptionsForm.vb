Option Compare Text
Imports C1.Win.C1FlexGrid
Partial Friend Class SeparatorOptionsForm

    ''' <summary>
    ''' Holds Nothing until assigned, so readers must handle a missing separator.
    ''' </summary>
    Friend _separator As String

End Class
