Partial Class SqlQueryForm

    ''' <summary>
    ''' An instance field, so each open dialog keeps its own row.
    ''' </summary>
    Private currentRow As DataRow

End Class
