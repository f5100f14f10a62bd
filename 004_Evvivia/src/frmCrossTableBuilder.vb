Public Partial Class frmCrossTableBuilder

    ''' <summary>
    ''' A per-form field, so each open builder keeps its own table.
    ''' </summary>
    Private currentTable As Table

End Class
