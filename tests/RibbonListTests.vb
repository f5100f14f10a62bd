Imports Evvivia

''' <summary>
''' Behind the key check: the ribbon's built-in lists (SysRibbon rows of their Type in the 工单 tab)
''' filled from what the project keeps (group and cross tables, subtotal modes, Excel reports) and
''' the paper sizes, each entry clicked as a user does; XLS.Reports lists the kept reports.
''' </summary>
Public Class RibbonListTests
    Inherits JobTests

    ''' <summary>Keeps the list under the name for 维修工单 (as the dialogs' 保存 does).</summary>
    Private Sub Keep(ByVal kind As ExtendTablePropertyTypeEnum, ByVal name As String, ByVal text As String)
        TableViewSettings.Save(GlobalProperties.Tables("维修工单"), kind, name, text)
    End Sub

    ''' <summary>
    ''' Adds a list of the kind to the 工单 tab, opens the project again and gives the entries its
    ''' drop-down shows.
    ''' </summary>
    Private Function List(ByVal kind As RibbonItemTypeEnum) As ToolStripDropDownButton
        Using cn As New Odbc.OdbcConnection(service.ConnectionString(_file)), cmd As New Odbc.OdbcCommand("INSERT INTO SysRibbon VALUES ('L1', 'g0000004', ?, 'List1', '列表', 20)", cn)
            cmd.Parameters.AddWithValue("@Type", CInt(kind))
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Application.DoEvents()
        Dim menu As ToolStripDropDownButton = ProjectTests.AllControls(_form).OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.OfType(Of ToolStripDropDownButton)()).First(Function(b) b.Text = "列表")
        menu.ShowDropDown()
        Return menu
    End Function

    Private Shared Sub Click(ByVal menu As ToolStripDropDownButton, ByVal entry As String)
        menu.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = entry).PerformClick()
        menu.HideDropDown()
        Application.DoEvents()
    End Sub

    Private Shared Function Texts(ByVal menu As ToolStripDropDownButton) As String()
        Return menu.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>A kept group table is listed and built from its entry as a page of the main window.</summary>
    <Fact>
    Public Sub GroupTableListOpensAKeptGroupTable()
        Dim b As New GroupTableBuilder("维修工单")
        b.Groups.Add(New GroupOn("网点"))
        b.Totals.Add(New TotalOn("上门费用", AggregateEnum.Count))
        Keep(ExtendTablePropertyTypeEnum.GroupTable, "网点统计", New GroupTableSettings(b, "网点统计", "").ToText())
        Dim menu As ToolStripDropDownButton = List(RibbonItemTypeEnum.GroupTableList)
        Assert.Equal({"网点统计"}, Texts(menu))
        Click(menu, "网点统计")
        Dim rows = GlobalProperties.Tables("网点统计").DataTable.BaseTable.Rows.Cast(Of System.Data.DataRow)()
        Assert.Equal({"张江网点=2", "徐汇网点=1"}, rows.Select(Function(r) r(0) & "=" & r(1)).ToArray())
        Assert.Equal("网点统计", _form.MainPages.SelectedTab.Text)
        Assert.True(Errors = "", Errors)
    End Sub

    ''' <summary>A kept cross table is listed and built from its entry.</summary>
    <Fact>
    Public Sub CrossTableListOpensAKeptCrossTable()
        Dim b As New CrossTableBuilder("维修工单")
        b.HGroups.Add(New GroupOn("网点"))
        b.VGroups.Add(New CrossGroupOn("处理状态", DateGroupEnum.None))
        b.Totals.Add(New CrossTotalOn("上门费用", AggregateEnum.Count, ""))
        Keep(ExtendTablePropertyTypeEnum.CrossTable, "网点状态", New CrossTableSettings(b, "网点状态", "").ToText())
        Dim menu As ToolStripDropDownButton = List(RibbonItemTypeEnum.CrossTableList)
        Assert.Equal({"网点状态"}, Texts(menu))
        Click(menu, "网点状态")
        Assert.Equal(2, GlobalProperties.Tables("网点状态").DataTable.BaseTable.Rows.Count)
        Assert.True(Errors = "", Errors)
    End Sub

    ''' <summary>A kept subtotal mode is put on its table from its entry and taken back by 撤销.</summary>
    <Fact>
    Public Sub SubtotalModeListAppliesAKeptMode()
        Dim groups As New List(Of SubtotalGroup) From {New SubtotalGroup With {.GroupOn = "网点", .TotalOn = "上门费用", .Aggregate = AggregateEnum.Sum, .Caption = "小计"}}
        Keep(ExtendTablePropertyTypeEnum.SubtotalMode, "按网点", "Groups" & vbTab & TableViewSettings.GroupsText(groups) & vbLf & "GroupAboveData" & vbTab & "False" & vbLf & "TreeVisible" & vbTab & "False")
        Dim menu As ToolStripDropDownButton = List(RibbonItemTypeEnum.SubtotalModeList)
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Dim before As Integer = t.Grid.Rows.Count
        Click(menu, "按网点")
        Assert.Equal("网点", t.SubtotalGroups.Single().GroupOn)
        Assert.True(t.Grid.Rows.Count > before)
        t.Grid.Focus()
        Application.DoEvents()
        CommandMenuTests.ClickEntry(_form, "编辑", "撤销")
        Assert.Empty(t.SubtotalGroups)
        Assert.Equal(before, t.Grid.Rows.Count)
    End Sub

    ''' <summary>The paper list's entry sets the paper of the current table's print settings.</summary>
    <Fact>
    Public Sub PaperListSetsThePaperOfTheCurrentTable()
        Dim menu As ToolStripDropDownButton = List(RibbonItemTypeEnum.PaperList)
        Assert.Equal({"A4", "A3", "A5", "B4", "B5", "Letter", "Legal"}, Texts(menu))
        Dim t As Table = GlobalProperties.Tables("维修工单")
        t.Grid.Focus()
        Application.DoEvents()
        Click(menu, "A3")
        Assert.Equal(8, t.PrintInfo.PaperRawKind)
    End Sub

    ''' <summary>
    ''' An Excel report kept with the project (template and target beside it) is listed by
    ''' XLS.Reports and by the report list, whose entry builds it; the built file is read back.
    ''' </summary>
    <Fact>
    Public Sub ExcelReportListBuildsAKeptReport()
        Dim dir As String = IO.Path.GetDirectoryName(_file)
        Dim book As New XLS.Book()
        book.Sheets(0)(0, 0).Value = "<维修工单>" : book.Sheets(0)(0, 1).Value = "[工单编号]"
        book.Save(IO.Path.Combine(dir, "工单模板.xlsx"))
        Keep(ExtendTablePropertyTypeEnum.ExcelReport, "工单清单", "Template" & vbTab & "工单模板.xlsx" & vbLf & "FileName" & vbTab & "工单清单.xlsx")
        Dim menu As ToolStripDropDownButton = List(RibbonItemTypeEnum.ExcelReportList)
        Dim report As XLS.Report = XLS.Reports.Single()
        Assert.Equal({"工单清单", "维修工单", IO.Path.Combine(dir, "工单模板.xlsx")}, {report.Name, report.TableName, report.TempLate})
        Assert.Equal({"工单清单"}, Texts(menu))
        Dim target As String = IO.Path.Combine(dir, "工单清单.xlsx")
        Assert.Equal({"报表已生成：" & target}, JobFormTests.Answering(DialogResult.OK, Sub() Click(menu, "工单清单")))
        Dim s As XLS.Sheet = New XLS.Book(target).Sheets(0)
        Assert.Equal({"GD0001", "GD0002", "GD0003"}, Enumerable.Range(0, 3).Select(Function(i) s(i, 1).Text))
    End Sub
End Class
