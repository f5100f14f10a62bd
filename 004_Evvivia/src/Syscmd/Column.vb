Imports Evvivia.Chart
Imports Evvivia.Common
Namespace Syscmd
Public Module Column

    Public Sub InsertDataColumn()

    End Sub
    Public Sub AddDataColumn()


    End Sub
    Public Sub InsertExpressionColumn()

    End Sub
    Public Sub AddExpressionColumn()

    End Sub
    Public Sub EditGetValueCode()

    End Sub
    Public Sub Delete()

    End Sub

    Private Sub ModiDataColumn()

    End Sub


    ''' <summary>
    ''' ChangeType, Modify and, through Modify, Rename all run ModiDataColumn, so a change there
    ''' reaches all three.
    ''' </summary>
    Public Sub ChangeType()
        ModiDataColumn()
    End Sub

    Public Sub Modify()
        ModiDataColumn()
    End Sub


    Public Sub Rename()
        Modify()

    End Sub
    Public Sub ModifyProperty()
    End Sub
    Public Sub GetAllValue()

    End Sub

    Public Sub MoveLeft()
        Move(-1)
    End Sub

    Public Sub MoveRight()
        Move(1)
    End Sub

    ''' <summary>
    ''' Moves the current column of the current table one place left (-1) or right (1) in the grid,
    ''' past hidden columns, never into the fixed columns nor across the frozen ones; it stays current.
    ''' </summary>
    Private Sub Move(ByVal offset As Integer)
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing OrElse t.Grid Is Nothing OrElse t.Grid.CurrentCell.Col < t.Grid.Cols.Fixed Then Return
        Dim grid As DataGridView = t.Grid
        Dim row As Integer = grid.CurrentCell.RowIndex
        Dim column As DataGridViewColumn = grid.Columns(grid.CurrentCell.ColumnIndex)
        Dim target As Integer = column.Index + offset
        While target >= t.Grid.Cols.Fixed AndAlso target < grid.Columns.Count AndAlso Not grid.Columns(target).Visible
            target += offset
        End While
        If target < t.Grid.Cols.Fixed OrElse target >= grid.Columns.Count OrElse grid.Columns(target).Frozen <> column.Frozen Then Return
        grid.EndEdit()
        grid.Columns.Remove(column)
        grid.Columns.Insert(target, column)
        column.DisplayIndex = target
        grid.CurrentCell = grid.Rows(row).Cells(target)
    End Sub
End Module
End Namespace
