Imports System.Data.Odbc
Imports Evvivia

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Behind the key check: the shipped work-order project opens in the main window (a copy of it in
''' a temp folder), its tables load, and its user code runs on a ribbon click and on a table event.
''' </summary>
Public Class ProjectTests
    Implements IDisposable

    Private ReadOnly _file As String = CopyProject()
    Private ReadOnly _form As New frmMain

    ''' <summary>
    ''' A copy of the shipped project (its script and images) in a new temp folder; the path of its database.
    ''' </summary>
    Friend Shared Function CopyProject() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "evvivia-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        For Each f As String In {"维修工单.sql", "关锁.ico", "开锁.ico", "选择提示.jpg"}
            IO.File.Copy(IO.Path.Combine(ProjectLoader.ProgramPath, "project", f), IO.Path.Combine(folder, f))
        Next
        Return IO.Path.Combine(folder, "维修工单.db")
    End Function

    Public Sub New()
        ProjectLoader.OpenProject(_form, _file)
        _form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _form.Close()
        _form.Dispose()
    End Sub

    Private Function Scalar(ByVal sql As String) As Object
        Return Scalar(_file, sql)
    End Function

    ''' <summary>The first value the SQL gives in the project database file.</summary>
    Friend Shared Function Scalar(ByVal file As String, ByVal sql As String) As Object
        Using cn As New OdbcConnection(service.ConnectionString(file)), cmd As New OdbcCommand(sql, cn)
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    <Fact>
    Public Sub ProjectOpensWithTablesRibbonAndAfterLoad()
        Assert.True(GlobalProperties.SystemReady)
        Assert.Equal(3, GlobalProperties.Tables("维修工单").Rows.Count)
        Assert.Same(GlobalProperties.DataTables("Users"), GlobalProperties.DataTables("users"))
        Assert.Equal(4, GlobalProperties.Tables("users").Rows.Count)
        Assert.Equal(11, _form.MainPages.TabPages.Count)
        Dim buttons = _form.RibbonMenuStrip1.Tabs.Except(_form.DevelopTabs).SelectMany(Function(t) t.Groups).SelectMany(Function(g) g.Items).ToList()
        Assert.Equal(20, buttons.Count)
        Assert.Contains(buttons, Function(b) CStr(b.UserData) = "b0b0d81b")
        ' 001's AfterLoad ran when 维修工单 loaded: 售出配件 loads the parts of the loaded orders.
        Assert.Contains("'GD0002'", GlobalProperties.DataTables("售出配件").LoadFilter)
    End Sub

    <Fact>
    Public Sub RibbonClickRunsItsHandler()
        Scalar("INSERT INTO 维修工单 (工单编号, 建单时间) VALUES ('GD0004', '2026-12-15 08:00:00')")
        ' The shown ribbon: the selected tab's groups hold a tool strip item for each button.
        Dim items = AllControls(_form.RibbonMenuStrip1).OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)())
        Dim refresh = items.First(Function(i) CStr(DirectCast(i.Tag, C1.Win.C1Ribbon.RibbonItem).UserData) = "b0b0d81b")
        refresh.PerformClick()
        Assert.Equal(4, GlobalProperties.Tables("维修工单").Rows.Count)
    End Sub

    <Fact>
    Public Sub AfterEditOfWorkOrderSavesTheRow()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        _form.MainPages.SelectedTabIndex = 0
        Application.DoEvents()
        Dim g As DataGridView = t.Grid
        g.CurrentCell = g.Rows(0).Cells(g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "工程师").Index)
        Assert.True(g.BeginEdit(True))
        g.EditingControl.Text = "张工"
        g.EndEdit()
        Assert.Equal("张工", Scalar("SELECT 工程师 FROM 维修工单 WHERE _Identify = 1"))
    End Sub

    <Fact>
    Public Sub DataTableFindsFiltersAddsEditsDeletesAndSaves()
        Dim t As Table = GlobalProperties.Tables("配件")
        Dim dt As Evvivia.DataTable = t.DataTable
        Assert.Equal("排水泵", dt.Find("内部代码 = 'P003'")("产品名称"))
        t.Filter = "适用品牌 = '海尔'"
        Assert.Equal(2, t.Rows.Count)
        t.Filter = ""
        Dim r As Row = t.AddNew()
        r("内部代码") = "P005"
        r("产品名称") = "遥控器"
        dt.Find("内部代码 = 'P001'")("统一零售价") = 36
        dt.Find("内部代码 = 'P004'").Delete()
        dt.Save()
        Assert.Equal("遥控器", Scalar("SELECT 产品名称 FROM 配件 WHERE 内部代码 = 'P005'"))
        Assert.Equal(36.0, CDbl(Scalar("SELECT 统一零售价 FROM 配件 WHERE 内部代码 = 'P001'")))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM 配件 WHERE 内部代码 = 'P004'")))
        Assert.Equal(5L, CLng(r("_Identify")))
    End Sub

    ''' <summary>
    ''' A number and a date save after a row that had NULL there (each parameter has its column's
    ''' type); a save that fails is shown to the user.
    ''' </summary>
    <Fact>
    Public Sub SaveKeepsValuesAfterANullAndShowsAFailure()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        t.AddNew()("工单编号") = "GD0004"
        Dim r As Row = t.AddNew()
        r("工单编号") = "GD0005"
        r("建单时间") = #12/16/2026 8:30:00 AM#
        r("上门费用") = 35
        t.DataTable.Save()
        Assert.Equal(35.0, CDbl(Scalar("SELECT 上门费用 FROM 维修工单 WHERE 工单编号 = 'GD0005'")))
        Assert.Equal(#12/16/2026 8:30:00 AM#, CDate(Scalar("SELECT 建单时间 FROM 维修工单 WHERE 工单编号 = 'GD0005'")))
        Scalar("DROP TABLE 配件")
        GlobalProperties.DataTables("配件").Find("内部代码 = 'P001'")("统一零售价") = 36
        Assert.Equal({"ERROR [HY000] [SQLite]no such table: 配件 (1)"}, JobFormTests.Answering(DialogResult.OK, Sub() GlobalProperties.DataTables("配件").Save()))
    End Sub

    <Fact>
    Public Sub GridColumnsKeepTheirColsOnceShown()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        _form.MainPages.SelectedTabIndex = 0
        Application.DoEvents()
        Dim g As DataGridView = t.Grid
        Assert.True(g.IsHandleCreated)
        Dim c As Col = t.Cols("处理状态")
        Assert.Same(c, t.Cols(c.Index))
        g.CurrentCell = g.Rows(1).Cells(c.Index + 1)
        Assert.Same(c, Syscmd.Filter.CurrentCol(t))
    End Sub

    <Fact>
    Public Sub DrawCellPaintsTheCellInTheStyleItNames()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        _form.MainPages.SelectedTabIndex = 0
        Application.DoEvents()
        t.DataTable.Find("工单编号 = 'GD0003'")("处理状态") = "等待件"
        Assert.Equal(ColorTranslator.FromHtml("#C0E0FF"), t.DataTable.Styles("待件").BackColor)
        Dim g As DataGridView = t.Grid
        Dim rect As Rectangle = g.GetCellDisplayRectangle(t.Cols("客户地址").Index + 1, 2, False)
        Using bmp As New Bitmap(g.Width, g.Height)
            g.DrawToBitmap(bmp, New Rectangle(Point.Empty, g.Size))
            Assert.Equal(ColorTranslator.FromHtml("#C0E0FF").ToArgb(), bmp.GetPixel(rect.Right - 3, rect.Bottom - 3).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub MouseEnteringARibbonGroupRunsItsHandler()
        ' 007's MouseEnter_69b55893 is joined to the group 资料 and runs (bringing the open 配件设置 forward) without error.
        Dim group = _form.RibbonMenuStrip1.Tabs.SelectMany(Function(t) t.Groups).First(Function(g) g.Text = "资料")
        Dim joined = GetType(C1.Win.C1Ribbon.RibbonGroup).GetField("MouseEnterEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Assert.NotNull(joined.GetValue(group))
        Dim entered As Integer
        AddHandler group.MouseEnter, Sub() entered += 1
        Dim errors As New IO.StringWriter()
        Dim listener As New TextWriterTraceListener(errors)
        Trace.Listeners.Add(listener)
        GlobalProperties.Forms("配件设置").Show(0, 0)
        Application.DoEvents()
        Dim panel As Control = AllControls(_form.RibbonMenuStrip1).OfType(Of Label)().First(Function(l) l.Text = "资料").Parent
        Dim onMouseEnter = GetType(Control).GetMethod("OnMouseEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onMouseEnter.Invoke(panel, {EventArgs.Empty})
        onMouseEnter.Invoke(panel.Controls(0), {EventArgs.Empty}) ' still inside the group: not again
        Trace.Listeners.Remove(listener)
        GlobalProperties.Forms("配件设置").Close()
        Assert.Equal(1, entered)
        Assert.Equal("", errors.ToString())
    End Sub

    Friend Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function
End Class
