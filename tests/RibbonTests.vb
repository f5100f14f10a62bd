Imports Evvivia

''' <summary>
''' Behind the key check: the ribbon designer (项目|功能区设计), the kinds of the ribbon's items, the
''' context menus of the tables' grids and the status bar, on a copy of the shipped project.
''' </summary>
Public Class RibbonTests
    Inherits JobTests

    Public Sub New()
        _mainForm = _form
    End Sub

    Public Overrides Sub Dispose()
        _mainForm = Nothing
        AppActions.Action = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>What the main window's tool strips show (tabs, items, status bar).</summary>
    Private Function Shown() As IEnumerable(Of ToolStripItem)
        Return ProjectTests.AllControls(_form).OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)()).ToList()
    End Function

    ''' <summary>
    ''' 功能区设计: a tab with a group, a button and a combo box with two list entries is added and
    ''' saved; after a reopen the button's click runs its command and the combo box lists its entries,
    ''' and the built-in tabs are still there.
    ''' </summary>
    <Fact>
    Public Sub DesignedTabGroupButtonAndComboBoxWorkAfterReopen()
        Dim clicks As Integer
        AppActions.Action = Sub() clicks += 1
        JobTablesTests.Later(Function()
                                 Dim d As RibbonItemsForm = Application.OpenForms.OfType(Of RibbonItemsForm)().FirstOrDefault()
                                 If d Is Nothing OrElse Not d.Visible Then Return False
                                 Dim add = Sub(kind As String, text As String)
                                               d.btnAddItem.PerformClick()
                                               d.ContextMenuStrip1.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = kind).PerformClick()
                                               d.ContextMenuStrip1.Close()
                                               RibbonDesignerTests.SetCaption(d, text)
                                           End Sub
                                 add("选项卡", "设计")
                                 add("组", "试验")
                                 add("按钮", "新按钮")
                                 add("组合框", "型号")
                                 add("按钮", "甲")
                                 add("按钮", "乙")
                                 d.btnOK.PerformClick()
                                 Return True
                             End Function)
        CommandMenuTests.ClickEntry(_form, "项目", "功能区设计")
        Assert.Equal(6L, CLng(Scalar("SELECT COUNT(*) FROM SysRibbon WHERE Text IN ('设计', '试验', '新按钮', '型号', '甲', '乙')")))
        Reopen()
        Assert.Subset(New HashSet(Of C1.Win.C1Ribbon.RibbonTab)(_form.RibbonMenuStrip1.Tabs), New HashSet(Of C1.Win.C1Ribbon.RibbonTab)(_form.DevelopTabs.Concat({_form.RibbonTab1})))
        CommandMenuTests.ClickEntry(_form, "设计", "新按钮")
        Assert.Equal(1, clicks)
        Dim box As ToolStripComboBox = Shown().OfType(Of ToolStripComboBox)().Single()
        Assert.Equal({"甲", "乙"}, box.Items.Cast(Of String)())
        Assert.True(Errors = "", Errors)
    End Sub

    ''' <summary>
    ''' The designer puts a menu command only in a context menu (else a message), an item added on
    ''' a button beside it, last; 删除 takes the rows under a row with it; closed without 确定 nothing
    ''' is saved.
    ''' </summary>
    <Fact>
    Public Sub DesignerPlacesItemsByKindAndDeletesWithChildren()
        Dim rows As System.Data.DataTable = ProjectLoader.RibbonRows.Copy()
        Dim before As Long = CLng(Scalar("SELECT COUNT(*) FROM SysRibbon"))
        Using d As New RibbonItemsForm(False) With {.DataTable = rows}
            d.Show()
            d.ItemList.SelectedIndex = 2   ' 工单|工单|新建工单
            Dim messages As List(Of String) = JobFormTests.Answering(DialogResult.OK, Sub() d.ContextMenuStrip1.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = "菜单命令").PerformClick())
            Assert.Single(messages)
            Assert.Equal(rows.Rows.Count, CInt(before))
            d.ContextMenuStrip1.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = "复选框").PerformClick()
            Dim added As System.Data.DataRow = rows.Select("Type = 11").Single()
            Assert.Equal("g0000001", added("Parent"))
            Assert.Equal(7, added("Sort"))
            d.ItemList.SelectedIndex = 1   ' the group 工单
            d.btnDelete.PerformClick()
            Assert.Empty(rows.Select("[Parent] = 'g0000001'"))
            d.btnClose.PerformClick()
        End Using
        Assert.Equal(before, CLng(Scalar("SELECT COUNT(*) FROM SysRibbon")))
    End Sub

    ''' <summary>
    ''' The loader builds each row of its kind: a check box, a separator, a menu button dropping
    ''' down its rows, and the window and table-view lists filled from the project.
    ''' </summary>
    <Fact>
    Public Sub LoaderBuildsEachKindAndTheBuiltInLists()
        Execute("INSERT INTO SysRibbon VALUES ('k1', 'g0000004', 11, 'Check1', '勾选', 10), ('k2', 'g0000004', 18, 'Sep1', '', 11), ('k3', 'g0000004', 17, 'Menu1', '更多', 12)," &
                " ('k4', 'k3', 10, 'Sub1', '子项', 1), ('k5', 'g0000004', 6, 'Windows', '窗口', 13), ('k6', 'g0000004', 21, 'Views', '表', 14)")
        Reopen()
        Dim items As C1.Win.C1Ribbon.RibbonItemCollection = _form.RibbonMenuStrip1.Tabs.First(Function(t) t.Text = "工单").Groups("Group4").Items
        Assert.IsType(Of C1.Win.C1Ribbon.RibbonCheckBox)(items("Check1"))
        Assert.IsType(Of C1.Win.C1Ribbon.RibbonSeparator)(items("Sep1"))
        Assert.Equal({"子项"}, DirectCast(items("Menu1"), C1.Win.C1Ribbon.RibbonMenu).Items.Select(Function(i) i.Text))
        Assert.Equal(GlobalProperties.Forms.Cast(Of WinForm.Form)().Select(Function(f) f.Name), DirectCast(items("Windows"), C1.Win.C1Ribbon.RibbonMenu).Items.Select(Function(i) i.Text))
        Dim views As C1.Win.C1Ribbon.RibbonItemCollection = DirectCast(items("Views"), C1.Win.C1Ribbon.RibbonMenu).Items
        Assert.Contains("维修工单", views.Select(Function(i) i.Text))
        Dim menu As ToolStripDropDownButton = Shown().OfType(Of ToolStripDropDownButton)().First(Function(b) b.Text = "表")
        menu.ShowDropDown()
        menu.DropDownItems(menu.DropDownItems.Count - 1).PerformClick()
        menu.HideDropDown()
        Assert.Equal(views.Last().Text, _form.MainPages.SelectedTab.Text)
    End Sub

    ''' <summary>
    ''' A context menu of the project, chosen by the table's BeforeShowContextMenu code, shows on a
    ''' right-click of the grid and its command runs its Click code.
    ''' </summary>
    <Fact>
    Public Sub ContextMenuChosenByCodeShowsAndRunsItsCommand()
        Execute("INSERT INTO SysRibbon VALUES ('cm000001', '', 128, '表格菜单', '表格菜单', 1), ('cc000001', 'cm000001', 129, 'Mark', '标记', 1)")
        Execute("UPDATE SysTable SET Assembly = 'Tests' WHERE Name = '维修工单'")
        Execute("UPDATE SysProject SET Config = 'Tests' WHERE Name = 'RibbonAssembly'")
        Reopen()
        Dim grid As DataGridView = GlobalProperties.Tables("维修工单").Grid
        UserCode.Clicked = Nothing
        grid.ContextMenuStrip.Show(grid, New Point(60, 40))
        Application.DoEvents()
        grid.ContextMenuStrip.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "标记").PerformClick()
        grid.ContextMenuStrip.Close()
        Assert.Equal("标记", UserCode.Clicked)
        Assert.True(Errors = "", Errors)
    End Sub

    ''' <summary>
    ''' Text and progress set from code show in the main window's status bar.
    ''' </summary>
    <Fact>
    Public Sub StatusBarShowsTextAndProgressSetByCode()
        RibbonMenu.StatusBar.Message1 = "正在导入"
        RibbonMenu.StatusBar.ProgressBar.Maximum = 10
        RibbonMenu.StatusBar.ProgressBar.Value = 4
        RibbonMenu.StatusBar.ProgressBar.Visible = True
        Dim bar As ToolStripProgressBar = Shown().OfType(Of ToolStripProgressBar)().Single()
        Assert.Contains("正在导入", Shown().Select(Function(i) i.Text))
        Assert.True(bar.Visible)
        Assert.Equal(4, bar.Value)
        Assert.Equal(10, bar.Maximum)
    End Sub

    Private Sub Reopen()
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Application.DoEvents()
    End Sub

    Private Sub Execute(ByVal sql As String)
        Using cn As New Odbc.OdbcConnection(service.ConnectionString(_file)), cmd As New Odbc.OdbcCommand(sql, cn)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class

