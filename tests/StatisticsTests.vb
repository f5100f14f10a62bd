Imports Evvivia

''' <summary>
''' Behind the key check: the 数据表 tab's 统计 group (分组统计, 交叉统计, 图表) on 维修工单 of a temp
''' copy of the shipped project with rows of our own added, each answered in its dialog as a user
''' does; the numbers are checked against the rows.
''' </summary>
Public Class StatisticsTests
    Inherits JobTests

    Private ReadOnly _t As Table = GlobalProperties.Tables("维修工单")

    ''' <summary>Adds a row of our own to 维修工单 (in the table, not saved).</summary>
    Private Sub AddOrder(ByVal branch As String, ByVal created As Date, ByVal fee As Double, ByVal state As String)
        Dim r As System.Data.DataRow = _t.DataTable.BaseTable.NewRow()
        r("工单编号") = "T" & _t.DataTable.BaseTable.Rows.Count
        r("网点") = branch
        r("建单时间") = created
        r("上门费用") = fee
        r("处理状态") = state
        _t.DataTable.BaseTable.Rows.Add(r)
    End Sub

    ''' <summary>Enters 维修工单's grid (it becomes the current table) and clicks the entry.</summary>
    Private Sub Click(ByVal entry As String)
        _t.Grid.Focus()
        Application.DoEvents()
        CommandMenuTests.ClickEntry(_form, "数据表", entry)
    End Sub

    ''' <summary>Fills the modal dialog of the name when it shows, from a timer.</summary>
    Friend Shared Sub Answer(ByVal name As String, ByVal fill As Action(Of Form))
        JobTablesTests.Later(Function()
                                 Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal AndAlso x.Name = name)
                                 If f Is Nothing Then Return False
                                 fill(f)
                                 Return True
                             End Function)
    End Sub

    Friend Shared Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return ProjectTests.AllControls(f).OfType(Of T)().First(Function(c) c.Name = name)
    End Function

    ''' <summary>Adds rows to the grid of the dialog.</summary>
    Private Shared Sub Fill(ByVal f As Form, ByVal grid As String, ParamArray rows As Object()())
        For Each r As Object() In rows
            Find(Of DataGridView)(f, grid).Rows.Add(r)
        Next
    End Sub

    Private Shared Function ResultRow(ByVal name As String, ByVal column As String, ByVal value As Object) As System.Data.DataRow
        Return GlobalProperties.Tables(name).DataTable.BaseTable.Rows.Cast(Of System.Data.DataRow)().Single(Function(r) Object.Equals(r(column), value))
    End Function

    ''' <summary>
    ''' 分组统计 by 网点, sum of 上门费用 and count of 工单编号, with a 合计 row: the numbers of each
    ''' 网点 are those of its rows; the result is a read-only page of the main window, shown.
    ''' </summary>
    <Fact>
    Public Sub GroupTableByBranch()
        AddOrder("浦东网点", #12/3/2026#, 45, "正在处理")
        Answer("frmGroupTableBuilder", Sub(f)
                                           Fill(f, "GroupGrid", {"网点", "", ""})
                                           Fill(f, "TotalGrid", {"上门费用", "求和", ""}, {"工单编号", "计数", "工单数"})
                                           Find(Of CheckBox)(f, "chkVerticalTotal").Checked = True
                                           Find(Of TextBox)(f, "txtName").Text = "网点统计"
                                           Find(Of Button)(f, "btnOk").PerformClick()
                                       End Sub)
        Click("分组统计")
        Dim result As Table = GlobalProperties.Tables("网点统计")
        Dim source = _t.DataTable.BaseTable.Rows.Cast(Of System.Data.DataRow)()
        For Each g In source.GroupBy(Function(r) CStr(r("网点")))
            Dim r As System.Data.DataRow = ResultRow("网点统计", "网点", g.Key)
            Assert.Equal(g.Sum(Function(x) CDbl(x("上门费用"))), CDbl(r("上门费用_合计")))
            Assert.Equal(g.Count(), CInt(r("工单编号_计数")))
        Next
        Assert.Equal(30.0, ResultRow("网点统计", "网点", "张江网点")("上门费用_合计"))
        Assert.Equal(2, ResultRow("网点统计", "网点", "张江网点")("工单编号_计数"))
        Assert.Equal(105.0, ResultRow("网点统计", "网点", "合计")("上门费用_合计"))
        Assert.Equal(4, result.DataTable.BaseTable.Rows.Count)
        Assert.Equal("工单数", result.DataTable.BaseTable.Columns("工单编号_计数").Caption)
        Assert.False(result.AllowEdit)
        Assert.Same(result.Grid.Parent, _form.MainPages.SelectedTab)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' Groups by year and month of 建单时间 with 环比 (over the month before in the same year) and
    ''' 同比 (over the same month a year before); kept by name with the project and built again
    ''' from it after the rows change, in place of the page shown before.
    ''' </summary>
    <Fact>
    Public Sub GroupTableByMonthWithGrowthIsKept()
        AddOrder("张江网点", #12/5/2025#, 20, "满意结单")
        AddOrder("张江网点", #11/20/2026#, 10, "满意结单")
        Answer("frmGroupTableBuilder", Sub(f)
                                           Fill(f, "GroupGrid", {"建单时间", "年", "年"}, {"建单时间", "月", "月"})
                                           Fill(f, "TotalGrid", {"上门费用", "求和", ""})
                                           Find(Of CheckBox)(f, "chkCircleGrowth").Checked = True
                                           Find(Of CheckBox)(f, "chkSamePeriodGrowth").Checked = True
                                           Find(Of TextBox)(f, "txtName").Text = "月统计"
                                           Find(Of Button)(f, "btnSave").PerformClick()
                                           Find(Of Button)(f, "btnOk").PerformClick()
                                       End Sub)
        Click("分组统计")
        Dim rows = GlobalProperties.Tables("月统计").DataTable.BaseTable.Rows.Cast(Of System.Data.DataRow)().ToList()
        Assert.Equal({"2025-12=20", "2026-11=10", "2026-12=60"}, rows.Select(Function(r) r(0) & "-" & r(1) & "=" & r(2)).ToArray())
        Assert.True(IsDBNull(rows(1)("上门费用_合计_环比")))
        Assert.Equal(500.0, rows(2)("上门费用_合计_环比"))
        Assert.Equal(200.0, rows(2)("上门费用_合计_同比"))
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM SysProject WHERE Name = 'GroupTable|维修工单|月统计'")))

        _t.DataTable.BaseTable.Select("上门费用 = 20")(0)("上门费用") = 40
        Dim count As Integer = _form.MainPages.TabPages.Count
        GroupTableSettings.Open(_form, _t, "月统计")
        Assert.Equal(50.0, ResultRow("月统计", "上门费用_合计", 60.0)("上门费用_合计_同比"))
        Assert.Equal(count, _form.MainPages.TabPages.Count)
    End Sub

    ''' <summary>
    ''' A condition the rows can't be taken with and the name of a table of the project are told to
    ''' the user; no page is made and the dialog stays until cancelled.
    ''' </summary>
    <Fact>
    Public Sub GroupTableWithBadFilterOrNameIsRefused()
        Dim count As Integer = _form.MainPages.TabPages.Count
        Dim shown As List(Of String) = JobFormTests.Answering(DialogResult.OK, Sub()
            Answer("frmGroupTableBuilder", Sub(f)
                                               Fill(f, "GroupGrid", {"网点", "", ""})
                                               Fill(f, "TotalGrid", {"上门费用", "求和", ""})
                                               Find(Of TextBox)(f, "txtFilter").Text = "网点 ="
                                               Find(Of Button)(f, "btnOk").PerformClick()
                                               Find(Of TextBox)(f, "txtFilter").Text = ""
                                               Find(Of TextBox)(f, "txtName").Text = "配件"
                                               Find(Of Button)(f, "btnOk").PerformClick()
                                               Find(Of Button)(f, "btnCancel").PerformClick()
                                           End Sub)
            Click("分组统计")
        End Sub)
        Assert.Equal(2, shown.Count)
        Assert.Contains("配件", shown(1))
        Assert.Equal(count, _form.MainPages.TabPages.Count)
    End Sub

    ''' <summary>
    ''' 交叉统计 of 网点 (rows) by 处理状态 (columns), count of 工单编号, with 合计 column and row and the
    ''' 占比 row: each cell is the number of rows with both values (0 where there are none).
    ''' </summary>
    <Fact>
    Public Sub CrossTableBranchByState()
        AddOrder("浦东网点", #12/3/2026#, 45, "正在处理")
        Answer("frmCrossTableBuilder", Sub(f)
                                           Fill(f, "HGroupGrid", {"网点", "", ""})
                                           Fill(f, "VGroupGrid", {"处理状态", ""})
                                           Fill(f, "TotalGrid", {"工单编号", "计数", ""})
                                           For Each c As String In {"chkHorizontalTotal", "chkVerticalTotal", "chkVerticalProportion"}
                                               Find(Of CheckBox)(f, c).Checked = True
                                           Next
                                           Find(Of TextBox)(f, "txtName").Text = "网点状态"
                                           Find(Of Button)(f, "btnOk").PerformClick()
                                       End Sub)
        Click("交叉统计")
        Dim source = _t.DataTable.BaseTable.Rows.Cast(Of System.Data.DataRow)().ToList()
        Dim states As String() = source.Select(Function(r) CStr(r("处理状态"))).Distinct().ToArray()
        Dim result As System.Data.DataTable = GlobalProperties.Tables("网点状态").DataTable.BaseTable
        Assert.Equal(1 + states.Length + 1, result.Columns.Count)
        For Each branch As String In source.Select(Function(r) CStr(r("网点"))).Distinct()
            Dim row As System.Data.DataRow = ResultRow("网点状态", "网点", branch)
            For Each state As String In states
                Assert.Equal(source.Where(Function(r) r("网点").Equals(branch) AndAlso r("处理状态").Equals(state)).Count(), CInt(row(state)))
            Next
            Assert.Equal(source.Where(Function(r) r("网点").Equals(branch)).Count(), CInt(row("合计")))
        Next
        Assert.Equal(0, CInt(ResultRow("网点状态", "网点", "张江网点")("正在处理")))
        Assert.Equal(4, CInt(ResultRow("网点状态", "网点", "合计")("合计")))
        Assert.Equal(50.0, ResultRow("网点状态", "网点", "占比")("正在处理"))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' Two totals, rows ordered by the first (largest first), 合计 and a captioned 占比 column; kept
    ''' by name with the project and built again from it.
    ''' </summary>
    <Fact>
    Public Sub CrossTableOrderedByTotalIsKept()
        AddOrder("浦东网点", #12/3/2026#, 45, "正在处理")
        AddOrder("徐汇网点", #12/4/2026#, 100, "满意结单")
        Answer("frmCrossTableBuilder", Sub(f)
                                           Fill(f, "HGroupGrid", {"网点", "", ""})
                                           Fill(f, "VGroupGrid", {"处理状态", ""})
                                           Fill(f, "TotalGrid", {"上门费用", "求和", ""}, {"工单编号", "计数", "单数"})
                                           For Each c As String In {"chkHorizontalTotal", "chkOrderByTotal", "chkHorizontalProportion"}
                                               Find(Of CheckBox)(f, c).Checked = True
                                           Next
                                           Find(Of TextBox)(f, "txtHorizontalProportionCaption").Text = "比重"
                                           Find(Of TextBox)(f, "txtName").Text = "网点费用"
                                           Find(Of Button)(f, "btnSave").PerformClick()
                                           Find(Of Button)(f, "btnOk").PerformClick()
                                       End Sub)
        Click("交叉统计")
        Dim rows = GlobalProperties.Tables("网点费用").DataTable.BaseTable.Rows.Cast(Of System.Data.DataRow)().ToList()
        Assert.Equal({"徐汇网点", "浦东网点", "张江网点"}, rows.Select(Function(r) CStr(r("网点"))).ToArray())
        Assert.Equal(130.0, rows(0)("合计_上门费用_合计"))
        Assert.Equal(2.0, rows(0)("合计_单数"))
        Assert.Equal(100.0, rows(0)("满意结单_上门费用_合计"))
        Assert.Equal(Math.Round(100 * 130 / 205.0, 2), rows(0)("比重_上门费用_合计"))
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM SysProject WHERE Name = 'CrossTable|维修工单|网点费用'")))
        CrossTableSettings.Open(_form, _t, "网点费用")
        Assert.Equal(rows.Count, GlobalProperties.Tables("网点费用").DataTable.BaseTable.Rows.Count)
        Assert.Equal(63.41, ResultRow("网点费用", "网点", "徐汇网点")("比重_上门费用_合计"))
    End Sub

    ''' <summary>
    ''' 图表 of 维修工单 (with a row of our own): 上门费用 and 服务费 stacked by 客户姓名; 保存图片 writes
    ''' the chart as a PNG of the chart's size, in which the areas of the two series' bars stand as
    ''' their sums over the rows.
    ''' </summary>
    <Fact>
    Public Sub ChartIsDrawnAndSavedAsImage()
        AddOrder("浦东网点", #12/3/2026#, 45, "正在处理")
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "chart24-" & Guid.NewGuid().ToString("N") & ".png")
        Dim size As Size
        Answer("ChartOptionsForm", Sub(f)
                                       Find(Of ComboBox)(f, "lstX").Text = "客户姓名"
                                       Find(Of ComboBox)(f, "lstY").Text = "上门费用,服务费"
                                       Find(Of CheckBox)(f, "chkStacked").Checked = True
                                       Find(Of Button)(f, "Button1").PerformClick()
                                   End Sub)
        Answer("frmChart", Sub(f)
                               size = Find(Of C1.Win.C1Chart.C1Chart)(f, "C1Chart1").Size
                               JobTablesTests.Later(Function()
                                                        Dim d As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso x.Text = "保存图片")
                                                        If d Is Nothing Then Return False
                                                        ProjectTests.AllControls(d).OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                        ProjectTests.AllControls(d).OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                                                        Return True
                                                    End Function)
                               Find(Of Button)(f, "btnSave").PerformClick()
                               f.Close()
                           End Sub)
        Click("图表")
        Dim rows = _t.DataTable.BaseTable.Rows.Cast(Of System.Data.DataRow)()
        Dim sum = Function(column As String) rows.Sum(Function(r) If(IsDBNull(r(column)), 0, CDbl(r(column))))
        Using image As New Bitmap(file)
            Assert.Equal(size, image.Size)
            Dim first As Integer = 0, second As Integer = 0
            For x As Integer = 0 To image.Width - 1
                For y As Integer = 0 To image.Height - 1
                    Dim c As Integer = image.GetPixel(x, y).ToArgb()
                    If c = Color.SteelBlue.ToArgb() Then first += 1
                    If c = Color.DarkOrange.ToArgb() Then second += 1
                Next
            Next
            Assert.InRange(first / second, sum("上门费用") / sum("服务费") - 0.05, sum("上门费用") / sum("服务费") + 0.05)
        End Using
        IO.File.Delete(file)
        Assert.Equal("", Errors)
    End Sub
End Class
