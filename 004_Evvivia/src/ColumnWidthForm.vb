''' <summary>
''' Dialog for setting a column width; holds the grid and its table.
''' </summary>
Friend Class ColumnWidthForm
    Dim grid As C1.Win.C1FlexGrid.C1FlexGrid
    Dim currentTable As Table

End Class
