Option Compare Text
''' <summary>
''' The row height controls and buttons are declared in the designer partial class.
''' </summary>
Friend Class RowHeightForm
  Private jzgrid As C1.Win.C1FlexGrid.C1FlexGrid
  Private dt As Table
End Class
