Imports Evvivia

''' <summary>
''' Faults found by use (1), each run from its entry on the main window behind the key check on a
''' temp copy of the shipped project, read back from the file or the screen: event code of tables,
''' saving, table structure, column captions, the inner-query builder.
''' </summary>
Public Class FaultTests1
    Inherits JobTests

    ''' <summary>Types the value into the current cell of the grid.</summary>
    Friend Shared Sub TypeIn(ByVal g As DataGridView, ByVal value As String)
        Assert.True(g.BeginEdit(True))
        g.EditingControl.Text = value
    End Sub

    ''' <summary>
    ''' Two events of 维修工单 (a table with a part: AfterEdit, BeforeSort, AfterFilter) and two of the
    ''' project written on VB代码's 事件代码 page compile together; each runs on its command: the edit,
    ''' 排序|升序, 筛选|取消筛选, 文件|保存.
    ''' </summary>
    <Fact>
    Public Sub SeveralEventsOfATableAndOfTheProjectRunOnTheirCommands()
        Dim g As DataGridView = UseCell("维修工单", "工程师")
        Dim write = Sub(grid As PropertyGrid, name As String) ComponentModel.TypeDescriptor.GetProperties(grid.SelectedObject)(name).SetValue(grid.SelectedObject, New EventString("Log &= """ & name & ";"""))
        Dim shown As List(Of String) = JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "项目", "VB代码"),
                                                              Sub()
                                                                  Dim f As CodeEditorForm = ProjectCodeTests.Dialog(Of CodeEditorForm)()
                                                                  f.txtCode.Text = "Public Log As String"
                                                                  For Each e As String In {"AfterEdit", "BeforeSort", "AfterFilter"}
                                                                      write(f.PropertyGrid2, e)
                                                                  Next
                                                                  write(f.PropertyGrid1, "AfterOpenProject")
                                                                  write(f.PropertyGrid1, "BeforeSaveProject")
                                                                  f.btnOK.PerformClick()
                                                              End Sub)
        Assert.Empty(shown)
        TypeIn(g, "孙工")
        g.EndEdit()
        shown = JobFormTests.Answering(DialogResult.OK, Sub()
                                                            CommandMenuTests.ClickEntry(_form, "排序", "升序")
                                                            CommandMenuTests.ClickEntry(_form, "筛选", "取消筛选")
                                                            CommandMenuTests.ClickEntry(_form, "文件", "保存")
                                                        End Sub)
        Assert.Empty(shown)
        Assert.Equal("AfterEdit;BeforeSort;AfterFilter;BeforeSaveProject;", ProjectCode.RunCommand("Log"))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 文件|保存 with a 分组统计 page open, right after a value is typed into a cell of 员工资料: the value
    ''' is in the file and nothing is reported; the page shows the 标题 given to its total column.
    ''' </summary>
    <Fact>
    Public Sub SaveWithAGroupPageOpenEndsTheEditAndTheTotalShowsItsCaption()
        StatisticsTests.Answer("frmGroupTableBuilder", Sub(f)
                                                           StatisticsTests.Find(Of DataGridView)(f, "GroupGrid").Rows.Add("网点", "", "")
                                                           StatisticsTests.Find(Of DataGridView)(f, "TotalGrid").Rows.Add("上门费用", "求和", "费用合计")
                                                           StatisticsTests.Find(Of Button)(f, "btnOk").PerformClick()
                                                       End Sub)
        UseCell("维修工单", "网点")
        CommandMenuTests.ClickEntry(_form, "数据表", "分组统计")
        Dim page As DataGridView = GlobalProperties.Tables("维修工单_分组统计").Grid
        Assert.Contains("费用合计", page.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))
        TypeIn(UseCell("员工资料", "员工电话"), "13911112222")
        Assert.Empty(JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "文件", "保存")))
        Assert.Equal("13911112222", Scalar("SELECT 员工电话 FROM 员工资料 WHERE 员工工号 = 'E001'"))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' A row added and not saved, then 修改表结构 renames a column and 列|删除列 deletes another: the
    ''' row is saved (under the old names first) and nothing is reported.
    ''' </summary>
    <Fact>
    Public Sub ChangedStructureKeepsTheRowNotSaved()
        Dim rows As System.Data.DataTable = GlobalProperties.DataTables("选择配件").BaseTable
        rows.Rows.Add(Nothing, 7, "新码", "新")
        UseCell("选择配件", "编号")
        TableTests.OnDialog(Of frmStructure)(Sub(f)
                                                 Dim grid As DataGridView = f.C1FlexGrid1
                                                 grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "产品名称").Cells(0)
                                                 TableTests.OnDialog(Of ColumnPropertiesForm)(Sub(p)
                                                                                                  p.txtName.Text = "名称"
                                                                                                  p.btnOK.PerformClick()
                                                                                              End Sub)
                                                 f.btnRename.PerformClick()
                                                 f.Button2.PerformClick()
                                             End Sub)
        Dim shown As List(Of String) = JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "数据表", "修改表结构"))
        Assert.Empty(shown)
        Assert.Equal("新", Scalar("SELECT 名称 FROM 选择配件 WHERE 编号 = 7"))
        rows = GlobalProperties.DataTables("选择配件").BaseTable
        rows.Rows.Add(Nothing, 8, "再码", "再")
        UseCell("选择配件", "内部代码")
        shown = JobFormTests.Answering(DialogResult.Yes, Sub() CommandMenuTests.ClickEntry(_form, "列", "删除列"))
        Assert.Equal({"确定要删除列""内部代码""吗？"}, shown)
        Assert.Equal("再", Scalar("SELECT 名称 FROM 选择配件 WHERE 编号 = 8"))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 列|列属性: the caption set there is kept in SysExpression.Caption and shown as the column's header.
    ''' </summary>
    <Fact>
    Public Sub ColumnPropertyCaptionIsKeptAndShown()
        UseCell("技术资料", "适用品牌")
        TableTests.OnDialog(Of frmDataColumnProperty)(Sub(f)
                                                          f.Properties.Caption = "品牌"
                                                          f.btnAccept.PerformClick()
                                                      End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "列属性")
        Assert.Equal("品牌", Scalar("SELECT Caption FROM SysExpression WHERE TableName = '技术资料' AND Name = '适用品牌'"))
        Dim g As DataGridView = GlobalProperties.Tables("技术资料").Grid
        Assert.Equal("品牌", g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "适用品牌").HeaderText)
    End Sub

    ''' <summary>
    ''' 数据表|新建内部查询: the base table, a join and the columns typed into the rows of grdTables and
    ''' grdColumns give the page of the query.
    ''' </summary>
    <Fact>
    Public Sub InnerQueryRowsAreTypedIntoTheGrids()
        Dim typeRows = Sub(g As DataGridView, values As String()())
                           g.Focus()
                           For Each r As String() In values
                               Dim at As Integer = g.Rows.Count - 1
                               Dim cells As List(Of DataGridViewColumn) = g.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.DataPropertyName <> "").ToList()
                               For i As Integer = 0 To r.Length - 1
                                   g.CurrentCell = g.Rows(at).Cells(cells(i).Index)
                                   ' a 列 cell takes the column picked from its tree (DialogTests2), here its value
                                   If cells(i).DataPropertyName = "列" Then g.CurrentCell.Value = r(i) Else TypeIn(g, r(i))
                                   g.EndEdit()
                               Next
                           Next
                       End Sub
        TableTests.OnDialog(Of frmJoinTableBuilder)(Sub(f)
                                                        TableTests.OnDialog(Of NewTableForm)(Sub(n)
                                                                                                 n.txtName.Text = "配件客户"
                                                                                                 n.btnAccept.PerformClick()
                                                                                             End Sub)
                                                        typeRows(f.grdTables, {({"售出配件"}), ({"维修工单", "内连接", "工单编号", "售出配件", "工单编号"})})
                                                        typeRows(f.grdColumns, {({"售出配件.产品名称"}), ({"维修工单.客户姓名", "客户"})})
                                                        f.btnOK.PerformClick()
                                                    End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "新建内部查询")
        Assert.Equal({"排水泵|陈女士", "进水阀|陈女士"}, GlobalProperties.Tables("配件客户").Rows.Cast(Of Row)().Select(Function(r) r("产品名称").ToString() & "|" & r("客户").ToString()).OrderBy(Function(x) x))
    End Sub

End Class
