Imports Evvivia

''' <summary>
''' Behind the key check: the totals, report and export of 售出配件 and 服务费用查询 (switching
''' AllowEdit on and off is run by ChildTableTests), run as a user runs them on a temp copy.
''' </summary>
Public Class JobFeesTests
    Inherits JobTests

    ''' <summary>
    ''' The grid's 总计 row holds, for each visible column whose name is within the listed ones (the
    ''' handlers match by substring), the sum of its numbers over the rows above; the names summed.
    ''' </summary>
    Private Shared Function GrandTotals(ByVal t As Table, ByVal listed As String) As List(Of String)
        Dim g As DataGridView = t.Grid
        Dim total As DataGridViewRow = g.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells.Cast(Of DataGridViewCell)().Any(Function(c) "总计".Equals(c.Value)))
        Assert.Equal(g.Rows.Count - 1, total.Index)
        Dim summed As New List(Of String)
        For Each c As Col In t.Cols.Where(Function(x) x.Visible AndAlso listed.Contains(x.Name))
            Dim name As String = c.Name
            Dim col As Integer = g.Columns.Cast(Of DataGridViewColumn)().First(Function(x) x.DataPropertyName = name).Index
            Dim number = Function(v As Object) If(IsNumeric(v), CDbl(v), 0)
            Assert.Equal(g.Rows.Cast(Of DataGridViewRow)().Take(total.Index).Sum(Function(r) number(r.Cells(col).Value)), number(total.Cells(col).Value))
            summed.Add(name)
        Next
        Return summed
    End Function

    ''' <summary>合计 on 售出配件 adds one 总计 row below the order's parts, summing the money columns.</summary>
    <Fact>
    Public Sub PartsGrandTotal()
        Dim parent As Table = GlobalProperties.Tables("维修工单"), child As Table = GlobalProperties.Tables("维修工单.售出配件")
        parent.Position = parent.FindRow("工单编号 = 'GD0002'", 0, True)
        JobFormTests.Show("售出配件")
        JobFormTests.Press("售出配件", "Button合计")
        Dim listed As String = "小计,员工提成,网点所得一,网点所得二,总部所得一,总部所得二,总部单材料毛利,销售价格,采购价格,成本价格"
        Assert.Equal(listed.Split(","c), GrandTotals(child, listed))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 合计 on 服务费用查询 adds one 总计 row below the orders, summing the visible fee columns; with
    ''' 日常工作窗口 open 001's PositionChanged runs as the rows are shown again and on the 总计 row.
    ''' </summary>
    <Fact>
    Public Sub FeesGrandTotal()
        JobFormTests.Show("日常工作窗口")
        JobFormTests.Show("服务费用查询")
        JobFormTests.Press("服务费用查询", "Button合计")
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Assert.Equal({"网点", "上门费用", "服务费", "修理费用"}, GrandTotals(t, "配件收费,配件成本,上门费用,远程费用,服务费,折旧费,修理费用,奖罚项一,保外毛利,移装收费,材料收费,材料成本,材料提成,KA带货费,奖罚项二,安装毛利,销售价格,采购价格,旧机折价,销售提成,ZX带货费,奖罚项三,销售毛利,保外工资,保内工资,安装工资,销售工资,带货工资,奖罚项四,薪资总和,增高板费,代收货款,网点结算费"))
        t.Position = t.Rows.Count - 1
        Assert.Equal(3, t.Position)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>预览 on 服务费用查询 previews the landscape report 服务费用统计报表 of the visible order columns.</summary>
    <Fact>
    Public Sub FeesReportPreview()
        JobFormTests.Show("服务费用查询")
        Dim pages As List(Of Image) = Nothing
        JobTablesTests.Later(Function()
                                 Dim preview As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Text = "Print Preview")
                                 If preview Is Nothing Then Return False
                                 pages = ProjectTests.AllControls(preview).OfType(Of PictureBox)().Select(Function(p) p.Image).ToList()
                                 preview.Close()
                                 Return True
                             End Function)
        JobFormTests.Press("服务费用查询", "Button预览")
        Assert.NotEmpty(pages)
        Assert.True(pages(0).Width > pages(0).Height)
    End Sub

    ''' <summary>导出 on 服务费用查询 saves the orders as an Excel file named in the save dialog.</summary>
    <Fact>
    Public Sub FeesExportToExcel()
        JobFormTests.Show("服务费用查询")
        Dim file As String = IO.Path.Combine(IO.Path.GetDirectoryName(_file), "维修工单.xls")
        Assert.Equal({"数据导出成功!"}, JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("服务费用查询", "Button导出"), Sub() JobFormTests.SaveAs(file)))
        Assert.True(New IO.FileInfo(file).Length > 0)
    End Sub
End Class
