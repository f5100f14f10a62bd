Option Compare Text

Friend Class TableGrid
    Inherits C1.Win.C1FlexGrid.C1FlexGrid

    Friend _boundTable As Table
    Friend _rowKeys As List(Of String)
    ''' <summary>
    ''' WithEvents lets the grid handle events of both the table and its view.
    ''' </summary>
    Friend WithEvents DataTable As System.Data.DataTable
    Friend WithEvents DataView As DataViewBindingSource
    Friend _loaded As Boolean
End Class
