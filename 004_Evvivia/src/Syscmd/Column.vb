Imports Evvivia.Chart
Imports Evvivia.Common
Imports System.Data.Odbc
Namespace Syscmd
Public Module Column

    ''' <summary>
    ''' A data column, named and typed in ColumnEditorForm, inserted before the current column of
    ''' the current table in the database (its data kept); the grid shows it at once.
    ''' </summary>
    Public Sub InsertDataColumn()
        NewDataColumn(True)
    End Sub

    ''' <summary>
    ''' A data column, named and typed in ColumnEditorForm, added after the others.
    ''' </summary>
    Public Sub AddDataColumn()
        NewDataColumn(False)
    End Sub

    ''' <summary>
    ''' An expression column (ExpressionColumnForm) before the current column; its expression is
    ''' kept in SysExpression and in force (DataColumn.Expression) at each open.
    ''' </summary>
    Public Sub InsertExpressionColumn()
        EditExpressionColumn(True, Nothing)
    End Sub

    Public Sub AddExpressionColumn()
        EditExpressionColumn(False, Nothing)
    End Sub

    ''' <summary>
    ''' The current table (Nothing when there is none) and the name of its current column ("" when
    ''' none).
    ''' </summary>
    Private Function CurrentColumn(ByRef name As String) As Evvivia.Table
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        name = ""
        If t Is Nothing Then Return Nothing
        Dim grid As DataGridView = t.Grid
        If grid.CurrentCell IsNot Nothing AndAlso grid.CurrentCell.ColumnIndex >= t.Grid.Cols.Fixed Then name = grid.Columns(grid.CurrentCell.ColumnIndex).DataPropertyName
        Return t
    End Function

    Private Sub NewDataColumn(ByVal insert As Boolean)
        Dim current As String = Nothing
        Dim t As Evvivia.Table = CurrentColumn(current)
        If t Is Nothing Then Return
        Dim table As String = t.DataTable.Name
        Using f As New ColumnEditorForm(t.DataTable, Nothing, "")
            If f.ShowDialog() <> DialogResult.OK Then Return
            Dim declaration As String = DataTypePair.Declaration(f.DataType, f.DataLength)
            Dim columns As List(Of String()) = Syscmd.Table.DatabaseColumns(table).Select(Function(c) {c(0), c(1), "[" & c(0) & "]"}).ToList()
            Dim at As Integer = columns.FindIndex(Function(c) c(0) = current)
            Dim columnSettings As OdbcCommand() = Settings(table, f.ColName, Nothing, Nothing, f.ColCaption, 0)
            If insert AndAlso at >= 0 Then
                columns.Insert(at, {f.ColName, declaration, Nothing})
                Syscmd.Table.RebuildTable(table, columns, columnSettings)
            Else
                Syscmd.Table.RunCommands({Syscmd.Table.Command("ALTER TABLE [" & table & "] ADD COLUMN [" & f.ColName & "] " & declaration)}.Concat(columnSettings).ToArray())
            End If
        End Using
        Syscmd.Table.Reopen(table)
    End Sub

    ''' <summary>
    ''' The commands that keep a column's settings in SysExpression: an expression column's
    ''' expression, type and place, a column's caption (a data column without one has no row).
    ''' </summary>
    Friend Function Settings(ByVal table As String, ByVal name As String, ByVal expression As String, ByVal declaration As String, ByVal caption As String, ByVal sort As Integer) As OdbcCommand()
        Dim commands As New List(Of OdbcCommand) From {Syscmd.Table.Command("DELETE FROM [" & ColumnExpressionTableName & "] WHERE TableName = ? AND Name = ?", table, name)}
        If expression IsNot Nothing OrElse (caption <> "" AndAlso caption <> name) Then
            commands.Add(Syscmd.Table.Command("INSERT INTO [" & ColumnExpressionTableName & "] (TableName, Name, Expression, DataType, Caption, Sort) VALUES (?, ?, ?, ?, ?, ?)",
                                               table, name, expression, declaration, If(caption = "", Nothing, caption), sort))
        End If
        Return commands.ToArray()
    End Function

    ''' <summary>
    ''' ExpressionColumnForm for a new expression column (name Nothing), inserted before the current
    ''' column or added last, or for the expression column of that name.
    ''' </summary>
    Private Sub EditExpressionColumn(ByVal insert As Boolean, ByVal name As String)
        Dim current As String = Nothing
        Dim t As Evvivia.Table = CurrentColumn(current)
        If t Is Nothing Then Return
        Dim columns As System.Data.DataColumnCollection = t.DataTable.BaseTable.Columns
        Using f As New ExpressionColumnForm(t.DataTable, name)
            If f.ShowDialog() <> DialogResult.OK Then Return
            Dim sort As Integer = If(name IsNot Nothing, columns(name).Ordinal, If(insert AndAlso current <> "", columns(current).Ordinal, columns.Count))
            Dim commands As New List(Of OdbcCommand)
            If name IsNot Nothing Then commands.AddRange(Settings(t.DataTable.Name, name, Nothing, Nothing, "", 0))
            commands.AddRange(Settings(t.DataTable.Name, f.ColName, f.Expression, DataTypePair.Declaration(f.DataType, f.DataLength), f.ColCaption, sort))
            Syscmd.Table.RunCommands(commands.ToArray())
        End Using
        Syscmd.Table.Reopen(t.DataTable.Name)
    End Sub
    Public Sub EditGetValueCode()

    End Sub
    ''' <summary>
    ''' Deletes the current column of the current table, when the user confirms: from the database
    ''' (with the relations on it and its settings), or an expression column from SysExpression.
    ''' </summary>
    Public Sub Delete()
        Dim current As String = Nothing
        Dim t As Evvivia.Table = CurrentColumn(current)
        If t Is Nothing OrElse current = "" Then Return
        Dim table As String = t.DataTable.Name
        Dim columns As List(Of String()) = Syscmd.Table.DatabaseColumns(table).Select(Function(c) {c(0), c(1), "[" & c(0) & "]"}).ToList()
        Dim at As Integer = columns.FindIndex(Function(c) c(0) = current)
        If at >= 0 AndAlso columns(at)(1).Contains("PRIMARY KEY") Then Throw New InvalidOperationException("不能删除主键列""" & current & """。")
        If MessageBox.Show("确定要删除列""" & current & """吗？", "删除列", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
        Dim columnSettings As OdbcCommand() = Settings(table, current, Nothing, Nothing, "", 0)
        If at < 0 Then
            Syscmd.Table.RunCommands(columnSettings)
        Else
            columns.RemoveAt(at)
            Syscmd.Table.RebuildTable(table, columns, columnSettings.Concat({Syscmd.Table.Command("DELETE FROM [" & RelationTableName & "] WHERE (ParentTable = ? AND ParentColumn = ?) OR (ChildTable = ? AND ChildColumn = ?)", table, current, table, current)}).ToArray())
        End If
        Syscmd.Table.Reopen(table)
    End Sub

    ''' <summary>
    ''' ColumnEditorForm over the current column of the current table: its name, caption, type and
    ''' length changed in the database, the data kept where the new type allows (CAST), the
    ''' relations and settings on it following a new name. An expression column opens in
    ''' ExpressionColumnForm.
    ''' </summary>
    Private Sub ModiDataColumn()
        Dim current As String = Nothing
        Dim t As Evvivia.Table = CurrentColumn(current)
        If t Is Nothing OrElse current = "" Then Return
        Dim table As String = t.DataTable.Name
        Dim dc As System.Data.DataColumn = t.DataTable.BaseTable.Columns(current)
        If dc.Expression <> "" Then
            EditExpressionColumn(False, current)
            Return
        End If
        Dim columns As List(Of String()) = Syscmd.Table.DatabaseColumns(table).Select(Function(c) {c(0), c(1), "[" & c(0) & "]"}).ToList()
        Dim at As Integer = columns.FindIndex(Function(c) c(0) = current)
        If columns(at)(1).Contains("PRIMARY KEY") Then Throw New InvalidOperationException("不能修改主键列""" & current & """。")
        Using f As New ColumnEditorForm(t.DataTable, New DataCol(dc), columns(at)(1))
            If f.ShowDialog() <> DialogResult.OK Then Return
            columns(at) = {f.ColName, DataTypePair.Declaration(f.DataType, f.DataLength), If(f.DataType = f.OldDataType, columns(at)(2), Cast(columns(at)(2), f.DataType))}
            Dim others As New List(Of OdbcCommand)
            If f.ColName <> current Then
                For Each side As String In {"Parent", "Child"}
                    others.Add(Syscmd.Table.Command("UPDATE [" & RelationTableName & "] SET " & side & "Column = ? WHERE " & side & "Table = ? AND " & side & "Column = ?", f.ColName, table, current))
                Next
                others.AddRange(Settings(table, current, Nothing, Nothing, "", 0))
            End If
            others.AddRange(Settings(table, f.ColName, Nothing, Nothing, f.ColCaption, 0))
            Syscmd.Table.RebuildTable(table, columns, others.ToArray())
        End Using
        Syscmd.Table.Reopen(table)
    End Sub

    ''' <summary>
    ''' The SQL that turns the values of the column into the type: numbers and text through CAST
    ''' (a value that is no number becomes 0), dates and logical values as they are.
    ''' </summary>
    Friend Function Cast(ByVal column As String, ByVal type As ColumnDataTypeEnum) As String
        Select Case type
            Case ColumnDataTypeEnum.String, ColumnDataTypeEnum.Text : Return "CAST(" & column & " AS TEXT)"
            Case ColumnDataTypeEnum.Integer, ColumnDataTypeEnum.Long, ColumnDataTypeEnum.Short, ColumnDataTypeEnum.Byte : Return "CAST(" & column & " AS INTEGER)"
            Case ColumnDataTypeEnum.Double, ColumnDataTypeEnum.Single, ColumnDataTypeEnum.Decimal : Return "CAST(" & column & " AS REAL)"
        End Select
        Return column
    End Function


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
