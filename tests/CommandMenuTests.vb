Imports Evvivia

''' <summary>
''' Behind the key check: the platform's commands from the main window's application menu (文件) and
''' development tabs, on a temp copy of the shipped project.
''' </summary>
Public Class CommandMenuTests
    Inherits JobTests

    ''' <summary>
    ''' Clicks an entry as a user does: of a development tab (its tab clicked first) or, with tab
    ''' "文件", of the application menu (opened first).
    ''' </summary>
    Friend Shared Sub ClickEntry(ByVal form As frmMain, ByVal tab As String, ByVal entry As String)
        Dim items = Function() ProjectTests.AllControls(form.RibbonMenuStrip1).OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)())
        items().First(Function(i) i.Text = tab).PerformClick()
        Application.DoEvents()
        Dim menu = TryCast(items().First(Function(i) i.Text = tab), ToolStripDropDownButton)
        If menu IsNot Nothing Then menu.ShowDropDown()
        Dim shown = If(menu Is Nothing, items(), menu.DropDownItems.Cast(Of ToolStripItem)())
        Dim item As ToolStripItem = shown.First(Function(i) i.Text = entry)
        If menu IsNot Nothing Then menu.HideDropDown()
        item.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' 筛选|包含 asks for the text (TextFilterForm) and keeps the rows of the current table whose current column holds
    ''' it; 数据表|刷新 reads the table again from the file.
    ''' </summary>
    <Fact>
    Public Sub DevelopTabEntriesRunTheirCommandsOnTheCurrentTable()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Dim g As DataGridView = t.Grid
        g.Focus()
        Application.DoEvents()
        g.CurrentCell = g.Rows(0).Cells(g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "客户姓名").Index)
        JobTablesTests.Later(Function()
                                 Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) TypeOf f Is TextFilterForm)
                                 If box Is Nothing Then Return False
                                 box.Controls("TextBox1").Text = "先生"
                                 DirectCast(box.Controls("Button1"), Button).PerformClick()
                                 Return True
                             End Function)
        ClickEntry(_form, "筛选", "包含")
        Assert.Equal({"刘先生", "王先生"}, t.Rows.Cast(Of Row)().Select(Function(r) CStr(r("客户姓名"))).OrderBy(Function(s) s))
        Using cn As New Odbc.OdbcConnection(service.ConnectionString(_file)), cmd As New Odbc.OdbcCommand("UPDATE 维修工单 SET 客户姓名 = '赵先生' WHERE 客户姓名 = '刘先生'", cn)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        ClickEntry(_form, "数据表", "刷新")
        Assert.Equal({"王先生", "赵先生"}, t.Rows.Cast(Of Row)().Select(Function(r) CStr(r("客户姓名"))).OrderBy(Function(s) s))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 打开项目 opens the file chosen, after its login, in place of the open project; with the
    ''' project's 关闭开发功能 on, a user who is not a developer sees no development tab. The recent
    ''' files, last first, are read again by a new main window; 关闭项目 leaves only the built-in tabs.
    ''' </summary>
    <Fact>
    Public Sub OpenProjectLogsInListsRecentFilesAndTheLockHidesDevelopTabs()
        Dim other As String = ProjectTests.CopyProject()
        IO.File.Copy(_file, other)
        Using cn As New Odbc.OdbcConnection(service.ConnectionString(other)), cmd As New Odbc.OdbcCommand("INSERT INTO SysProject VALUES ('DisableDevelop', 'True')", cn)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        JobTablesTests.Later(Function()
                                 Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm")
                                 If dialog Is Nothing Then Return False
                                 dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = other
                                 dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                                 Return True
                             End Function)
        JobTablesTests.Later(Function()
                                 Dim login As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "UserLoginForm")
                                 If login Is Nothing Then Return False
                                 login.Controls("lstUsers").Text = "赵敏"
                                 login.Controls("txtPassWord").Text = "123"
                                 DirectCast(login.Controls("btnOK"), Button).PerformClick()
                                 Return True
                             End Function)
        ClickEntry(_form, "文件", "打开项目")
        Assert.Equal("赵敏", GlobalProperties.User.Name)
        Assert.Equal(other, GlobalProperties.ProjectFile)
        Assert.Equal(11, _form.MainPages.TabPages.Count)
        Assert.All(_form.DevelopTabs, Sub(tab) Assert.False(tab.Visible))
        Assert.Equal("工单", _form.RibbonMenuStrip1.SelectedTab.Text)

        RecentFiles = Nothing
        Using again As New frmMain
            Assert.Equal({other, _file}, again.RibbonApplicationMenu1.RightPaneItems.Take(2).Select(Function(i) i.Text))
        End Using

        ClickEntry(_form, "文件", "关闭项目")
        Assert.False(GlobalProperties.SystemReady)
        Assert.Equal(0, _form.MainPages.TabPages.Count)
        Assert.Equal({"开始", "数据表", "列", "行", "筛选", "排序", "编辑", "项目"}, _form.RibbonMenuStrip1.Tabs.Select(Function(tab) tab.Text))
    End Sub
End Class
