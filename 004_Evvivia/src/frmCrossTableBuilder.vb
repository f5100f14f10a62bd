Public Partial Class frmCrossTableBuilder

    ''' <summary>
    ''' A per-form field, so each open builder keeps its own table.
    ''' </summary>
    Private currentTable As Table

    ''' <summary>
    ''' The row groups and column groups (with a date part) and the totals (with an aggregate) of a
    ''' cross table of the table's rows, and its options.
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        ' Starts the context menu on the horizontal-group grid, so a menu item has a target before
        ' any grid has been entered or clicked.
        menuGrid = HGroupGrid
        ' The table is kept for the menu, ReadBuilder, saving, loading and the expression builder,
        ' which all read its columns or DataTable.
        currentTable = table
        ' The table's column names, in Cols order, are the choices of each grid's column combo.
        Dim names As Object() = table.Cols.Select(Function(c) CObj(c.Name)).ToArray()
        ' The horizontal-group columns are Name, DateGroup and Caption in that order, because
        ' ReadBuilder reads each row by position as g(0), g(1) and g(2).
        frmGroupTableBuilder.SetColumns(HGroupGrid, {frmGroupTableBuilder.ComboColumn("Name", "分组列", names), frmGroupTableBuilder.ComboColumn("DateGroup", "日期分组", frmGroupTableBuilder.DateGroups), frmGroupTableBuilder.TextColumn("Caption", "标题")})
        ' Vertical groups have only Name and DateGroup, matching the two values a CrossGroupOn is
        ' built from.
        frmGroupTableBuilder.SetColumns(VGroupGrid, {frmGroupTableBuilder.ComboColumn("Name", "分组列", names), frmGroupTableBuilder.ComboColumn("DateGroup", "日期分组", frmGroupTableBuilder.DateGroups)})
        ' The totals columns are read by position as t(0) name, t(1) aggregate text and t(2)
        ' caption.
        frmGroupTableBuilder.SetColumns(TotalGrid, {frmGroupTableBuilder.ComboColumn("Name", "统计列", names), frmGroupTableBuilder.ComboColumn("Aggregate", "统计方式", frmGroupTableBuilder.Aggregates), frmGroupTableBuilder.TextColumn("Caption", "标题")})
        ' The default name is the table's _name with a suffix, so table Orders proposes
        ' "Orders_交叉统计".
        txtName.Text = table._name & "_交叉统计"
    End Sub

    ''' <summary>
    ''' The grid the context menu acts on: the one last entered or clicked (Mono gives the menu no
    ''' SourceControl).
    ''' </summary>
    Private menuGrid As DataGridView

    ''' <summary>
    ''' MouseDown is handled as well as Enter because clicking a grid that already has focus raises
    ''' no Enter, and menuGrid must still follow the click.
    ''' </summary>
    Private Sub Grid_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles HGroupGrid.Enter, HGroupGrid.MouseDown, VGroupGrid.Enter, VGroupGrid.MouseDown, TotalGrid.Enter, TotalGrid.MouseDown
        menuGrid = DirectCast(sender, DataGridView)
    End Sub

    Private Sub MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InsertMenuItem.Click, DeleteMenuItem.Click, MoveUpMenuItem.Click, MoveDownMenuItem.Click
        ' SourceControl is used when it is a grid, and menuGrid is used otherwise.
        Dim grid As DataGridView = If(TypeOf ContextMenuStrip1.SourceControl Is DataGridView, DirectCast(ContextMenuStrip1.SourceControl, DataGridView), menuGrid)
        ' The function passed to EditRows supplies the rows to insert, each row an array of cell
        ' values.
        frmGroupTableBuilder.EditRows(grid, DirectCast(sender, ToolStripItem), Function()
                                                                                  ' A group grid gets one blank row with one Nothing
                                                                                  ' per column, so a grid of 3 columns gets an array
                                                                                  ' of 3 Nothing.
                                                                                  If grid IsNot TotalGrid Then Return {New Object(grid.Columns.Count - 1) {}}
                                                                                  ' For the totals grid the user picks columns in
                                                                                  ' AggregateSelectForm, opened with Sum.
                                                                                  Using f As New AggregateSelectForm(currentTable, AggregateEnum.Sum)
                                                                                      ' When the picker is cancelled, no rows are
                                                                                      ' supplied.
                                                                                      If f.ShowDialog(Me) <> DialogResult.OK Then Return {}
                                                                                      ' Each comma-separated name becomes a row holding
                                                                                      ' the first aggregate text and an empty caption, so
                                                                                      ' "A,B" gives two rows; ReadBuilder turns that first
                                                                                      ' text into AggregateEnum value 1.
                                                                                      Return f._selectedText.Split(","c).Select(Function(n) New Object() {n, frmGroupTableBuilder.Aggregates(0), ""}).ToArray()
                                                                                  End Using
                                                                              End Function)
    End Sub

    ''' <summary>
    ''' The builder of the rows and options shown; Nothing (after telling the user) when a row names
    ''' a column the table does not have, or row groups, column groups or totals are missing.
    ''' </summary>
    Private Function ReadBuilder() As CrossTableBuilder
        Dim hGroups As List(Of String()) = frmGroupTableBuilder.GridRows(HGroupGrid), vGroups As List(Of String()) = frmGroupTableBuilder.GridRows(VGroupGrid)
        Dim totals As List(Of String()) = frmGroupTableBuilder.GridRows(TotalGrid)
        ' The names are checked in the order horizontal groups, then vertical groups, then totals,
        ' and only the first name that is not in Cols is reported.
        Dim unknown As String = hGroups.Concat(vGroups).Concat(totals).Select(Function(v) v(0)).FirstOrDefault(Function(n) Not currentTable.Cols.Contains(n))
        ' An unknown column is reported ahead of a grid that has no rows.
        If unknown IsNot Nothing OrElse hGroups.Count = 0 OrElse vGroups.Count = 0 OrElse totals.Count = 0 Then
            MessageBox.Show(If(unknown IsNot Nothing, "表中没有列""" & unknown & """。", "请指定水平分组、垂直分组和统计列。"), Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If
        ' The filter and the captions are trimmed, and the numeric Decimals value is cut to an
        ' Integer.
        Dim b As New CrossTableBuilder(currentTable.DataTable.Name) With {.Filter = txtFilter.Text.Trim(), .HorizontalTotal = chkHorizontalTotal.Checked, .VerticalTotal = chkVerticalTotal.Checked,
            .OrderByTotal = chkOrderByTotal.Checked, .Subtotal = chkSubtotal.Checked, .HorizontalProportion = chkHorizontalProportion.Checked, .VerticalProportion = chkVerticalProportion.Checked,
            .HorizontalProportionCaption = txtHorizontalProportionCaption.Text.Trim(), .VerticalProportionCaption = txtVerticalProportionCaption.Text.Trim(),
            .Decimals = CInt(Decimals.Value), .FromServer = chkFromServer.Checked}
        ' A date-group text maps to its index in DateGroups, and a text that is not found (IndexOf
        ' -1) becomes 0, so a text at index 2 gives value 2 and a blank cell gives value 0.
        Dim dateGroup = Function(text As String) CType(Math.Max(0, Array.IndexOf(frmGroupTableBuilder.DateGroups, text)), DateGroupEnum)
        For Each g As String() In hGroups
            b.HGroups.Add(New GroupOn(g(0), dateGroup(g(1)), g(2)))
        Next
        For Each g As String() In vGroups
            b.VGroups.Add(New CrossGroupOn(g(0), dateGroup(g(1))))
        Next
        For Each t As String() In totals
            ' The aggregate is the text's index plus one, so Aggregates(0) gives value 1 and a
            ' text that is not found gives 0; ShowSettings undoes this with minus one.
            b.Totals.Add(New CrossTotalOn(t(0), CType(Array.IndexOf(frmGroupTableBuilder.Aggregates, t(1)) + 1, AggregateEnum), t(2)))
        Next
        Return b
    End Function

    ''' <summary>
    ''' Shows kept settings in the dialog.
    ''' </summary>
    Private Sub ShowSettings(ByVal name As String, ByVal s As CrossTableSettings)
        ' ShowSettings reverses ReadBuilder, turning enum values back into combo texts by index.
        Dim b As CrossTableBuilder = s.Builder
        Dim hGroups As DataGridView = HGroupGrid, vGroups As DataGridView = VGroupGrid, totals As DataGridView = TotalGrid
        ' The grids are cleared first so loaded settings replace the rows shown rather than adding
        ' to them.
        hGroups.Rows.Clear()
        vGroups.Rows.Clear()
        totals.Rows.Clear()
        For Each g As GroupOn In b.HGroups
            ' DateGroups is indexed directly by the enum value, the inverse of the dateGroup
            ' lookup in ReadBuilder.
            hGroups.Rows.Add(g.Name, frmGroupTableBuilder.DateGroups(g.DateGroup), g.Caption)
        Next
        For Each g As CrossGroupOn In b.VGroups
            vGroups.Rows.Add(g.Name, frmGroupTableBuilder.DateGroups(g.DateGroup))
        Next
        For Each t As CrossTotalOn In b.Totals
            totals.Rows.Add(t.Name, frmGroupTableBuilder.Aggregates(t.Aggregate - 1), t.Caption)
        Next
        txtName.Text = name
        txtCaption.Text = s.Caption
        txtFilter.Text = b.Filter
        chkHorizontalTotal.Checked = b.HorizontalTotal
        chkVerticalTotal.Checked = b.VerticalTotal
        chkOrderByTotal.Checked = b.OrderByTotal
        chkSubtotal.Checked = b.Subtotal
        chkHorizontalProportion.Checked = b.HorizontalProportion
        chkVerticalProportion.Checked = b.VerticalProportion
        ' The horizontal proportion caption is read from ProportionCaptions index 0 and the
        ' vertical one from index 1.
        txtHorizontalProportionCaption.Text = b.ProportionCaptions(0)
        txtVerticalProportionCaption.Text = b.ProportionCaptions(1)
        Decimals.Value = b.Decimals
        chkFromServer.Checked = b.FromServer
    End Sub

    ''' <summary>
    ''' 确定: builds the cross table and shows it as a page of the main window under its name; a
    ''' condition or name that can't be used is shown to the user and the dialog stays.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Dim b As CrossTableBuilder = ReadBuilder()
        ' ReadBuilder has already warned on its failures, and an empty name returns without a
        ' message.
        If b Is Nothing OrElse txtName.Text.Trim() = "" Then Return
        Try
            ' The grid's form is cast with DirectCast to frmMain, so the table's grid must sit on
            ' a frmMain or an InvalidCastException passes the Catch below.
            b.Build().Show(DirectCast(currentTable.Grid.FindForm(), frmMain), txtName.Text.Trim(), txtCaption.Text.Trim())
            ' DialogResult is set only after Show succeeds, so a failed build leaves the dialog
            ' open.
            DialogResult = DialogResult.OK
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is System.Data.DataException OrElse TypeOf ex Is Odbc.OdbcException
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' 保存: keeps the settings with the project under the name (SysProject row
    ''' CrossTable|table|name); 已存统计 lists the kept ones and shows the one chosen.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim b As CrossTableBuilder = ReadBuilder()
        Dim name As String = txtName.Text.Trim()
        ' A name containing "|" is refused because "|" separates the parts of the stored key.
        If b Is Nothing OrElse name = "" OrElse name.Contains("|") Then Return
        ' The settings are stored as the text of a CrossTableSettings built from the current
        ' builder, name and caption.
        TableViewSettings.Save(currentTable, ExtendTablePropertyTypeEnum.CrossTable, name, New CrossTableSettings(b, name, txtCaption.Text.Trim()).ToText())
    End Sub

    Private Sub btnList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnList.Click
        ' The list dialog takes the list button's caption as its title.
        Using f As New ListManagerForm(currentTable, ExtendTablePropertyTypeEnum.CrossTable) With {.Text = btnList.Text}
            If f.ShowDialog(Me) <> DialogResult.OK Then Return
            ' The stored text for the chosen name is parsed back together with the table's
            ' DataTable name.
            Dim text As String = TableViewSettings.Load(currentTable, ExtendTablePropertyTypeEnum.CrossTable, f.SelectedName)
            ShowSettings(f.SelectedName, CrossTableSettings.FromText(currentTable.DataTable.Name, f.SelectedName, text))
        End Using
    End Sub

    ''' <summary>
    ''' 查看代码: the code that builds this cross table.
    ''' </summary>
    Private Sub btnViewCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnViewCode.Click
        Dim b As CrossTableBuilder = ReadBuilder()
        If b Is Nothing Then Return
        ' The code lines restate the builder, starting from its constructor on the DataTable name.
        Dim code As New List(Of String) From {"Dim b As New CrossTableBuilder(""" & currentTable.DataTable.Name & """)"}
        ' Enum values are written by their member names through ToString.
        code.AddRange(b.HGroups.Select(Function(g) "b.HGroups.Add(New GroupOn(""" & g.Name & """, DateGroupEnum." & g.DateGroup.ToString() & ", """ & g.Caption & """))"))
        code.AddRange(b.VGroups.Select(Function(g) "b.VGroups.Add(New CrossGroupOn(""" & g.Name & """, DateGroupEnum." & g.DateGroup.ToString() & "))"))
        code.AddRange(b.Totals.Select(Function(t) "b.Totals.Add(New CrossTotalOn(""" & t.Name & """, AggregateEnum." & t.Aggregate.ToString() & ", """ & t.Caption & """))"))
        ' Quotes in the filter are doubled to make a VB literal, so Name = "A" becomes "Name =
        ' ""A""", and an empty filter writes no line.
        If b.Filter <> "" Then code.Add("b.Filter = """ & b.Filter.Replace("""", """""") & """")
        ' Each option checkbox is paired with its property name.
        Dim flags As Tuple(Of CheckBox, String)() = {Tuple.Create(chkHorizontalTotal, "HorizontalTotal"), Tuple.Create(chkVerticalTotal, "VerticalTotal"), Tuple.Create(chkOrderByTotal, "OrderByTotal"),
            Tuple.Create(chkSubtotal, "Subtotal"), Tuple.Create(chkHorizontalProportion, "HorizontalProportion"), Tuple.Create(chkVerticalProportion, "VerticalProportion"), Tuple.Create(chkFromServer, "FromServer")}
        ' Only the checked boxes produce an assignment line.
        code.AddRange(flags.Where(Function(f) f.Item1.Checked).Select(Function(f) "b." & f.Item2 & " = True"))
        ' A proportion caption is written only when its proportion box is checked.
        If chkHorizontalProportion.Checked Then code.Add("b.HorizontalProportionCaption = """ & txtHorizontalProportionCaption.Text.Trim() & """")
        If chkVerticalProportion.Checked Then code.Add("b.VerticalProportionCaption = """ & txtVerticalProportionCaption.Text.Trim() & """")
        ' Decimals is written every time.
        code.Add("b.Decimals = " & b.Decimals)
        code.Add("Dim t As System.Data.DataTable = b.Build()")
        ' The lines are joined with CRLF and shown under the button's caption.
        MessageBox.Show(String.Join(vbCrLf, code), btnViewCode.Text)
    End Sub

    ''' <summary>
    ''' The condition in the expression builder over the table's columns.
    ''' </summary>
    Private Sub btnEditExpression_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditExpression.Click
        ' The expression form opens on the table's DataTable with the current filter, and its text
        ' is copied back only on OK.
        Using f As New ExpressionBuilderForm2(currentTable.DataTable, txtFilter.Text)
            If f.ShowDialog(Me) = DialogResult.OK Then txtFilter.Text = f.txtExpression.Text
        End Using
    End Sub
End Class
