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
    ''' <summary>
    ''' 取值代码: the value code of the current column (the body of a function of the row e that
    ''' returns the value); the column becomes a function column and its values are calculated.
    ''' </summary>
    Public Sub EditGetValueCode()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing OrElse t.Grid.CurrentCell.Col < t.Grid.Cols.Fixed Then Return
        Dim grid As DataGridView = t.Grid
        Dim name As String = grid.Columns(grid.CurrentCell.ColumnIndex).DataPropertyName
        Dim key As String = ProjectCode.ColumnCodePrefix & t.DataTable.Name & "." & name
        Using f As New CodeEditorForm2 With {.SourceCode = GetConfigValue(key, ""), .Text = "取值代码: " & name}
            If f.ShowDialog() <> DialogResult.OK Then Return
            SaveConfigValue(key, f.SourceCode)
        End Using
        Dim columns As List(Of String) = ProjectCode.FunctionColumns(t.DataTable.Name)
        If Not columns.Contains(name) Then SaveConfigValue(ProjectCode.FunctionColumnsPrefix & t.DataTable.Name, String.Join("|", columns.Concat({name})))
        If ProjectCode.Compile().Count = 0 Then t.DataTable.DataCols(name).Recalc()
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
    ''' <summary>
    ''' 获取全部值: calculates the current column's values again from its value code and saves them.
    ''' </summary>
    Public Sub GetAllValue()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing OrElse t.Grid.CurrentCell.Col < t.Grid.Cols.Fixed Then Return
        Dim grid As DataGridView = t.Grid
        t.DataTable.DataCols(grid.Columns(grid.CurrentCell.ColumnIndex).DataPropertyName).Recalc()
        t.DataTable.Save()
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
