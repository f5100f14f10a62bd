Partial Friend Class frmSetSubtotalMode

    ''' <summary>
    ''' A per-form field, so each open instance keeps its own table.
    ''' </summary>
    Private currentTable As Table
    Private currentIndex As Integer

End Class
