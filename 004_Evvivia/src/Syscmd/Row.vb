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

    ''' <summary>
    ''' Shows the rows a filter hid: the current table's filter is cleared.
    ''' </summary>
    Public Sub ShowHideRows()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t IsNot Nothing Then t.Filter = ""
    End Sub

    Public Sub MoveUp()
        Move(-1)
    End Sub

    Public Sub MoveDown()
        Move(1)
    End Sub

    ''' <summary>
    ''' Moves the current row of the current table one place up (-1) or down (1). The rows stand in
    ''' the order of the view's sort columns, so the row swaps its values of those columns (keys,
    ''' counters and expressions excepted) with its neighbour's and the new order is saved with the
    ''' data; a view without a sort has no order to change. The moved row stays current. The table's
    ''' BeforeMoveRow may cancel; AfterMoveRow follows.
    ''' </summary>
    Private Sub Move(ByVal offset As Integer)
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing OrElse t.Grid.CurrentCell.Row < t.Grid.Rows.Fixed Then Return
        Dim grid As DataGridView = t.Grid
        grid.EndEdit()
        Dim view As DataView = t.DataTable.BaseTable.DefaultView
        Dim i As Integer = t.Grid.CurrentCell.Row - t.Grid.Rows.Fixed, j As Integer = i + offset
        If j < 0 OrElse j >= view.Count Then Return
        Dim before As New MoveRowEventArgs(t, i, j)
        ProjectLoader.RaiseTableEvent(t, "BeforeMoveRow", before)
        If before.Canceled Then Return
        Dim col As Integer = grid.CurrentCell.ColumnIndex
        view(i).EndEdit()
        Dim a As System.Data.DataRow = view(i).Row, b As System.Data.DataRow = view(j).Row
        For Each part As String In view.Sort.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim name As String = Text.RegularExpressions.Regex.Replace(part.Trim(), "\s+(ASC|DESC)$", "", Text.RegularExpressions.RegexOptions.IgnoreCase)
            If name.StartsWith("[") Then name = name.Substring(1, name.Length - 2).Replace("\]", "]").Replace("\\", "\")
            Dim c As DataColumn = a.Table.Columns(name)
            If c Is Nothing OrElse c.ReadOnly OrElse c.AutoIncrement OrElse c.Expression <> "" OrElse a.Table.PrimaryKey.Contains(c) Then Continue For
            Dim v As Object = a(c)
            a(c) = b(c)
            b(c) = v
        Next
        For k As Integer = 0 To view.Count - 1
            If view(k).Row Is a Then grid.CurrentCell = grid.Rows(k).Cells(col)
        Next
        ProjectLoader.RaiseTableEvent(t, "AfterMoveRow", New MoveRowEventArgs(t, i, j))
    End Sub

    ''' <summary>
    ''' Adds count new rows to the data table of the current table.
    ''' </summary>
    Private Sub AddNews(ByVal count As Integer)
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Return
        If Not t.DataTable.AllowAddNew Then
            MessageBox.Show("数据表""" & t.DataTable.Name & """不允许增加行。", "增加行", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        For i As Integer = 1 To count
            t.AddNew()
        Next
    End Sub

    ''' <summary>
    ''' Reads the current row of the current table from the database again.
    ''' </summary>
    Private Sub Load()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing OrElse t.Grid.CurrentCell.Row < t.Grid.Rows.Fixed Then Return
        Dim r As DataRow = New Evvivia.Row(t, t.Grid.CurrentCell.Row).DataRow
        If r IsNot Nothing Then r.Load(True)
    End Sub

    ''' <summary>
    ''' Mode 1 keeps only the checked (selected) rows of the current table, mode 0 only the others.
    ''' The rows are found by the data table's primary key, else by _Identify.
    ''' </summary>
    Private Sub SelectedRowsFilter(ByVal mode As Integer)
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Return
        Dim keys As DataColumn() = t.DataTable.BaseTable.PrimaryKey
        Dim key As DataColumn = If(keys.Length = 1, keys(0), t.DataTable.BaseTable.Columns("_Identify"))
        If key Is Nothing OrElse keys.Length > 1 Then Return
        Dim values As New List(Of String)
        For i As Integer = t.Grid.Rows.Fixed To t.Grid.Rows.Count - 1
            Dim r As System.Data.DataRow = New Evvivia.Row(t, i).BaseDataRow
            If r IsNot Nothing AndAlso t.Grid.GetRowChecked(i) = (mode = 1) Then values.Add(Filter.Literal(r(key)))
        Next
        Filter.ApplyFilter(t, If(values.Count = 0, "1 = 0", "[" & key.ColumnName & "] IN (" & String.Join(", ", values) & ")"))
    End Sub

    ''' <summary>
    ''' 行高: the height of the header row and the data rows of the current table (RowHeightForm).
    ''' </summary>
    Public Sub RowHeight()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Return
        Using f As New RowHeightForm(t)
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 锁定行: locks the selected rows of the current table (else its current row) against edits in
    ''' the grid, or unlocks them when the first is locked (Row.Locked, LockRowUndo).
    ''' </summary>
    Public Sub Lock()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Return
        Dim positions As List(Of Integer) = DirectCast(t.Grid, DataGridView).SelectedCells.Cast(Of DataGridViewCell)().Select(Function(c) c.RowIndex).Distinct().OrderBy(Function(i) i).ToList()
        If positions.Count = 0 AndAlso t.Position >= 0 Then positions.Add(t.Position)
        Dim rows As List(Of Evvivia.Row) = positions.Select(Function(i) t.Rows(i)).Where(Function(r) r.BaseDataRow IsNot Nothing).ToList()
        If rows.Count = 0 Then Return
        Dim locked As Boolean = Not rows(0).Locked
        Dim undo As New LockRowUndo(rows.Select(Function(r) r.BaseDataRow).ToList(), rows.Select(Function(r) CObj(r.Locked)).ToList())
        For Each r As Evvivia.Row In rows
            r.Locked = locked
        Next
        t.AddUndo(undo)
    End Sub

    ''' <summary>
    ''' 记录窗口: the current table's current record shown vertically (WinForm.RecordGrid) on the right
    ''' of its page, and editable there; a second click takes it away.
    ''' </summary>
    Public Sub RecordView()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing OrElse t.Grid.Parent Is Nothing Then Return
        Dim shown As System.Windows.Forms.Control = t.Grid.Parent.Controls.Cast(Of System.Windows.Forms.Control)().FirstOrDefault(Function(c) TypeOf c.Tag Is WinForm.RecordGrid)
        If shown IsNot Nothing Then
            shown.Dispose()
            Return
        End If
        Dim record As New WinForm.RecordGrid("RecordGrid") With {.TableName = t._name}
        record.BaseControl.Dock = DockStyle.Right
        record.BaseControl.Width = 260
        t.Grid.Parent.Controls.Add(record.BaseControl)
    End Sub

    ''' <summary>
    ''' 删除行: deletes the selected rows of the current table (else its current row), asking first
    ''' when its data table's DeleteRowPrompt is on; refused when its AllowDelete is off. The table's
    ''' BeforeDeleteDataRow may keep a row (Cancel) before the question. Saving removes them from the database.
    ''' </summary>
    Public Sub Delete()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing Then Return
        If Not t.DataTable.AllowDelete Then
            MessageBox.Show("数据表""" & t.DataTable.Name & """不允许删除行。", "删除行", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim positions As List(Of Integer) = DirectCast(t.Grid, DataGridView).SelectedCells.Cast(Of DataGridViewCell)().Select(Function(c) c.RowIndex).Distinct().ToList()
        If positions.Count = 0 AndAlso t.Position >= 0 Then positions.Add(t.Position)
        Dim rows As List(Of System.Data.DataRow) = positions.Select(Function(i) t.Rows(i).BaseDataRow).Where(Function(r) r IsNot Nothing).ToList()
        rows = rows.Where(Function(r)
                              Dim e As New DataRowEventArgs(t.DataTable, New DataRow(r))
                              ProjectLoader.RaiseTableEvent(t, "BeforeDeleteDataRow", e)
                              Return Not e.Canceled
                          End Function).ToList()
        If rows.Count = 0 Then Return
        If t.DataTable.DeleteRowPrompt AndAlso MessageBox.Show("确定要删除选定的" & rows.Count & "行吗？", "删除行", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
        For Each r As System.Data.DataRow In rows
            t.DeleteRow(r)
        Next
    End Sub
End Module
End Namespace
