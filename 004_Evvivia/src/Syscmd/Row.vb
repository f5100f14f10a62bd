Namespace Syscmd
Partial Public Module Row
    ''' <summary>
    ''' Adds exactly one row through AddNews; Refresh simply reloads through Load.
    ''' </summary>
    Public Sub AddNew()
        AddNews(1)
    End Sub

    Public Sub Refresh()
        Load()
    End Sub

    Public Sub HideUnSelectedRows()
        SelectedRowsFilter(1)
    End Sub

    Public Sub ShowHideRows()
    End Sub
End Module
End Namespace
