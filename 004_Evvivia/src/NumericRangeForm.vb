''' <summary>
''' Range filter on one column, with one numeric editor for each bound.
''' </summary>
Friend Class NumericRangeForm

    Private ttb As Table
    Private edc As Col
    Private IsBetween As Boolean

End Class
