Imports Evvivia

''' <summary>
''' Behind the key check: the cell editors and 列属性 pages left by the grid's parts, on a temp copy of
''' the shipped project.
''' </summary>
Public Class CellEditorTests
    Inherits JobTests

    ''' <summary>
    ''' 列属性 gives 工程师 a list and a 多值分隔符 of its own: editing its cell drops a checked list down
    ''' over the cell, the cell's values checked; the items checked on 确定 are the cell's value, joined
    ''' by the separator and saved in the file.
    ''' </summary>
    <Fact>
    Public Sub CheckedListEditorWritesTheItemsCheckedJoined()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.CurrentTable = t
        DirectCast(t.Grid, DataGridView).CurrentCell = Cell(t, "GD0003", "工程师")
        TableTests.OnDialog(Of frmDataColumnProperty)(Sub(f)
                                                          f.Properties.ComboList = "李工|张工|王工"
                                                          f.Properties.Separator = "、"
                                                          f.btnAccept.PerformClick()
                                                      End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "列属性")
        t = GlobalProperties.Tables("维修工单")
        Dim g As DataGridView = t.Grid
        g.Focus()
        g.CurrentCell = Cell(t, "GD0003", "工程师")
        g.CurrentCell.Value = "张工"
        g.BeginEdit(True)
        Dim editor As CheckedListDropDown2 = g.Controls.OfType(Of CheckedListDropDown2)().Single()
        Assert.True(editor.DroppedDown)
        Dim drop As CheckedListDropDown = DirectCast(editor.DropDownForm, CheckedListDropDown)
        Assert.Equal({1}, drop.CheckedListBox.CheckedIndices.Cast(Of Integer)().ToArray())
        drop.CheckedListBox.SetItemChecked(1, False)
        drop.CheckedListBox.SetItemChecked(0, True)
        drop.CheckedListBox.SetItemChecked(2, True)
        drop.btnOK.PerformClick()
        Assert.False(editor.DroppedDown)
        t.DataTable.Save()
        Assert.Equal("李工、王工", Scalar("SELECT 工程师 FROM 维修工单 WHERE 工单编号 = 'GD0003'"))
    End Sub

    ''' <summary>
    ''' 列属性 gives 工程师 a drop tree of 员工资料 by 所属网点|员工姓名: editing its cell drops the tree
    ''' down, the leaf clicked writes its row's 所属网点|员工姓名 to 网点|工程师, saved in the file; 网点 is
    ''' a tree column without receiving columns and gets the leaf's path.
    ''' </summary>
    <Fact>
    Public Sub DropTreeWritesThePickedLeafToTheReceivingColumns()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.CurrentTable = t
        For Each column As String In {"工程师", "网点"}
            DirectCast(t.Grid, DataGridView).CurrentCell = Cell(t, "GD0003", column)
            Dim receive As Boolean = column = "工程师"
            TableTests.OnDialog(Of frmDataColumnProperty)(Sub(f)
                                                              f.Properties.TreeDataTable = "员工资料"
                                                              f.Properties.TreeBuildCols = "所属网点|员工姓名"
                                                              If receive Then f.Properties.TreeSourceCols = "所属网点|员工姓名" : f.Properties.TreeReceiveCols = "网点|工程师"
                                                              f.btnAccept.PerformClick()
                                                          End Sub)
            CommandMenuTests.ClickEntry(_form, "列", "列属性")
            t = GlobalProperties.Tables("维修工单")
            Dim g As DataGridView = t.Grid
            g.Focus()
            g.CurrentCell = Cell(t, "GD0003", column)
            g.BeginEdit(True)
            Dim editor As BuildInDropTree = g.Controls.OfType(Of BuildInDropTree)().Single()
            Assert.True(editor.DroppedDown)
            Dim tree As TreeView = editor.frm.TreeView1
            Assert.Equal({"张江网点", "徐汇网点"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray())
            Dim leaf As TreeNode = tree.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "徐汇网点").Nodes(0)
            GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {New TreeNodeMouseClickEventArgs(leaf, MouseButtons.Left, 1, 0, 0)})
            Assert.False(editor.DroppedDown)
            t.DataTable.Save()
        Next
        Assert.Equal("张工", Scalar("SELECT 工程师 FROM 维修工单 WHERE 工单编号 = 'GD0003'"))
        Assert.Equal("徐汇网点\张工", Scalar("SELECT 网点 FROM 维修工单 WHERE 工单编号 = 'GD0003'"))
    End Sub

    ''' <summary>
    ''' 列属性's 表数据映射 page: 工程师 shows the 员工工号 of the 员工资料 row with its name, kept in the
    ''' column's Setting and in force after the reopen; a table without value column is refused.
    ''' </summary>
    <Fact>
    Public Sub TableDataMapShowsTheOtherTablesColumn()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.CurrentTable = t
        DirectCast(t.Grid, DataGridView).CurrentCell = Cell(t, "GD0002", "工程师")
        Dim refused As List(Of String) = Nothing
        TableTests.OnDialog(Of frmDataColumnProperty)(Sub(f)
                                                          f.DropTable.SelectedItem = "员工资料"
                                                          refused = JobFormTests.Answering(DialogResult.OK, Sub() f.btnAccept.PerformClick())
                                                          f.ValueColumn.SelectedItem = "员工姓名"
                                                          f.DisplayColumn.SelectedItem = "员工工号"
                                                          f.btnAccept.PerformClick()
                                                      End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "列属性")
        Assert.Equal({"表数据映射须指定值列和显示列。"}, refused)
        Assert.Contains("DataMapTable=员工资料", CStr(Scalar("SELECT Setting FROM SysExpression WHERE TableName = '维修工单' AND Name = '工程师'")))
        t = GlobalProperties.Tables("维修工单")
        Assert.Equal("E002", Cell(t, "GD0002", "工程师").FormattedValue)
        Assert.Equal("张工", Cell(t, "GD0002", "工程师").Value)
    End Sub

    ''' <summary>
    ''' 列属性's 多列映射 page: rows of three columns, the first the value and the second the text shown
    ''' for 网点, kept in the Setting and in force after the reopen; a value column past 列数 is refused.
    ''' </summary>
    <Fact>
    Public Sub MultiColumnMapShowsTheColumnChosen()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.CurrentTable = t
        DirectCast(t.Grid, DataGridView).CurrentCell = Cell(t, "GD0002", "网点")
        Dim refused As List(Of String) = Nothing
        TableTests.OnDialog(Of frmDataColumnProperty)(Sub(f)
                                                          f.MultiDataMapCols.Value = 3
                                                          f.MultiDataMapValueCol.Value = 3
                                                          refused = JobFormTests.Answering(DialogResult.OK, Sub() f.btnAccept.PerformClick())
                                                          f.MultiDataMapValueCol.Value = 0
                                                          f.MultiDataMapDisplayCol.Value = 1
                                                          Dim map As System.Data.DataTable = DirectCast(f.MultiDataMapGrid.DataSource, System.Data.DataTable)
                                                          map.Rows.Add("徐汇网点", "XH", "徐汇")
                                                          map.Rows.Add("张江网点", "ZJ", "浦东")
                                                          f.btnAccept.PerformClick()
                                                      End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "列属性")
        Assert.Equal({"多列映射的值列和显示列须小于列数。"}, refused)
        t = GlobalProperties.Tables("维修工单")
        Assert.Equal("XH", Cell(t, "GD0002", "网点").FormattedValue)
        Assert.Equal("ZJ", Cell(t, "GD0001", "网点").FormattedValue)
    End Sub

    ''' <summary>The grid cell of the named data column in the row of the work order.</summary>
    Friend Shared Function Cell(ByVal t As Table, ByVal order As String, ByVal name As String) As DataGridViewCell
        Dim g As DataGridView = t.Grid
        Dim col As DataGridViewColumn = g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = name)
        Return g.Rows(t.FindRow("工单编号 = '" & order & "'", 0, True)).Cells(col.Index)
    End Function
End Class
