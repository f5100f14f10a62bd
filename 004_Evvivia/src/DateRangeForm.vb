''' <summary>
''' Range filter on one column, with one date editor for each bound.
''' </summary>
Friend Class DateRangeForm

    Private ttb As Table
    Private edc As Col
    Private IsBetween As Boolean

End Class
