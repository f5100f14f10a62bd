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

    ''' <summary>
    ''' 记录窗口 shows 维修工单's current record beside its grid, without the column whose 列属性 leave it
    ''' out; a value of the wrong type is refused, one typed is saved, and it follows the current row.
    ''' </summary>
    <Fact>
    Public Sub RecordViewShowsTheCurrentRecordAndSavesItsEdits()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.CurrentTable = t
        DirectCast(t.Grid, DataGridView).CurrentCell = Cell(t, "GD0002", "客户电话")
        TableTests.OnDialog(Of frmDataColumnProperty)(Sub(f)
                                                          f.Properties.ShowInRecordGrid = BooleanEnum.False
                                                          f.btnAccept.PerformClick()
                                                      End Sub)
        CommandMenuTests.ClickEntry(_form, "列", "列属性")
        t = GlobalProperties.Tables("维修工单")
        t.Position = t.FindRow("工单编号 = 'GD0002'", 0, True)
        CommandMenuTests.ClickEntry(_form, "行", "记录窗口")
        Dim g As DataGridView = t.Grid.Parent.Controls.OfType(Of DataGridView)().Single(Function(c) TypeOf c.Tag Is WinForm.RecordGrid)
        Dim value = Function(caption As String) g.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = caption).Cells(1)
        Assert.DoesNotContain("客户电话", g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
        Assert.Equal("陈女士", value("客户姓名").Value)
        ' typed as a user does: the grid takes the text, and the view refuses it
        g.CurrentCell = value("服务费")
        Assert.Equal({"""八十""不是""服务费""列的值。"}, JobFormTests.Answering(DialogResult.OK, Sub()
                                                                                             g.BeginEdit(True)
                                                                                             g.EditingControl.Text = "八十"
                                                                                             g.EndEdit()
                                                                                         End Sub))
        Assert.False(g.IsCurrentCellInEditMode)
        value("客户姓名").Value = "陈小姐"
        t.DataTable.Save()
        Assert.Equal("陈小姐", Scalar("SELECT 客户姓名 FROM 维修工单 WHERE 工单编号 = 'GD0002'"))
        Assert.Equal(80.0, CDbl(Scalar("SELECT 服务费 FROM 维修工单 WHERE 工单编号 = 'GD0002'")))
        t.Position = t.FindRow("工单编号 = 'GD0001'", 0, True)
        Assert.Equal("王先生", value("客户姓名").Value)
    End Sub

    ''' <summary>
    ''' 表属性 turns off deleting rows and resizing columns of 维修工单, kept with the project: after a
    ''' reopen 删除行 is refused and the columns keep their widths; allowed again, 删除行 asks first and
    ''' the row is gone from the file once saved.
    ''' </summary>
    <Fact>
    Public Sub TablePropertiesRefuseADeleteAndAreKept()
        GlobalProperties.CurrentTable = GlobalProperties.Tables("维修工单")
        TableTests.OnDialog(Of PropertyEditorForm)(Sub(f)
                                                       Dim s As GridTable = DirectCast(f.PropertyGrid1.SelectedObject, GridTable)
                                                       s.AllowDelete = False
                                                       s.AllowResizeColumn = False
                                                       f.btnOK.PerformClick()
                                                   End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "表属性")
        Assert.Equal({"AllowDelete=False", "AllowResizeColumn=False"}, CStr(Scalar("SELECT Config FROM SysProject WHERE Name = 'TableSetting|维修工单'")).Split(CChar(vbLf)).OrderBy(Function(l) l).ToArray())
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.CurrentTable = t
        t.Position = t.FindRow("工单编号 = 'GD0003'", 0, True)
        Assert.False(DirectCast(t.Grid, DataGridView).AllowUserToResizeColumns)
        Assert.Equal({"数据表""维修工单""不允许删除行。"}, JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "行", "删除行")))
        Assert.Equal(3, t.Rows.Count)
        t.DataTable.AllowDelete = True
        Assert.Equal({"确定要删除选定的1行吗？"}, JobFormTests.Answering(DialogResult.Yes, Sub() CommandMenuTests.ClickEntry(_form, "行", "删除行")))
        t.DataTable.Save()
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM 维修工单 WHERE 工单编号 = 'GD0003'")))
    End Sub

    ''' <summary>
    ''' 停靠 docks 员工资料 on the right of the main window, kept with the project and docked again at
    ''' the next open (自动打开); 不停靠 puts it back among the main pages.
    ''' </summary>
    <Fact>
    Public Sub DockedTableIsKeptAndOpensDocked()
        GlobalProperties.CurrentTable = GlobalProperties.Tables("员工资料")
        TableTests.OnDialog(Of DockSettingsForm)(Sub(f)
                                                     f.cmbDockArea.SelectedIndex = 2
                                                     f.chkAutoOpen.Checked = True
                                                     f.chkTitle.Checked = True
                                                     f.Button1.PerformClick()
                                                 End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "停靠")
        Assert.Contains("DockArea=Right", CStr(Scalar("SELECT Config FROM SysProject WHERE Name = 'DockSetting|员工资料'")))
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Dim t As Table = GlobalProperties.Tables("员工资料")
        Dim area As C1DockArea = _form.Controls.OfType(Of C1DockArea)().Single()
        Assert.Equal(DockStyle.Right, area.Dock)
        Assert.True(area.Contains(t.Grid))
        Assert.DoesNotContain("员工资料", _form.MainPages.TabPages.Cast(Of Control)().Select(Function(p) p.Name))
        GlobalProperties.CurrentTable = t
        Dim shown As Integer = -1
        TableTests.OnDialog(Of DockSettingsForm)(Sub(f)
                                                     shown = f.cmbDockArea.SelectedIndex
                                                     f.cmbDockArea.SelectedIndex = 0
                                                     f.Button1.PerformClick()
                                                 End Sub)
        CommandMenuTests.ClickEntry(_form, "数据表", "停靠")
        Assert.Equal(2, shown)
        Assert.Contains("员工资料", _form.MainPages.TabPages.Cast(Of Control)().Select(Function(p) p.Name))
        Assert.False(area.Visible)
    End Sub
End Class
