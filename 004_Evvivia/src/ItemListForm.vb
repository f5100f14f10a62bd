''' <summary>
''' Dialog for editing an item list, with add and delete buttons.
''' </summary>
Friend Class ItemListForm
    Dim itemsTable As DataTable

End Class
