Partial Friend Class frmSetMergeMode

    Private currentTable As Table
    Private columnNames As List(Of String)
    Private currentColumn As String
    Private mergeMode As MergeModeEnum

    ''' <summary>
    ''' Only closes the form; nothing is written back to currentTable.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Close()
    End Sub

End Class
