Partial Public Class frmGroupTableBuilder
    ''' <summary>
    ''' Private to this form, so only this partial class can replace it.
    ''' </summary>
    Private _SrcTable As Table

    ''' <summary>
    ''' The aggregates offered, in the order of AggregateEnum from Sum on, and the date parts in the
    ''' order of DateGroupEnum.
    ''' </summary>
    Friend Shared ReadOnly Aggregates As String() = {"求和", "计数", "平均值", "最大值", "最小值"}
    Friend Shared ReadOnly DateGroups As String() = {"", "年", "季度", "月", "周", "日"}

    ''' <summary>
    ''' The group columns (with a date part) and total columns (with an aggregate) of a group table
    ''' of the table's rows, and its options.
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        menuGrid = GroupGrid
        _SrcTable = table
        Dim names As Object() = table.Cols.Select(Function(c) CObj(c.Name)).ToArray()
        SetColumns(GroupGrid, {ComboColumn("Name", "分组列", names), ComboColumn("DateGroup", "日期分组", DateGroups), TextColumn("Caption", "标题")})
        SetColumns(TotalGrid, {ComboColumn("Name", "统计列", names), ComboColumn("Aggregate", "统计方式", Aggregates), TextColumn("Caption", "标题")})
        txtName.Text = table._name & "_分组统计"
    End Sub

    Friend Shared Function ComboColumn(ByVal name As String, ByVal header As String, ByVal items As Object()) As DataGridViewColumn
        Dim c As New DataGridViewComboBoxColumn With {.Name = name, .HeaderText = header, .Width = 130}
        c.Items.AddRange(items)
        Return c
    End Function

    Friend Shared Function TextColumn(ByVal name As String, ByVal header As String) As DataGridViewColumn
        Return New DataGridViewTextBoxColumn With {.Name = name, .HeaderText = header, .Width = 130}
    End Function

    Friend Shared Sub SetColumns(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal columns As DataGridViewColumn())
        grid.Columns.Clear()
        grid.Columns.AddRange(columns)
        grid.Cols.Fixed = 0
    End Sub

    ''' <summary>
    ''' The cells of the grid's rows that name a column.
    ''' </summary>
    Friend Shared Function GridRows(ByVal grid As DataGridView) As List(Of String())
        grid.EndEdit()
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)).ToArray()) _
                   .Where(Function(v) v(0) <> "").ToList()
    End Function

    ''' <summary>
    ''' The context menu of the grids: 插入 a row before the current one (for totals, the columns
    ''' chosen in AggregateSelectForm), 删除, 上移 and 下移 it.
    ''' </summary>
    Friend Shared Sub EditRows(ByVal grid As DataGridView, ByVal item As ToolStripItem, ByVal newRows As Func(Of Object()()))
        Dim index As Integer = If(grid.CurrentCell Is Nothing, -1, grid.CurrentCell.RowIndex)
        Select Case item.Name
            Case "InsertMenuItem"
                Dim at As Integer = If(index < 0, grid.Rows.Count, index)
                For Each values As Object() In newRows().Reverse()
                    grid.Rows.Insert(at, values)
                Next
            Case "DeleteMenuItem"
                If index >= 0 Then grid.Rows.RemoveAt(index)
            Case Else
                Dim target As Integer = index + If(item.Name = "MoveUpMenuItem", -1, 1)
                If index < 0 OrElse target < 0 OrElse target >= grid.Rows.Count Then Return
                Dim values As Object() = grid.Rows(index).Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value).ToArray()
                grid.Rows.RemoveAt(index)
                grid.Rows.Insert(target, values)
                grid.CurrentCell = grid.Rows(target).Cells(0)
        End Select
    End Sub

    ''' <summary>
    ''' The grid the context menu acts on: the one last entered or clicked (Mono gives the menu no
    ''' SourceControl).
    ''' </summary>
    Private menuGrid As DataGridView

    Private Sub Grid_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles GroupGrid.Enter, GroupGrid.MouseDown, TotalGrid.Enter, TotalGrid.MouseDown
        menuGrid = DirectCast(sender, DataGridView)
    End Sub

    Private Sub MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InsertMenuItem.Click, DeleteMenuItem.Click, MoveUpMenuItem.Click, MoveDownMenuItem.Click
        Dim grid As DataGridView = If(TypeOf ContextMenuStrip1.SourceControl Is DataGridView, DirectCast(ContextMenuStrip1.SourceControl, DataGridView), menuGrid)
        EditRows(grid, DirectCast(sender, ToolStripItem), Function()
                                                             If grid IsNot TotalGrid Then Return {New Object() {Nothing, "", ""}}
                                                             Using f As New AggregateSelectForm(_SrcTable, AggregateEnum.Sum)
                                                                 If f.ShowDialog(Me) <> DialogResult.OK Then Return {}
                                                                 Return f._selectedText.Split(","c).Select(Function(n) New Object() {n, Aggregates(0), ""}).ToArray()
                                                             End Using
                                                         End Function)
    End Sub

    ''' <summary>
    ''' The builder of the rows and options shown; Nothing (after telling the user) when a row names
    ''' a column the table does not have or there is no group or no total.
    ''' </summary>
    Private Function ReadBuilder() As GroupTableBuilder
        Dim groups As List(Of String()) = GridRows(GroupGrid), totals As List(Of String()) = GridRows(TotalGrid)
        Dim unknown As String = groups.Concat(totals).Select(Function(v) v(0)).FirstOrDefault(Function(n) Not _SrcTable.Cols.Contains(n))
        If unknown IsNot Nothing OrElse groups.Count = 0 OrElse totals.Count = 0 Then
            MessageBox.Show(If(unknown IsNot Nothing, "表中没有列""" & unknown & """。", "请指定分组列和统计列。"), Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If
        Dim b As New GroupTableBuilder(_SrcTable.DataTable.Name) With {.Filter = txtFilter.Text.Trim(), .VerticalTotal = chkVerticalTotal.Checked, .Subtotal = chkSubtotal.Checked,
            .GrandProportion = ChkGrandProportion.Checked, .GroupProportion = chkGroupProportion.Checked, .CircleGrowth = chkCircleGrowth.Checked,
            .SamePeriodGrowth = chkSamePeriodGrowth.Checked, .Decimals = CInt(Decimals.Value), .FromServer = chkFromServer.Checked}
        For Each g As String() In groups
            b.Groups.Add(New GroupOn(g(0), CType(Math.Max(0, Array.IndexOf(DateGroups, g(1))), DateGroupEnum), g(2)))
        Next
        For Each t As String() In totals
            b.Totals.Add(New TotalOn(t(0), CType(Array.IndexOf(Aggregates, t(1)) + 1, AggregateEnum), t(2)))
        Next
        Return b
    End Function

    ''' <summary>
    ''' Shows kept settings in the dialog.
    ''' </summary>
    Private Sub ShowSettings(ByVal name As String, ByVal s As GroupTableSettings)
        Dim b As GroupTableBuilder = s.Builder
        Dim groups As DataGridView = GroupGrid, totals As DataGridView = TotalGrid
        groups.Rows.Clear()
        totals.Rows.Clear()
        For Each g As GroupOn In b.Groups
            groups.Rows.Add(g.Name, DateGroups(g.DateGroup), g.Caption)
        Next
        For Each t As TotalOn In b.Totals
            totals.Rows.Add(t.Name, Aggregates(t.Aggregate - 1), t.Caption)
        Next
        txtName.Text = name
        txtCaption.Text = s.Caption
        txtFilter.Text = b.Filter
        chkVerticalTotal.Checked = b.VerticalTotal
        chkSubtotal.Checked = b.Subtotal
        ChkGrandProportion.Checked = b.GrandProportion
        chkGroupProportion.Checked = b.GroupProportion
        chkCircleGrowth.Checked = b.CircleGrowth
        chkSamePeriodGrowth.Checked = b.SamePeriodGrowth
        Decimals.Value = b.Decimals
        chkFromServer.Checked = b.IsFromServer
    End Sub

    ''' <summary>
    ''' 确定: builds the group table and shows it as a page of the main window under its name; a
    ''' condition or name that can't be used is shown to the user and the dialog stays.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Dim b As GroupTableBuilder = ReadBuilder()
        If b Is Nothing OrElse txtName.Text.Trim() = "" Then Return
        Try
            b.Build().Show(DirectCast(_SrcTable.Grid.FindForm(), frmMain), txtName.Text.Trim(), txtCaption.Text.Trim())
            DialogResult = DialogResult.OK
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is System.Data.DataException OrElse TypeOf ex Is Odbc.OdbcException
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' 保存: keeps the settings with the project under the name (SysProject row
    ''' GroupTable|table|name); 已存统计 lists the kept ones and shows the one chosen.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim b As GroupTableBuilder = ReadBuilder()
        Dim name As String = txtName.Text.Trim()
        If b Is Nothing OrElse name = "" OrElse name.Contains("|") Then Return
        TableViewSettings.Save(_SrcTable, ExtendTablePropertyTypeEnum.GroupTable, name, New GroupTableSettings(b, name, txtCaption.Text.Trim()).ToText())
    End Sub

    Private Sub btnList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnList.Click
        Using f As New ListManagerForm(_SrcTable, ExtendTablePropertyTypeEnum.GroupTable) With {.Text = btnList.Text}
            If f.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim text As String = TableViewSettings.Load(_SrcTable, ExtendTablePropertyTypeEnum.GroupTable, f.SelectedName)
            ShowSettings(f.SelectedName, GroupTableSettings.FromText(_SrcTable.DataTable.Name, f.SelectedName, text))
        End Using
    End Sub

    ''' <summary>
    ''' 查看代码: the code that builds this group table.
    ''' </summary>
    Private Sub btnViewCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnViewCode.Click
        Dim b As GroupTableBuilder = ReadBuilder()
        If b Is Nothing Then Return
        Dim code As New List(Of String) From {"Dim b As New GroupTableBuilder(""" & _SrcTable.DataTable.Name & """)"}
        code.AddRange(b.Groups.Select(Function(g) "b.Groups.Add(New GroupOn(""" & g.Name & """, DateGroupEnum." & g.DateGroup.ToString() & ", """ & g.Caption & """))"))
        code.AddRange(b.Totals.Select(Function(t) "b.Totals.Add(New TotalOn(""" & t.Name & """, AggregateEnum." & t.Aggregate.ToString() & ", """ & t.Caption & """))"))
        If b.Filter <> "" Then code.Add("b.Filter = """ & b.Filter.Replace("""", """""") & """")
        Dim flags As Tuple(Of CheckBox, String)() = {Tuple.Create(chkVerticalTotal, "VerticalTotal"), Tuple.Create(chkSubtotal, "Subtotal"), Tuple.Create(ChkGrandProportion, "GrandProportion"),
            Tuple.Create(chkGroupProportion, "GroupProportion"), Tuple.Create(chkCircleGrowth, "CircleGrowth"), Tuple.Create(chkSamePeriodGrowth, "SamePeriodGrowth"), Tuple.Create(chkFromServer, "FromServer")}
        code.AddRange(flags.Where(Function(f) f.Item1.Checked).Select(Function(f) "b." & f.Item2 & " = True"))
        code.Add("b.Decimals = " & b.Decimals)
        code.Add("Dim t As System.Data.DataTable = b.Build()")
        MessageBox.Show(String.Join(vbCrLf, code), btnViewCode.Text)
    End Sub

    ''' <summary>
    ''' The condition in the expression builder over the table's columns.
    ''' </summary>
    Private Sub btnEditExpression_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditExpression.Click
        Using f As New ExpressionBuilderForm2(_SrcTable.DataTable, txtFilter.Text)
            If f.ShowDialog(Me) = DialogResult.OK Then txtFilter.Text = f.txtExpression.Text
        End Using
    End Sub
End Class
