Option Compare Text
Imports C1.Win.C1FlexGrid

Partial Friend Class ReorderableGridControl
    Inherits UserControl

    Friend _sourceTable As System.Data.DataTable
    Friend _allowReorder As Boolean
    Friend _keyFieldName As String
    Private cm As CurrencyManager

    ''' <summary>
    ''' Shows the rows of the table in the grid, to be edited, moved (when allowReorder) and deleted.
    ''' </summary>
    Friend Sub Bind(ByVal table As System.Data.DataTable, ByVal allowReorder As Boolean)
        _sourceTable = table
        _allowReorder = allowReorder
        C1FlexGrid1.DataSource = table
        cm = DirectCast(C1FlexGrid1.BindingContext(table), CurrencyManager)
        AddHandler MoveUpMenuItem.Click, AddressOf MoveUpMenuItem_Click
        AddHandler MoveDownMenuItem.Click, AddressOf MoveDownMenuItem_Click
    End Sub

    ''' <summary>
    ''' Deletes the current row.
    ''' </summary>
    Friend Sub DeleteRow() Handles DeleteMenuItem.Click
        If cm IsNot Nothing AndAlso cm.Position >= 0 AndAlso cm.Position < cm.Count Then cm.RemoveAt(cm.Position)
    End Sub

    ''' <summary>
    ''' Joined with AddHandler when the grid is bound.
    ''' </summary>
    Private Sub MoveUpMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MoveUpRow()
    End Sub

    ''' <summary>
    ''' Like the move-up handler, joined with AddHandler when the grid is bound.
    ''' </summary>
    Private Sub MoveDownMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MoveDownRow()
    End Sub

    Friend Sub MoveUpRow()
        MoveRow(-1)
    End Sub

    Friend Sub MoveDownRow()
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
