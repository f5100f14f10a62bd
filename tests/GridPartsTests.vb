Imports Evvivia

''' <summary>
''' Behind the key check: the grid's parts on a temp copy of the shipped project: the cell editors
''' chosen by a column's settings, the navigation tree, the record view and the grid permissions.
''' </summary>
Public Class GridPartsTests
    Inherits JobTests

    ''' <summary>The grid cell of the named data column in the row of the work order.</summary>
    Private Shared Function Cell(ByVal t As Table, ByVal order As String, ByVal name As String) As DataGridViewCell
        Dim g As DataGridView = t.Grid
        Dim col As DataGridViewColumn = g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = name)
        Return g.Rows(t.FindRow("工单编号 = '" & order & "'", 0, True)).Cells(col.Index)
    End Function

    ''' <summary>
    ''' 列属性 gives 工程师 a list of its own: editing its cell drops the list down over the cell, and the
    ''' item clicked is the cell's value, saved in the file.
    ''' </summary>
    <Fact>
    Public Sub ListEditorOfTheColumnSettingsWritesThePickedItem()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.CurrentTable = t
        DirectCast(t.Grid, DataGridView).CurrentCell = Cell(t, "GD0003", "工程师")
        TableTests.OnDialog(Of frmDataColumnProperty)(Sub(f)
                                                          f.Properties.ComboList = "李工|张工|王工"
                                                          f.btnAccept.PerformClick()
                                                      End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "列属性")
        t = GlobalProperties.Tables("维修工单")
        Dim g As DataGridView = t.Grid
        g.Focus()
        g.CurrentCell = Cell(t, "GD0003", "工程师")
        g.BeginEdit(True)
        Dim combo As ComboBoxEditor = g.Controls.OfType(Of ComboBoxEditor)().Single()
        Assert.True(combo.DroppedDown)
        combo.ListBox.SelectedIndex = 2
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(combo.ListBox, {EventArgs.Empty})
        Assert.False(combo.DroppedDown)
        t.DataTable.Save()
        Assert.Equal("王工", Scalar("SELECT 工程师 FROM 维修工单 WHERE 工单编号 = 'GD0003'"))
    End Sub

    ''' <summary>
    ''' 导航树 refuses a column the table does not have, then keeps 网点|工程师 with the project; after a
    ''' reopen the tree beside 维修工单 filters it to the rows of the node selected, 全部 to all.
    ''' </summary>
    <Fact>
    Public Sub NavigationTreeIsKeptAndFiltersToTheNodeSelected()
        GlobalProperties.CurrentTable = GlobalProperties.Tables("维修工单")
        Dim refused As List(Of String) = Nothing
        TableTests.OnDialog(Of frmSetFilterTree)(Sub(f)
                                                     f.TextBox1.Text = "网点|没有"
                                                     refused = JobFormTests.Answering(DialogResult.OK, Sub() f.Button1.PerformClick())
                                                     f.TextBox1.Text = ""
                                                     Dim list As System.Data.DataTable = DirectCast(f.C1FlexGrid1.DataSource, System.Data.DataTable)
                                                     list.Select("列 = '网点'")(0)("选择") = True
                                                     list.Select("列 = '工程师'")(0)("选择") = True
                                                     f.Button1.PerformClick()
                                                 End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "导航树")
        Assert.Equal({"列""没有""不存在。"}, refused)
        Assert.Equal("网点|工程师", Scalar("SELECT Config FROM SysProject WHERE Name = 'FilterTree|维修工单'"))
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Dim tree As TreeView = t.TreeNavigator.Tree
        Assert.Same(t.Grid.Parent, t.TreeNavigator.Parent)
        Dim zhangjiang As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "张江网点")
        tree.SelectedNode = zhangjiang.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "李工")
        Assert.Equal({"GD0001"}, t.Rows.Select(Function(r) CStr(r("工单编号"))).ToArray())
        t.TreeNavigator.btnFirst.PerformClick()
        Assert.Equal(3, t.Rows.Count)
    End Sub
End Class
