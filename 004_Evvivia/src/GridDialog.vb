' Declares a dialog holding a table source and existing table names.
Imports C1.Win.C1FlexGrid
Friend Class GridDialog

    Private TablesSource As DataTable
    Private ExistTableNames As List(Of String)

End Class
