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

    Private Sub MoveUpRow()
        MoveRow(-1)
    End Sub

    Private Sub MoveDownRow()
        MoveRow(1)
    End Sub

    ''' <summary>
    ''' Swaps the current row's values with those of the row offset places away and moves to it.
    ''' </summary>
    Private Sub MoveRow(ByVal offset As Integer)
        If Not _allowReorder OrElse cm Is Nothing Then Return
        Dim i As Integer = cm.Position, j As Integer = cm.Position + offset
        If i < 0 OrElse j < 0 OrElse j >= cm.Count Then Return
        Dim a As System.Data.DataRow = CType(cm.List(i), DataRowView).Row
        Dim b As System.Data.DataRow = CType(cm.List(j), DataRowView).Row
        Dim values() As Object = a.ItemArray
        a.ItemArray = b.ItemArray
        b.ItemArray = values
        cm.Position = j
    End Sub
End Class
