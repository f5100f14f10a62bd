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
    ''' The commands that keep a column's settings in its SysExpression row (made when missing):
    ''' an expression column's expression, type and place, a column's caption.
    ''' </summary>
    Friend Function Settings(ByVal table As String, ByVal name As String, ByVal expression As String, ByVal declaration As String, ByVal caption As String, ByVal sort As Integer) As OdbcCommand()
        Return {Syscmd.Table.Command("INSERT INTO [" & ColumnExpressionTableName & "] (TableName, Name) SELECT ?, ? WHERE NOT EXISTS (SELECT 1 FROM [" & ColumnExpressionTableName & "] WHERE TableName = ? AND Name = ?)", table, name, table, name),
                Syscmd.Table.Command("UPDATE [" & ColumnExpressionTableName & "] SET Expression = ?, DataType = ?, Caption = ?, Sort = ? WHERE TableName = ? AND Name = ?",
                                     expression, declaration, If(caption = "" OrElse caption = name, Nothing, caption), sort, table, name)}
    End Function

    Friend Function DropSettings(ByVal table As String, ByVal name As String) As OdbcCommand
        Return Syscmd.Table.Command("DELETE FROM [" & ColumnExpressionTableName & "] WHERE TableName = ? AND Name = ?", table, name)
    End Function

    ''' <summary>
    ''' A renamed column keeps its settings and its relations.
    ''' </summary>
    Friend Function RenameSettings(ByVal table As String, ByVal oldName As String, ByVal newName As String) As OdbcCommand()
        Return {Syscmd.Table.Command("UPDATE [" & ColumnExpressionTableName & "] SET Name = ? WHERE TableName = ? AND Name = ?", newName, table, oldName),
                Syscmd.Table.Command("UPDATE [" & RelationTableName & "] SET ParentColumn = ? WHERE ParentTable = ? AND ParentColumn = ?", newName, table, oldName),
                Syscmd.Table.Command("UPDATE [" & RelationTableName & "] SET ChildColumn = ? WHERE ChildTable = ? AND ChildColumn = ?", newName, table, oldName)}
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
            If name IsNot Nothing AndAlso name <> f.ColName Then commands.AddRange(RenameSettings(t.DataTable.Name, name, f.ColName))
            commands.AddRange(Settings(t.DataTable.Name, f.ColName, f.Expression, DataTypePair.Declaration(f.DataType, f.DataLength), f.ColCaption, sort))
            Syscmd.Table.RunCommands(commands.ToArray())
        End Using
        Syscmd.Table.Reopen(t.DataTable.Name)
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
        Dim columnSettings As OdbcCommand() = {DropSettings(table, current)}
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
            If f.ColName <> current Then others.AddRange(RenameSettings(table, current, f.ColName))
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
    ''' <summary>
    ''' frmDataColumnProperty over the current column of the current table: its settings
    ''' (ColumnProperties) and data map, kept in its SysExpression row and in force at once and
    ''' after a reopen (ApplySettings).
    ''' </summary>
    Public Sub ModifyProperty()
        Dim current As String = Nothing
        Dim t As Evvivia.Table = CurrentColumn(current)
        If t Is Nothing OrElse current = "" Then Return
        Dim table As String = t.DataTable.Name
        Using f As New frmDataColumnProperty(t.DataTable, current)
            If f.ShowDialog() <> DialogResult.OK Then Return
            Dim setting As String = WriteSettings(f.Properties, f.MapRows)
            Syscmd.Table.RunCommands(Syscmd.Table.Command("INSERT INTO [" & ColumnExpressionTableName & "] (TableName, Name) SELECT ?, ? WHERE NOT EXISTS (SELECT 1 FROM [" & ColumnExpressionTableName & "] WHERE TableName = ? AND Name = ?)", table, current, table, current),
                                     Syscmd.Table.Command("UPDATE [" & ColumnExpressionTableName & "] SET Setting = ?, Caption = ? WHERE TableName = ? AND Name = ?", setting, If(f.Properties.Caption = "" OrElse f.Properties.Caption = current, Nothing, f.Properties.Caption), table, current))
        End Using
        Syscmd.Table.Reopen(table)
    End Sub

    ''' <summary>
    ''' The settings as text: a line "name=value" for each property not at its default, then a
    ''' line "DataMap=value<TAB>text" for each row of the data map.
    ''' </summary>
    Friend Function WriteSettings(ByVal settings As ColumnProperties, ByVal map As IEnumerable(Of KeyValuePair(Of String, String))) As String
        Dim lines As New List(Of String)
        If settings IsNot Nothing Then
            For Each p As System.ComponentModel.PropertyDescriptor In System.ComponentModel.TypeDescriptor.GetProperties(settings)
                Dim v As Object = p.GetValue(settings)
                If p.IsReadOnly OrElse p.Name = "Caption" OrElse v Is Nothing OrElse Not p.ShouldSerializeValue(settings) OrElse (p.PropertyType.IsValueType AndAlso v.Equals(Activator.CreateInstance(p.PropertyType)) AndAlso p.Attributes(GetType(System.ComponentModel.DefaultValueAttribute)) Is Nothing) OrElse Not p.Converter.CanConvertFrom(GetType(String)) Then Continue For
                lines.Add(p.Name & "=" & p.Converter.ConvertToInvariantString(v).Replace(vbLf, " "))
            Next
        End If
        For Each pair As KeyValuePair(Of String, String) In If(map, {})
            lines.Add("DataMap=" & pair.Key & vbTab & pair.Value)
        Next
        Return String.Join(vbLf, lines)
    End Function

    ''' <summary>
    ''' The settings the text holds (defaults for the rest), with the caption.
    ''' </summary>
    Friend Function ReadSettings(ByVal text As String, ByVal caption As String) As ColumnProperties
        Dim settings As New ColumnProperties(caption)
        Dim properties As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(settings)
        For Each p As System.ComponentModel.PropertyDescriptor In properties
            If Not p.IsReadOnly AndAlso p.CanResetValue(settings) AndAlso p.Name <> "Caption" Then p.ResetValue(settings)
        Next
        For Each line As String In If(text, "").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim i As Integer = line.IndexOf("="c)
            Dim p As System.ComponentModel.PropertyDescriptor = If(i > 0, properties(line.Substring(0, i)), Nothing)
            If p IsNot Nothing Then p.SetValue(settings, p.Converter.ConvertFromInvariantString(line.Substring(i + 1)))
        Next
        Return settings
    End Function

    ''' <summary>
    ''' The data map the settings text holds: each value with the text shown for it.
    ''' </summary>
    Friend Function ReadDataMap(ByVal text As String) As Dictionary(Of String, String)
        Dim map As New Dictionary(Of String, String)
        For Each line As String In If(text, "").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.StartsWith("DataMap="))
            Dim pair() As String = line.Substring(8).Split({vbTab}, 2, StringSplitOptions.None)
            map(pair(0)) = If(pair.Length > 1, pair(1), "")
        Next
        Return map
    End Function

    ''' <summary>
    ''' The text each column's 表数据映射 shows for a value: the list column of the mapped table's rows
    ''' by their value column, taken once the rows are loaded (at the open).
    ''' </summary>
    Friend Sub FillDataMaps(ByVal table As Evvivia.DataTable)
        For Each dc As System.Data.DataColumn In table.BaseTable.Columns
            Dim settings As ColumnProperties = TryCast(dc.ExtendedProperties("ColumnProperties"), ColumnProperties)
            If settings IsNot Nothing AndAlso settings.DataMapTable <> "" AndAlso GlobalProperties.DataTables.Any(Function(d) d.Name = settings.DataMapTable) Then
                Dim map As Dictionary(Of String, String) = TryCast(dc.ExtendedProperties("DataMap"), Dictionary(Of String, String))
                If map Is Nothing Then map = New Dictionary(Of String, String) : dc.ExtendedProperties("DataMap") = map
                For Each r As DataRowView In New DataView(GlobalProperties.DataTables(settings.DataMapTable).BaseTable, settings.DataMapFilter, settings.DataMapSort, DataViewRowState.CurrentRows)
                    Dim key As String = Convert.ToString(r(settings.DataMapValueColumn), Globalization.CultureInfo.InvariantCulture)
                    If Not map.ContainsKey(key) Then map(key) = Convert.ToString(r(settings.DataMapListColumn))
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts the columns' settings in force in the table's grid: caption, editing, default value,
    ''' decimals, thousands separator, percent and currency of numbers, date and logical formats,
    ''' alignment of cells and headers, the text the data map shows for a value, the 输入掩码 and
    ''' 启用输入助手 (the column's values offered) of a cell edited, and 禁止重复 (a repeated value refused).
    ''' </summary>
    Friend Sub ApplySettings(ByVal t As Evvivia.Table)
        Dim dt As System.Data.DataTable = t.DataTable.BaseTable
        For Each c As DataGridViewColumn In t.Grid.Columns
            If c.DataPropertyName = "" OrElse Not dt.Columns.Contains(c.DataPropertyName) Then Continue For
            Dim dc As System.Data.DataColumn = dt.Columns(c.DataPropertyName)
            c.HeaderText = dc.Caption
            Dim settings As ColumnProperties = TryCast(dc.ExtendedProperties("ColumnProperties"), ColumnProperties)
            If settings Is Nothing Then Continue For
            c.ReadOnly = Not settings.AllowEdit
            If settings.MultiDataMap <> "" Then
                Dim map As Dictionary(Of String, String) = TryCast(dc.ExtendedProperties("DataMap"), Dictionary(Of String, String))
                If map Is Nothing Then map = New Dictionary(Of String, String) : dc.ExtendedProperties("DataMap") = map
                For Each row As String In settings.MultiDataMap.Split({vbCr}, StringSplitOptions.RemoveEmptyEntries)
                    Dim cells() As String = row.Split(vbTab)
                    If cells.Length > Math.Max(settings.MultiDataMapValueCol, settings.MultiDataMapDisplayCol) AndAlso Not map.ContainsKey(cells(settings.MultiDataMapValueCol)) Then map(cells(settings.MultiDataMapValueCol)) = cells(settings.MultiDataMapDisplayCol)
                Next
            End If
            If settings.ImageMap <> "" Then dc.ExtendedProperties("ImageMap") = New DataCol(dc).imageDictionary
            If settings.DefaultValue <> "" Then dc.DefaultValue = Convert.ChangeType(settings.DefaultValue, dc.DataType, Globalization.CultureInfo.InvariantCulture)
            If (settings.Decimals > 0 OrElse settings.ThousandSeparator OrElse settings.PercentStyle OrElse settings.ShowCurrencySymbol) AndAlso dc.DataType IsNot GetType(String) AndAlso dc.DataType IsNot GetType(Date) Then c.DefaultCellStyle.Format = If(settings.PercentStyle, "P", If(settings.ShowCurrencySymbol, "C", If(settings.ThousandSeparator, "N", "F"))) & settings.Decimals
            c.DefaultCellStyle.FormatProvider = New Globalization.NumberFormatInfo With {.CurrencySymbol = If(settings.CurrencySymbol = "", "¥", settings.CurrencySymbol), .PercentPositivePattern = 1, .PercentNegativePattern = 1}
            If dc.DataType Is GetType(Date) AndAlso settings.DateTimeFormat <> DateTimeFormatEnum.DD Then c.DefaultCellStyle.Format = DateEditor.DateTimeFormats(settings.DateTimeFormat)
            If settings.TextAlign <> TextAlignEnum.General Then t.Grid.Cols(c.Index).TextAlign = settings.TextAlign - 1
            If settings.TextAlignFixed <> TextAlignEnum.General Then c.HeaderCell.Style.Alignment = CType(1 << ((settings.TextAlignFixed - 1) \ 3 Mod 3 + 4 * ((settings.TextAlignFixed - 1) Mod 3)), DataGridViewContentAlignment)
        Next
        AddHandler t.Grid.CellFormatting, Sub(s As Object, e As DataGridViewCellFormattingEventArgs)
                                              Dim name As String = t.Grid.Columns(e.ColumnIndex).DataPropertyName
                                              Dim map As Dictionary(Of String, String) = If(name = "" OrElse Not dt.Columns.Contains(name), Nothing, TryCast(dt.Columns(name).ExtendedProperties("DataMap"), Dictionary(Of String, String)))
                                              Dim text As String = Nothing
                                              If map IsNot Nothing AndAlso e.Value IsNot Nothing AndAlso map.TryGetValue(Convert.ToString(e.Value, Globalization.CultureInfo.InvariantCulture), text) Then
                                                  e.Value = text
                                                  e.FormattingApplied = True
                                              End If
                                          End Sub
        AddHandler t.Grid.CellPainting, Sub(s As Object, e As DataGridViewCellPaintingEventArgs)
                                            PaintImage(t, e)
                                            Dim settings As ColumnProperties = If(e.RowIndex < 0 OrElse e.Handled, Nothing, ColumnSettings(t.Grid, e.ColumnIndex))
                                            If settings Is Nothing OrElse settings.BooleanFormat = "" OrElse TypeOf e.Value IsNot Boolean Then Return
                                            e.PaintBackground(e.CellBounds, True)
                                            TextRenderer.DrawText(e.Graphics, (settings.BooleanFormat & ";").Split(";"c)(If(CBool(e.Value), 0, 1)), e.CellStyle.Font, e.CellBounds, e.CellStyle.ForeColor, TextFormatFlags.VerticalCenter)
                                            e.Handled = True
                                        End Sub
        AddHandler t.Grid.CellBeginEdit, Sub(s As Object, e As DataGridViewCellCancelEventArgs) EditCell(t, e)
        AddHandler t.Grid.EditingControlShowing, Sub(s As Object, e As DataGridViewEditingControlShowingEventArgs)
                                                     Dim box As TextBox = TryCast(e.Control, TextBox), settings As ColumnProperties = ColumnSettings(t.Grid, t.Grid.CurrentCell.Col)
                                                     If box Is Nothing Then Return
                                                     RemoveHandler box.KeyPress, AddressOf MaskKeyPress
                                                     If settings IsNot Nothing AndAlso settings.EditMask <> "" Then AddHandler box.KeyPress, AddressOf MaskKeyPress
                                                     box.AutoCompleteMode = If(settings IsNot Nothing AndAlso settings.AutoComplete, System.Windows.Forms.AutoCompleteMode.SuggestAppend, System.Windows.Forms.AutoCompleteMode.None)
                                                     If box.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None Then Return
                                                     box.AutoCompleteCustomSource = New AutoCompleteStringCollection
                                                     box.AutoCompleteCustomSource.AddRange(dt.Rows.Cast(Of System.Data.DataRow)().Where(Function(r) r.RowState <> System.Data.DataRowState.Deleted).Select(Function(r) Convert.ToString(r(t.Grid.Columns(t.Grid.CurrentCell.Col).DataPropertyName))).Where(Function(v) v <> "").Distinct().ToArray())
                                                     box.AutoCompleteSource = AutoCompleteSource.CustomSource
                                                 End Sub
        AddHandler t.Grid.CellValidating, Sub(s As Object, e As DataGridViewCellValidatingEventArgs)
                                              Dim settings As ColumnProperties = ColumnSettings(t.Grid, e.ColumnIndex), drv As DataRowView = t.Grid.RowView(e.RowIndex + t.Grid.Rows.Fixed)
                                              Dim name As String = t.Grid.Columns(e.ColumnIndex).DataPropertyName
                                              If settings Is Nothing OrElse Not settings.Unique OrElse drv Is Nothing OrElse Convert.ToString(e.FormattedValue) = "" OrElse Convert.ToString(e.FormattedValue) = Convert.ToString(drv(name)) Then Return
                                              If Not dt.Rows.Cast(Of System.Data.DataRow)().Any(Function(r) r.RowState <> System.Data.DataRowState.Deleted AndAlso r IsNot drv.Row AndAlso Convert.ToString(r(name)) = Convert.ToString(e.FormattedValue)) Then Return
                                              MessageBox.Show("""" & dt.Columns(name).Caption & """列禁止重复，""" & Convert.ToString(e.FormattedValue) & """已经存在。", "禁止重复", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                              e.Cancel = True
                                          End Sub
    End Sub

    ''' <summary>
    ''' The settings (ColumnProperties) of the data column the table grid's column shows; Nothing
    ''' for none.
    ''' </summary>
    Private Function ColumnSettings(ByVal g As FlexGridEx, ByVal index As Integer) As ColumnProperties
        Dim dt As System.Data.DataTable = g.Table.DataTable.BaseTable, name As String = If(index < 0, "", g.Columns(index).DataPropertyName)
        Return If(name = "" OrElse Not dt.Columns.Contains(name), Nothing, TryCast(dt.Columns(name).ExtendedProperties("ColumnProperties"), ColumnProperties))
    End Function

    ''' <summary>
    ''' A key typed into a cell of a column with an 输入掩码 is refused where the text would no longer
    ''' fit the mask.
    ''' </summary>
    Private Sub MaskKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim box As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
        Dim settings As ColumnProperties = ColumnSettings(DirectCast(box.EditingControlDataGridView, FlexGridEx), box.EditingControlDataGridView.CurrentCell.ColumnIndex)
        Dim text As String = box.Text.Remove(box.SelectionStart, box.SelectionLength).Insert(box.SelectionStart, e.KeyChar)
        If settings IsNot Nothing AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not New System.ComponentModel.MaskedTextProvider(settings.EditMask).VerifyString(text) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' A cell whose value has a picture in its column's image map shows the picture, then its text
    ''' unless the map shows only pictures (ImageAndText off).
    ''' </summary>
    Private Sub PaintImage(ByVal t As Evvivia.Table, ByVal e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.Value Is Nothing Then Return
        Dim name As String = t.Grid.Columns(e.ColumnIndex).DataPropertyName
        Dim dt As System.Data.DataTable = t.DataTable.BaseTable
        Dim images As IDictionary = If(name = "" OrElse Not dt.Columns.Contains(name), Nothing, TryCast(dt.Columns(name).ExtendedProperties("ImageMap"), IDictionary))
        Dim key As String = Convert.ToString(e.Value, Globalization.CultureInfo.InvariantCulture)
        If images Is Nothing OrElse Not images.Contains(key) Then Return
        Dim image As Image = DirectCast(images(key), Image)
        Dim size As Integer = e.CellBounds.Height - 4
        Dim box As New Rectangle(e.CellBounds.X + 2, e.CellBounds.Y + 2, size, size)
        e.PaintBackground(e.ClipBounds, True)
        e.Graphics.DrawImage(image, box)
        If DirectCast(dt.Columns(name).ExtendedProperties("ColumnProperties"), ColumnProperties).ImageAndText Then
            Dim selected As Boolean = (e.State And DataGridViewElementStates.Selected) <> 0
            TextRenderer.DrawText(e.Graphics, Convert.ToString(e.FormattedValue), e.CellStyle.Font, New Rectangle(box.Right + 2, e.CellBounds.Y, e.CellBounds.Right - box.Right - 2, e.CellBounds.Height),
                                  If(selected, e.CellStyle.SelectionForeColor, e.CellStyle.ForeColor), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End If
        e.Handled = True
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
    ''' others scroll (ColCollection.Frozen); on columns frozen just so, none stays. The table's
    ''' BeforeFreezeColumn (Position: the columns to freeze) may cancel; AfterFreezeColumn follows.
    ''' </summary>
    Public Sub Freeze()
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing OrElse t.Grid.CurrentCell.Col < t.Grid.Cols.Fixed Then Return
        Dim n As Integer = t.Grid.CurrentCell.Col - t.Grid.Cols.Fixed + 1
        Dim before As New RowColPositionEventArgs(t, If(t.Cols.Frozen = n, 0, n))
        ProjectLoader.RaiseTableEvent(t, "BeforeFreezeColumn", before)
        If before.Canceled Then Return
        Dim undo As New TableViewUndo(t)
        t.Grid.Cols.Frozen = before.Position
        t.AddUndo(undo)
        ProjectLoader.RaiseTableEvent(t, "AfterFreezeColumn", New RowColPositionEventArgs(t, before.Position))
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

    ''' <summary>
    ''' The editor the column's settings choose for its cells: a list (ComboBoxEditor) of the 自定义项目
    ''' or of the 数据表's rows (a checked list, CheckedListDropDown2, of several values joined by the
    ''' 多值分隔符 when one other than the default "," is given), a tree
    ''' (DropTreeBuilder) of a 目录树表's 目录树列, a calendar (DateEditEx) for a date column with 使用内置输入器, the
    ''' column's file manager or picture viewer (Col.FileManager/PictureViewer) for a file or picture column; Nothing
    ''' leaves the cell to the grid's own text box.
    ''' </summary>
    Friend Function CellEditor(ByVal settings As ColumnProperties, ByVal dc As System.Data.DataColumn, ByVal t As Evvivia.Table) As C1.Win.C1Input.C1DropDownControl
        If settings Is Nothing Then Return Nothing
        If settings.ExtendColumnType = ExtendColumnTypeEnum.File OrElse settings.ExtendColumnType = ExtendColumnTypeEnum.Image Then
            Dim window As Control = If(settings.ExtendColumnType = ExtendColumnTypeEnum.File, DirectCast(t.Cols(dc.ColumnName).FileManager, WinForm.Control), t.Cols(dc.ColumnName).PictureViewer).BaseControl
            Dim drop As New C1.Win.C1Input.C1DropDownControl With {.AllowEditValue = False, .DropDownForm = New C1.Win.C1Input.DropDownForm With {.ClientSize = window.Size}}
            window.Dock = DockStyle.Fill
            drop.DropDownForm.Controls.Add(window)
            Return drop
        End If
        If (settings.ComboList <> "" OrElse settings.DataSource <> "") AndAlso settings.Separator <> "," AndAlso settings.Separator <> "" Then
            Dim checked As New CheckedListDropDown2 With {.Separator = settings.Separator, .AllowEditValue = settings.AllowEditValue}
            If settings.DataSource = "" Then
                checked.Items.AddRange(settings.ComboList.Split("|"c))
            Else
                Dim view As New DataView(GlobalProperties.DataTables(settings.DataSource).BaseTable, settings.DataFilter, settings.DataSort, DataViewRowState.CurrentRows)
                checked.DataSource = view
                checked.DisplayMember = If(settings.DisplayMember = "", settings.ValueMember, settings.DisplayMember)
                checked.ValueMember = settings.ValueMember
            End If
            Return checked
        End If
        If settings.ComboList <> "" OrElse settings.DataSource <> "" Then
            Dim combo As New ComboBoxEditor With {.AllowEditValue = settings.AllowEditValue, .MaxDropDownItems = settings.MaxDropDownItems,
                                                  .DropDownWidth = settings.DropDownWidth, .DropDownHeight = settings.DropDownHeight}
            If settings.DataSource = "" Then
                combo.ListBox.Items.AddRange(settings.ComboList.Split("|"c))
            Else
                combo.DisplayMember = settings.DisplayMember
                combo.ValueMember = settings.ValueMember
                combo.DataFilter = settings.DataFilter
                combo.DataSort = settings.DataSort
                combo.DataSource = settings.DataSource
            End If
            Return combo
        End If
        If settings.TreeDataTable <> "" AndAlso settings.TreeBuildCols <> "" Then
            Return New DropTreeBuilder With {.SourceTable = GlobalProperties.DataTables(settings.TreeDataTable), .TreeCols = settings.TreeBuildCols,
                                             .SourceCols = settings.TreeSourceCols, .ReceiveCols = settings.TreeReceiveCols, .TreeFilter = settings.TreeFilter,
                                             .PathSeparator = settings.TreePathSeparator, .TreeWidth = settings.TreeWidth, .TreeHeight = settings.TreeHeight}.Build()
        End If
        If dc.DataType Is GetType(Date) AndAlso settings.UsetBuildInEditor Then Return New DateEditEx
        Return Nothing
    End Function

    ''' <summary>
    ''' A cell of a column whose settings choose an editor (CellEditor) is edited in that editor, shown
    ''' over the cell with its list dropped down: the value picked or typed is written to the row, and
    ''' the editor goes when it is left.
    ''' </summary>
    Friend Sub EditCell(ByVal t As Evvivia.Table, ByVal e As DataGridViewCellCancelEventArgs)
        Dim g As DataGridView = t.Grid
        Dim field As String = g.Columns(e.ColumnIndex).DataPropertyName
        Dim drv As DataRowView = t.Grid.RowView(e.RowIndex + t.Grid.Rows.Fixed)
        If e.Cancel OrElse drv Is Nothing OrElse field = "" OrElse Not drv.Row.Table.Columns.Contains(field) Then Return
        Dim dc As System.Data.DataColumn = drv.Row.Table.Columns(field)
        Dim editor As C1.Win.C1Input.C1DropDownControl = CellEditor(TryCast(dc.ExtendedProperties("ColumnProperties"), ColumnProperties), dc, t)
        If editor Is Nothing Then Return
        e.Cancel = True
        If TypeOf editor Is BuildInDropTree Then DirectCast(editor, BuildInDropTree).Row = New Evvivia.Row(t, e.RowIndex + t.Grid.Rows.Fixed)
        editor.Bounds = g.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
        editor.Value = drv(field)
        AddHandler editor.ValueChanged, Sub() drv.Row(field) = If(TypeOf editor.Value Is String AndAlso CStr(editor.Value) = "", DBNull.Value, editor.Value)
        AddHandler editor.Leave, Sub() If g.IsHandleCreated Then g.BeginInvoke(Sub()
                                                          g.Controls.Remove(editor)
                                                          editor.Dispose()
                                                      End Sub)
        g.Controls.Add(editor)
        editor.Focus()
        editor.OpenDropDown()
    End Sub
End Module
End Namespace
