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

    ''' <summary>
    ''' The columns of the current table's selected cells, in grid order, else its current column;
    ''' none when it has no current data column.
    ''' </summary>
    Friend Function SelectedCols(ByVal t As Evvivia.Table) As List(Of Evvivia.Col)
        Dim fixedCols As Integer = t.Grid.Cols.Fixed
        Dim indexes As List(Of Integer) = DirectCast(t.Grid, DataGridView).SelectedCells.Cast(Of DataGridViewCell)().Select(Function(c) c.ColumnIndex).Where(Function(i) i >= fixedCols).Distinct().OrderBy(Function(i) i).ToList()
        If indexes.Count = 0 AndAlso t.Grid.CurrentCell.Col >= fixedCols Then indexes.Add(t.Grid.CurrentCell.Col)
        Return indexes.Select(Function(i) t.Cols(i - 1)).ToList()
    End Function

    ''' <summary>
    ''' 列宽: the width of the selected columns of the current table (ColumnWidthForm).
    ''' </summary>
    Public Sub ColumnWidth()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing OrElse SelectedCols(t).Count = 0 Then Return
        Using f As New ColumnWidthForm(t, SelectedCols(t))
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 隐藏列: hides and shows the columns of the current table (HideColumnsDialog).
    ''' </summary>
    Public Sub HideColumns()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Return
        Using f As New HideColumnsDialog(t)
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 冻结列: the columns of the current table up to its current column stay in place as the
    ''' others scroll (ColCollection.Frozen); on columns frozen just so, none stays.
    ''' </summary>
    Public Sub Freeze()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing OrElse t.Grid.CurrentCell.Col < t.Grid.Cols.Fixed Then Return
        Dim n As Integer = t.Grid.CurrentCell.Col - t.Grid.Cols.Fixed + 1
        Dim undo As New TableViewUndo(t)
        t.Grid.Cols.Frozen = If(t.Cols.Frozen = n, 0, n)
        t.AddUndo(undo)
    End Sub

    ''' <summary>
    ''' 合并: merges the equal cells of the columns chosen (frmSetMergeMode).
    ''' </summary>
    Public Sub Merge()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Return
        Using f As New frmSetMergeMode(t)
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 分类汇总: subtotal rows of the current table by group columns (frmSetSubtotalMode).
    ''' </summary>
    Public Sub Subtotal()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Return
        Using f As New frmSetSubtotalMode(t)
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 保存视图: keeps the current table's view under a name with the project (GridOptionsForm).
    ''' </summary>
    Public Sub SaveView()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Return
        Using f As New GridOptionsForm(t)
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 视图: shows the current table in a view kept with the project, renames or deletes views
    ''' (NameListForm).
    ''' </summary>
    Public Sub Views()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Return
        Using f As New NameListForm(t)
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 锁定列: locks the selected columns of the current table (else its current column) against
    ''' edits in the grid, or unlocks them when the first is locked (Col.AllowEdit, LockColUndo).
    ''' </summary>
    Public Sub Lock()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Return
        Dim cols As List(Of Evvivia.Col) = SelectedCols(t)
        If cols.Count = 0 Then Return
        Dim undo As New LockColUndo(cols)
        Dim allow As Boolean = Not cols(0).AllowEdit
        For Each c As Evvivia.Col In cols
            c.AllowEdit = allow
        Next
        t.AddUndo(undo)
    End Sub
End Module
End Namespace
