Imports Evvivia

''' <summary>
''' The commands that shape the project's tables (数据表, 列, 行 tabs), run from their entries with
''' their dialogs filled as a user does; results read back from the database file and the window.
''' </summary>
Public Class TableTests
    Inherits JobTests

    ''' <summary>Runs act on the dialog of type T once it shows (answering it from a timer).</summary>
    Friend Shared Sub OnDialog(Of T As Form)(ByVal act As Action(Of T))
        ' Later is handed a check that looks for a visible open form of type T: it returns False
        ' while none is shown and True once act has run on it. That is why each test calls
        ' OnDialog before clicking the entry whose dialog it answers, and nests further OnDialog
        ' calls inside act for dialogs opened from that one.
        JobTablesTests.Later(Function()
                                 ' Only a visible form counts, so a form of type T that is open
                                 ' but hidden is not the one answered; if several are visible, the
                                 ' first in OpenForms is taken.
                                 Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                 If f Is Nothing Then Return False
                                 act(f)
                                 Return True
                             End Function)
    End Sub

    ''' <summary>Makes the table current with the cell of the column in its first row current.</summary>
    Private Shared Sub UseColumn(ByVal table As String, ByVal column As String)
        Dim t As Table = GlobalProperties.Tables(table)
        GlobalProperties.CurrentTable = t
        Dim grid As DataGridView = t.Grid
        ' The column is found by its DataPropertyName, not its header text, and First throws if no
        ' grid column binds to that name; the table must also have at least one row for Rows(0).
        grid.CurrentCell = grid.Rows(0).Cells(grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = column).Index)
    End Sub

    ''' <summary>A table 库存 (名称, 数量 as text) with two rows and 出库 (名称) with three in the project, opened again.</summary>
    Private Sub MakeStockTable()
        ' 数量 is stored as TEXT ('12', '3'), so the tests that retype it can check that the values
        ' survive the conversion. 出库 gets three rows, two of them 螺丝, which the relation test
        ' later counts. Each table is also registered in SysTable.
        For Each sql As String In {"CREATE TABLE 库存 (_Identify INTEGER PRIMARY KEY AUTOINCREMENT, 名称 TEXT, 数量 TEXT)",
                                   "INSERT INTO 库存 (名称, 数量) VALUES ('螺丝', '12')", "INSERT INTO 库存 (名称, 数量) VALUES ('垫片', '3')",
                                   "INSERT INTO SysTable VALUES ('库存', '库存', '', 99)", "CREATE TABLE 出库 (_Identify INTEGER PRIMARY KEY AUTOINCREMENT, 名称 TEXT)",
                                   "INSERT INTO 出库 (名称) VALUES ('螺丝'), ('螺丝'), ('垫片')", "INSERT INTO SysTable VALUES ('出库', '出库', '', 100)"}
            Scalar(sql)
        Next
        ' The project is closed and opened again so that the loader sees the tables created
        ' directly in the database file.
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
    End Sub

    Private Function ColumnType(ByVal table As String, ByVal column As String) As Object
        Return Scalar("SELECT type FROM pragma_table_info('" & table & "') WHERE name = '" & column & "'")
    End Function

    Private Function Headers(ByVal table As String) As String()
        ' Lists the bound column names in grid column order; columns with an empty
        ' DataPropertyName are left out, so unbound columns never appear in the expected arrays.
        Return GlobalProperties.Tables(table).Grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.DataPropertyName).Where(Function(n) n <> "").ToArray()
    End Function

    Private Sub FillColumn(ByVal f As ColumnEditorForm, ByVal name As String, ByVal type As ColumnDataTypeEnum)
        f.txtName.Text = name
        ' Picks the DataTypePair whose DataType matches; First throws if the dialog's type list
        ' lacks that type.
        f.TypeList.SelectedItem = f.TypeList.Items.Cast(Of DataTypePair)().First(Function(p) p.DataType = type)
        f.Button1.PerformClick()
    End Sub

    ''' <summary>
    ''' The first name tried, 维修工单, is an existing table, so exactly one message is expected and the
    ''' dialog stays open for the second try. The accepted table is named 备件库 with caption 备件, and
    ''' that caption becomes the page text. Both 追加数据列 runs go to the new table because it is left
    ''' current, and the asserts check the SQLite type, the grid order and the .NET type of each
    ''' appended column.
    ''' </summary>
    <Fact>
    Public Sub NewTableWithTwoTypedColumnsShowsAsPage()
        Dim shown As List(Of String) = Nothing
        OnDialog(Of NewTableForm)(Sub(f)
                                      f.txtName.Text = "维修工单"
                                      shown = JobFormTests.Answering(DialogResult.OK, Sub() f.btnAccept.PerformClick())
                                      f.txtName.Text = "备件库"
                                      f.txtCaption.Text = "备件"
                                      f.btnAccept.PerformClick()
                                  End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "新建数据表")
        Assert.Equal(1, shown.Count)
        Assert.Equal("备件", Scalar("SELECT Caption FROM SysTable WHERE Name = '备件库'"))
        Assert.Equal("备件", _form.MainPages.SelectedTab.Text)
        OnDialog(Of ColumnEditorForm)(Sub(f) FillColumn(f, "数量", ColumnDataTypeEnum.Integer))
        CommandMenuTests.ClickEntry(_form, "列", "追加数据列")
        OnDialog(Of ColumnEditorForm)(Sub(f) FillColumn(f, "入库日期", ColumnDataTypeEnum.DateTime))
        CommandMenuTests.ClickEntry(_form, "列", "追加数据列")
        Assert.Equal("INTEGER", ColumnType("备件库", "数量"))
        Assert.Equal("DATETIME", ColumnType("备件库", "入库日期"))
        Assert.Equal({"_Identify", "数量", "入库日期"}, Headers("备件库"))
        Assert.Equal(GetType(Date), GlobalProperties.DataTables("备件库").BaseTable.Columns("入库日期").DataType)
        Assert.Same(GlobalProperties.Tables("备件库"), GlobalProperties.CurrentTable)
    End Sub

    ''' <summary>
    ''' The structure dialog first renames 名称, then retypes 数量 from TEXT to INTEGER; Button2 is
    ''' clicked only after both edits. The asserts check that the rename reached the database, that
    ''' row 1 kept its value, and that the text '12' was read back as the number 12.
    ''' </summary>
    <Fact>
    Public Sub StructureRenamesAndRetypesColumnsKeepingData()
        MakeStockTable()
        GlobalProperties.CurrentTable = GlobalProperties.Tables("库存")
        OnDialog(Of frmStructure)(Sub(f)
                                      Dim grid As DataGridView = f.C1FlexGrid1
                                      Dim pick = Sub(name As String) grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = name).Cells(0)
                                      pick("名称")
                                      OnDialog(Of ColumnPropertiesForm)(Sub(p)
                                                                            p.txtName.Text = "数量"
                                                                            Dim refused As List(Of String) = JobFormTests.Answering(DialogResult.OK, Sub() p.btnOK.PerformClick())
                                                                            ' Renaming to 数量 must be refused with one message
                                                                            ' because that column exists. If it was not refused,
                                                                            ' an empty name is tried instead, so the asserts
                                                                            ' below fail rather than passing by chance.
                                                                            p.txtName.Text = If(refused.Count = 1, "品名", "")
                                                                            p.btnOK.PerformClick()
                                                                        End Sub)
                                      f.btnRename.PerformClick()
                                      pick("数量")
                                      OnDialog(Of ColumnPropertiesForm)(Sub(p)
                                                                            ' Only the type is changed here; the name field is
                                                                            ' left as the dialog fills it.
                                                                            p.cmbDataType.SelectedItem = p.cmbDataType.Items.Cast(Of DataTypePair)().First(Function(x) x.DataType = ColumnDataTypeEnum.Integer)
                                                                            p.btnOK.PerformClick()
                                                                        End Sub)
                                      f.btnRename.PerformClick()
                                      f.Button2.PerformClick()
                                  End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "修改表结构")
        Assert.Equal("螺丝", Scalar("SELECT 品名 FROM 库存 WHERE _Identify = 1"))
        Assert.Equal("INTEGER", ColumnType("库存", "数量"))
        Assert.Equal(12, GlobalProperties.DataTables("库存").BaseTable.Select("品名 = '螺丝'")(0)("数量"))
        Assert.Equal({"_Identify", "品名", "数量"}, Headers("库存"))
    End Sub

    ''' <summary>
    ''' 插入数据列 puts the new column before the current one, so 规格 lands between 名称 and 数量, and a
    ''' String column is created as VARCHAR(16). 更改类型 can rename as well as retype: the name 名称 is
    ''' refused as taken, 库存数 is then accepted as Double (REAL), and '12' becomes 12.0. Last, 删除列
    ''' asks with the exact text asserted, and after Yes the column is gone from both the file and
    ''' the grid.
    ''' </summary>
    <Fact>
    Public Sub ColumnsInsertedRenamedRetypedAndDeleted()
        MakeStockTable()
        UseColumn("库存", "数量")
        OnDialog(Of ColumnEditorForm)(Sub(f) FillColumn(f, "规格", ColumnDataTypeEnum.String))
        CommandMenuTests.ClickEntry(_form, "列", "插入数据列")
        Assert.Equal({"_Identify", "名称", "规格", "数量"}, Headers("库存"))
        Assert.Equal("VARCHAR(16)", ColumnType("库存", "规格"))

        UseColumn("库存", "数量")
        OnDialog(Of ColumnEditorForm)(Sub(f)
                                          f.txtName.Text = "名称"
                                          Dim refused As List(Of String) = JobFormTests.Answering(DialogResult.OK, Sub() f.Button1.PerformClick())
                                          ' As in the structure test, a first try that is not
                                          ' refused leads to an empty name, so the type-change
                                          ' asserts fail.
                                          FillColumn(f, If(refused.Count = 1, "库存数", ""), ColumnDataTypeEnum.Double)
                                      End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "更改类型")
        Assert.Equal("REAL", ColumnType("库存", "库存数"))
        Assert.Equal(12.0, GlobalProperties.DataTables("库存").BaseTable.Select("名称 = '螺丝'")(0)("库存数"))

        UseColumn("库存", "规格")
        Assert.Equal({"确定要删除列""规格""吗？"}, JobFormTests.Answering(DialogResult.Yes, Sub() CommandMenuTests.ClickEntry(_form, "列", "删除列")))
        Assert.Null(ColumnType("库存", "规格"))
        Assert.Equal({"_Identify", "名称", "库存数"}, Headers("库存"))
    End Sub

    ''' <summary>
    ''' A half-written expression is refused with one message before the full one is accepted. The
    ''' expression is stored in SysExpression, so after a reopen the DataColumn carries it and
    ''' computes the margin for row P001 from that row's two prices.
    ''' </summary>
    <Fact>
    Public Sub ExpressionColumnComputesAndIsKeptWithTheProject()
        UseColumn("配件", "产品直供价")
        OnDialog(Of ExpressionColumnForm)(Sub(f)
                                              f.txtName.Text = "毛利"
                                              f.txtExpression.Text = "[统一零售价] - "
                                              Dim refused As List(Of String) = JobFormTests.Answering(DialogResult.OK, Sub() f.btnOK.PerformClick())
                                              f.txtExpression.Text = If(refused.Count = 1, "[统一零售价] - [产品直供价]", "")
                                              f.btnOK.PerformClick()
                                          End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "插入表达式列")
        Assert.Equal("[统一零售价] - [产品直供价]", Scalar("SELECT Expression FROM SysExpression WHERE TableName = '配件' AND Name = '毛利'"))
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Dim col As DataColumn = GlobalProperties.DataTables("配件").BaseTable.Columns("毛利")
        Assert.Equal("[统一零售价] - [产品直供价]", col.Expression)
        Assert.Equal(20.0, CDbl(GlobalProperties.DataTables("配件").BaseTable.Select("内部代码 = 'P001'")(0)("毛利")))
        ' The expression column must sit directly before 产品直供价, the column that was current when
        ' it was inserted.
        Assert.Equal(Headers("配件").ToList().IndexOf("产品直供价") - 1, Headers("配件").ToList().IndexOf("毛利"))
    End Sub

    ''' <summary>
    ''' The relation name 售出配件 is refused with the exact message asserted, and the relation is then
    ''' saved under the name 出库 with cascade update. Its child table appears as a bottom tab named
    ''' 库存.出库. Renaming the parent key 螺丝 to 螺钉 and saving parent and then child must leave both 出库
    ''' rows that held 螺丝 reading 螺钉 in the file.
    ''' </summary>
    <Fact>
    Public Sub RelationCascadesKeyChangeAndShowsChildUnderParent()
        MakeStockTable()
        Dim refused As List(Of String) = Nothing
        OnDialog(Of RelationsForm)(Sub(f)
                                       OnDialog(Of TableRelationForm)(Sub(r)
                                                                          r.cmbParentTable.SelectedItem = "库存"
                                                                          r.cmbChildTable.SelectedItem = "出库"
                                                                          Dim pair As System.Data.DataTable = DirectCast(r.grdCols.DataSource, System.Data.DataTable)
                                                                          ' The dialog's pair grid is filled by writing its
                                                                          ' first row directly, so the parent column 名称
                                                                          ' matches the child column 名称.
                                                                          pair.Rows(0).ItemArray = {"名称", "名称"}
                                                                          r.CascateUpdate.Checked = True
                                                                          r.cmRelationTable.Text = "售出配件"
                                                                          refused = JobFormTests.Answering(DialogResult.OK, Sub() r.btnAccept.PerformClick())
                                                                          r.cmRelationTable.Text = "出库"
                                                                          r.btnAccept.PerformClick()
                                                                      End Sub)
                                       f.btnAdd.PerformClick()
                                       f.btnClose.PerformClick()
                                   End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "表间关系")
        Assert.Equal({"关系名""售出配件""已被使用。"}, refused)
        Assert.True(CBool(Scalar("SELECT CascadeUpdate FROM SysRelation WHERE Name = '出库' AND ParentColumn = '名称'")))
        Assert.Contains(_form.BottomDockTab.TabPages.Cast(Of ChildTableTabPage)(), Function(p) p.Table._name = "库存.出库")
        Dim stock As System.Data.DataTable = GlobalProperties.DataTables("库存").BaseTable
        stock.Select("名称 = '螺丝'")(0)("名称") = "螺钉"
        GlobalProperties.DataTables("库存").Save()
        GlobalProperties.DataTables("出库").Save()
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM 出库 WHERE 名称 = '螺钉'")))
    End Sub

    ''' <summary>
    ''' The data map gets the key 螺丝 twice, which is refused with one message; deleting the second
    ''' entry leaves one pair. The asserted Setting text shows the stored format: one property per
    ''' line, and a map pair as key and shown value joined by a tab. After a reopen the column is
    ''' read-only and row 0 (螺丝) displays 螺丝钉.
    ''' </summary>
    <Fact>
    Public Sub ColumnPropertiesAreKeptAndInForce()
        MakeStockTable()
        UseColumn("库存", "名称")
        Dim refused As List(Of String) = Nothing
        OnDialog(Of frmDataColumnProperty)(Sub(f)
                                               f.Properties.AllowEdit = False
                                               Dim map As System.Data.DataTable = DirectCast(f.DataMapGrid.DataSource, System.Data.DataTable)
                                               map.Rows.Add("螺丝", "螺丝钉")
                                               map.Rows.Add("螺丝", "螺栓")
                                               refused = JobFormTests.Answering(DialogResult.OK, Sub() f.btnAccept.PerformClick())
                                               map.Rows(1).Delete()
                                               f.btnAccept.PerformClick()
                                           End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "列属性")
        Assert.Equal({"数据映射中有重复的值。"}, refused)
        Assert.Equal("AllowEdit=False" & vbLf & "DataMap=螺丝" & vbTab & "螺丝钉", Scalar("SELECT Setting FROM SysExpression WHERE TableName = '库存' AND Name = '名称'"))
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Dim grid As DataGridView = GlobalProperties.Tables("库存").Grid
        Dim col As DataGridViewColumn = grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "名称")
        Assert.True(col.ReadOnly)
        Assert.Equal("螺丝钉", grid.Rows(0).Cells(col.Index).FormattedValue)
    End Sub

    ''' <summary>
    ''' Answering No keeps the table. Answering Yes removes it from Tables, from the main pages and
    ''' from sqlite_master at once; after a reopen it is neither loaded nor listed in SysTable.
    ''' </summary>
    <Fact>
    Public Sub DeletedTableIsGoneAfterReopen()
        MakeStockTable()
        GlobalProperties.CurrentTable = GlobalProperties.Tables("库存")
        Assert.Equal({"确定要删除数据表""库存""吗？"}, JobFormTests.Answering(DialogResult.No, Sub() CommandMenuTests.ClickEntry(_form, "数据表", "删除数据表")))
        Assert.NotNull(GlobalProperties.Tables("库存"))
        JobFormTests.Answering(DialogResult.Yes, Sub() CommandMenuTests.ClickEntry(_form, "数据表", "删除数据表"))
        Assert.Null(GlobalProperties.Tables("库存"))
        Assert.DoesNotContain("库存", _form.MainPages.TabPages.Cast(Of Control)().Select(Function(p) p.Name))
        ' COUNT(*) comes back as a 64-bit integer, hence the comparison with 0L.
        Assert.Equal(0L, Convert.ToInt64(Scalar("SELECT COUNT(*) FROM sqlite_master WHERE name = '库存'")))
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Assert.Null(GlobalProperties.Tables("库存"))
        Assert.Null(Scalar("SELECT Name FROM SysTable WHERE Name = '库存'"))
    End Sub

    ''' <summary>
    ''' With a filter on one 工单编号, the status viewer must report all 3 loaded rows but only 1 shown,
    ''' and the filter text itself; Single throws unless exactly one message box was answered. 显示隐藏行
    ''' then clears the filter, so the 3 rows show again.
    ''' </summary>
    <Fact>
    Public Sub StatusViewerAndShowHideRows()
        GlobalProperties.CurrentTable = GlobalProperties.Tables("维修工单")
        GlobalProperties.CurrentTable.Filter = "工单编号 = 'GD0002'"
        Dim status As String = JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "数据表", "状态查看器")).Single()
        Assert.Contains("已加载行数：3", status)
        Assert.Contains("显示行数：1", status)
        Assert.Contains("筛选：工单编号 = 'GD0002'", status)
        CommandMenuTests.ClickEntry(_form, "行", "显示隐藏行")
        Assert.Equal("", GlobalProperties.CurrentTable.Filter)
        Assert.Equal(3, GlobalProperties.CurrentTable.Rows.Count)
    End Sub
End Class
