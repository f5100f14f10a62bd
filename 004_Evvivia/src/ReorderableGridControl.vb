Option Compare Text
Imports C1.Win.C1FlexGrid

Partial Friend Class ReorderableGridControl
    Inherits UserControl

    Friend _sourceTable As System.Data.DataTable
    Friend _allowReorder As Boolean
    Friend _keyFieldName As String
    Private cm As CurrencyManager

    ''' <summary>
    ''' There is no Handles clause, so this runs only if wired up with AddHandler.
    ''' </summary>
    Private Sub MoveUpMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MoveUpRow()
    End Sub

    ''' <summary>
    ''' Like the move-up handler, this receives clicks only through an explicit AddHandler.
    ''' </summary>
    Private Sub MoveDownMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MoveDownRow()
    End Sub
End Class
