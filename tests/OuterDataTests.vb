Imports Evvivia

''' <summary>
''' Outside data sources, outside tables and queries, inner queries and partial loading, run from the
''' 数据表 tab's entries with their dialogs filled as a user does; the outside source is a SQLite file
''' of the test's own beside the project.
''' </summary>
Public Class OuterDataTests
    Inherits JobTests

    ''' <summary>
    ''' The file sits in the same folder as the copied project, so the connection strings below,
    ''' written as {ProjectPath}/外部.db, name this same file.
    ''' </summary>
    Private ReadOnly _source As String = IO.Path.Combine(IO.Path.GetDirectoryName(_file), "外部.db")

    ''' <summary>The outside file with a table 零件 (编号 key, 名称, 数量) of three rows, kept as the source 外部 of the project.</summary>
    Private Sub MakeSource(ByVal kept As Boolean)
        ' The statements run one at a time through ProjectTests.Scalar against the outside file,
        ' and their results are ignored; the three rows give 数量 12, 3 and 7, which the later tests
        ' count, order and filter on.
        For Each sql As String In {"CREATE TABLE 零件 (编号 INTEGER PRIMARY KEY, 名称 TEXT, 数量 INTEGER)",
                                   "INSERT INTO 零件 VALUES (1, '螺丝', 12), (2, '垫片', 3), (3, '弹簧', 7)"}
            ProjectTests.Scalar(_source, sql)
        Next
        ' With kept False, only the file is made; the data source test then adds the source itself
        ' through the dialogs.
        If Not kept Then Return
        ' After the source row 外部 goes into SysOuterSource, the project is closed and reopened
        ' from _file, so the tests that follow open with the source already in the project.
        Syscmd.Table.RunCommands(Syscmd.Table.Command("INSERT INTO SysOuterSource VALUES (?, ?)", "外部", "Driver=SQLite3;Database={ProjectPath}/外部.db"))
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
    End Sub

    <Fact>
    Public Sub DataSourceIsSavedAndTestedAWrongPathReported()
        ' The source is not registered here, so the only row for 外部 that can be read back is the
        ' one the dialogs save.
        MakeSource(False)
        Dim failed As List(Of String) = Nothing, passed As List(Of String) = Nothing
        ' Each dialog's handler is set up before the click that opens it, here and below. Inside
        ' this one, CreatorDialogForm's handler comes before Add and CreatorForm's comes before
        ' btnCreator, so each nested dialog is filled as it appears.
        TableTests.OnDialog(Of DataSourceListForm)(
            Sub(f)
                TableTests.OnDialog(Of CreatorDialogForm)(
                    Sub(d)
                        d.TextBox1.Text = "外部"
                        TableTests.OnDialog(Of CreatorForm)(
                            Sub(c)
                                c.TextBox1.Text = "Driver=SQLite3;Database={ProjectPath}/没有的文件夹/外部.db"
                                ' The folder does not exist, so the test press must show one
                                ' message starting 连接失败; the path is then corrected before OK
                                ' saves it.
                                failed = JobFormTests.Answering(DialogResult.OK, Sub() c.btnTest.PerformClick())
                                c.TextBox1.Text = "Driver=SQLite3;Database={ProjectPath}/外部.db"
                                c.btnOK.PerformClick()
                            End Sub)
                        d.btnCreator.PerformClick()
                        d.btnOK.PerformClick()
                    End Sub)
                f.Add.PerformClick()
                passed = JobFormTests.Answering(DialogResult.OK, Sub() f.Button1.PerformClick())
                f.btnClose.PerformClick()
            End Sub)
        ' Clicking the entry opens the list dialog and runs the whole nested chain set up above.
        CommandMenuTests.ClickEntry(_form, "数据表", "数据源")
        Assert.StartsWith("连接失败", failed.Single())
        Assert.Equal("连接成功。", passed.Single())
        Assert.Equal("Driver=SQLite3;Database={ProjectPath}/外部.db", Scalar("SELECT Config FROM SysOuterSource WHERE Name = '外部'"))
        ' Running a query through the saved name shows the source really opens the file: the three
        ' rows made in MakeSource give 3.
        Assert.Equal(3L, Convert.ToInt64(New SQLCommand With {.ConnectionName = "外部", .CommandText = "SELECT COUNT(*) FROM {零件}"}.ExecuteScalar()))
    End Sub

    <Fact>
    Public Sub OuterTableShowsTopRowsAndSavesAnEditToTheSource()
        MakeSource(True)
        TableTests.OnDialog(Of frmOuterTableEditor)(Sub(f)
                                                        f.cmbDataSource.SelectedItem = "外部"
                                                        f.cmbSourceTable.SelectedItem = "零件"
                                                        f.rdoRows.Checked = True
                                                        ' The top 2 rows by 数量 DESC, from 12, 7 and 3, are
                                                        ' 螺丝 (12) then 弹簧 (7), which is what the table must
                                                        ' show.
                                                        f.txtTop.Value = 2
                                                        f.txtOrder.Text = "数量 DESC"
                                                        f.btnAccept.PerformClick()
                                                    End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "新建外部表")
        Dim t As Table = GlobalProperties.CurrentTable
        Assert.Equal("零件", _form.MainPages.SelectedTab.Text)
        Assert.Equal({"螺丝", "弹簧"}, t.Rows.Cast(Of Row)().Select(Function(r) r("名称").ToString()))
        ' Row 1 is 弹簧; after 保存 its new 数量 of 30 is read straight from the outside file, not from
        ' the project.
        t.Rows(1)("数量") = 30
        CommandMenuTests.ClickEntry(_form, "文件", "保存")
        Assert.Equal(30L, Convert.ToInt64(ProjectTests.Scalar(_source, "SELECT 数量 FROM 零件 WHERE 名称 = '弹簧'")))
        TableTests.OnDialog(Of frmOuterTableEditor)(Sub(f)
                                                        f.rdoAllRows.Checked = True
                                                        ' Since 弹簧 is now 30, the filter 数量 < 20 leaves 螺丝
                                                        ' (12) and 垫片 (3). The check sorts the names so that
                                                        ' load order does not matter.
                                                        f.txtFilter.Text = "数量 < 20"
                                                        f.btnAccept.PerformClick()
                                                    End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "修改外部表设置")
        Assert.Equal({"垫片", "螺丝"}, GlobalProperties.CurrentTable.Rows.Cast(Of Row)().Select(Function(r) r("名称").ToString()).OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub OuterQueryIsPreviewedAndShownReadOnly()
        MakeSource(True)
        Dim preview As String = Nothing
        TableTests.OnDialog(Of SqlQueryForm)(Sub(f)
                                                 f.cmbDataSource.SelectedItem = "外部"
                                                 f.txtSql.Text = "SELECT 名称, 数量 * 2 AS 双倍 FROM 零件 WHERE 数量 > 5"
                                                 ' The preview window's handler is set up before
                                                 ' btnPreview, and NewTableForm's before btnOk. The
                                                 ' caption is saved so it can be checked after the
                                                 ' dialogs close.
                                                 TableTests.OnDialog(Of GridRefreshForm)(Sub(g)
                                                                                             preview = g.Text
                                                                                             g.Close()
                                                                                         End Sub)
                                                 f.btnPreview.PerformClick()
                                                 TableTests.OnDialog(Of NewTableForm)(Sub(n)
                                                                                          n.txtName.Text = "大件"
                                                                                          n.txtCaption.Text = "大件查询"
                                                                                          n.btnAccept.PerformClick()
                                                                                      End Sub)
                                                 f.btnOk.PerformClick()
                                             End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "新建外部查询")
        ' Only 螺丝 (12) and 弹簧 (7) have 数量 > 5, so there are 2 preview rows, and 双倍 is 24 and 14.
        Assert.Equal("预览 (2 行)", preview)
        Assert.Equal("大件查询", _form.MainPages.SelectedTab.Text)
        Dim t As Table = GlobalProperties.Tables("大件")
        Assert.False(t.AllowEdit)
        Assert.Equal({"螺丝|24", "弹簧|14"}, t.Rows.Cast(Of Row)().Select(Function(r) r("名称").ToString() & "|" & r("双倍").ToString()))
    End Sub

    <Fact>
    Public Sub InnerQueryJoinsTwoProjectTablesIntoAPage()
        TableTests.OnDialog(Of frmJoinTableBuilder)(Sub(f)
                                                        ' The first row gives only the starting table. The
                                                        ' second joins 维修工单 by 内连接 on 工单编号 = 售出配件.工单编号, and
                                                        ' the second column gets the alias 客户 that the check
                                                        ' reads.
                                                        f.Tables.Rows.Add("售出配件")
                                                        f.Tables.Rows.Add("维修工单", "内连接", "工单编号", "售出配件", "工单编号")
                                                        f.Columns.Rows.Add("售出配件.产品名称")
                                                        f.Columns.Rows.Add("维修工单.客户姓名", "客户")
                                                        f.txtOrder.Text = "产品名称"
                                                        TableTests.OnDialog(Of NewTableForm)(Sub(n)
                                                                                                 n.txtName.Text = "配件客户"
                                                                                                 n.btnAccept.PerformClick()
                                                                                             End Sub)
                                                        f.btnOK.PerformClick()
                                                    End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "新建内部查询")
        Assert.Equal("配件客户", _form.MainPages.SelectedTab.Text)
        Assert.Equal({"排水泵|陈女士", "进水阀|陈女士"}, GlobalProperties.Tables("配件客户").Rows.Cast(Of Row)().Select(Function(r) r("产品名称").ToString() & "|" & r("客户").ToString()))
    End Sub

    <Fact>
    Public Sub LoadTreeLoadsOneBranchThenAll()
        ' 维修工单 is made current before the entry is clicked; the checks below read that table's
        ' grid, tree and rows.
        GlobalProperties.CurrentTable = GlobalProperties.Tables("维修工单")
        TableTests.OnDialog(Of frmSetLoadTree)(Sub(f)
                                                   ' 没有的列 is not a column, so the first press must show
                                                   ' exactly one message. Only then is the text cut to
                                                   ' 网点; otherwise a blank setting is applied and the
                                                   ' later checks fail.
                                                   f.TextBox1.Text = "网点|没有的列"
                                                   Dim shown As List(Of String) = JobFormTests.Answering(DialogResult.OK, Sub() f.Button2.PerformClick())
                                                   f.TextBox1.Text = If(shown.Count = 1, "网点", "")
                                                   f.Button2.PerformClick()
                                               End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "加载树")
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Dim tree As TreeView = t.Grid.Parent.Controls.OfType(Of TreeView)().Single()
        ' Right after the tree is set up, the table holds no rows. Picking the 张江网点 node loads its
        ' two rows, and 获取全部值 loads all three.
        Assert.Equal(0, t.DataTable.BaseTable.Rows.Count)
        tree.SelectedNode = tree.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "张江网点")
        Assert.Equal({"张江网点", "张江网点"}, t.Rows.Cast(Of Row)().Select(Function(r) r("网点").ToString()))
        CommandMenuTests.ClickEntry(_form, "数据表", "获取全部值")
        Assert.Equal(3, t.DataTable.BaseTable.Rows.Count)
    End Sub

    <Fact>
    Public Sub SQLCommandWritesAndReadsAnOutsideSourceWithParameters()
        MakeSource(True)
        ' The ? marks are filled in the order the parameters are added: 40 for 数量, then 垫片 for 名称.
        ' Exactly one row matches, so the count returned is 1.
        Dim c As New SQLCommand With {.ConnectionName = "外部", .CommandText = "UPDATE {零件} SET 数量 = ? WHERE 名称 = ?"}
        c.Parameters.AddRange({40, "垫片"})
        Assert.Equal(1, c.ExecuteNonQuery())
        Dim r As New SQLCommand With {.ConnectionName = "外部", .CommandText = "SELECT 名称 FROM {零件} WHERE 数量 > ? ORDER BY 数量"}
        r.Parameters.Add(10)
        ' After the update, 垫片 has 40, so 数量 > 10 keeps 螺丝 (12) and 垫片 (40) in that order, while
        ' 弹簧 (7) drops out.
        Assert.Equal({"螺丝", "垫片"}, r.ExecuteReader().BaseTable.Rows.Cast(Of System.Data.DataRow)().Select(Function(x) x(0).ToString()))
        ' An unknown connection name must throw ArgumentException. Call is there because a Visual
        ' Basic statement cannot begin with New.
        Assert.Throws(Of ArgumentException)(Sub() Call New SQLCommand With {.ConnectionName = "没有", .CommandText = "SELECT 1"}.ExecuteScalar())
    End Sub

End Class
