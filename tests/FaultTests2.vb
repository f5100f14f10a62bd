Imports Evvivia

''' <summary>
''' Behind the key check: faults found by use on 维修工单 of a temp copy of the shipped project: ticked
''' rows, 增加行, 最适列宽, the chart dialog's warnings and the folder watcher.
''' </summary>
Public Class FaultTests2
    Inherits JobTests

    Private ReadOnly _t As Table = GlobalProperties.Tables("维修工单")

    Private Sub Click(ByVal tab As String, ByVal entry As String)
        _t.Grid.Focus()
        Application.DoEvents()
        CommandMenuTests.ClickEntry(_form, tab, entry)
    End Sub

    ''' <summary>
    ''' A click on a row's fixed cell ticks it; 只显示选定行 then shows the ticked rows alone and 显示隐藏行
    ''' all again. 增加行 makes the new row current, so what is typed next goes into it.
    ''' </summary>
    <Fact>
    Public Sub TickedRowsAloneAndNewRowCurrent()
        Dim g As DataGridView = _t.Grid
        Dim count As Integer = _t.Rows.Count, first As Object = _t.Rows(0)("工单编号"), last As Object = _t.Rows(count - 1)("工单编号")
        For Each i As Integer In {0, count - 1}
            FaultTests3.ClickCell(g, 0, i)
        Next
        Assert.True(_t.Rows(0).Checked)
        Click("行", "只显示选定行")
        Assert.Equal({first, last}, _t.Rows.Cast(Of Row)().Select(Function(r) r("工单编号")))
        Click("行", "显示隐藏行")
        Assert.Equal(count, _t.Rows.Count)

        Click("行", "增加行")
        Assert.Equal(count + 1, _t.Rows.Count)
        Assert.Equal(DataRowState.Added, _t.Current.BaseDataRow.RowState)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>最适列宽 fits the column to its caption and its widest value.</summary>
    <Fact>
    Public Sub BestFitWidthFitsTheTexts()
        _t.Rows(0)("客户地址") = "上海市浦东新区张江高科技园区碧波路690号"
        Dim g As DataGridView = _t.Grid
        Dim col As DataGridViewColumn = g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "客户地址")
        g.Focus()
        g.CurrentCell = g.Rows(0).Cells(col.Index)
        StatisticsTests.Answer("ColumnWidthForm", Sub(f) StatisticsTests.Find(Of Button)(f, "Button1").PerformClick())
        CommandMenuTests.ClickEntry(_form, "列", "列宽")
        Assert.InRange(col.Width, TextRenderer.MeasureText(CStr(_t.Rows(0)("客户地址")), g.Font).Width, 1000)
    End Sub

    ''' <summary>图表: a column the table does not have is told in a box captioned with the dialog's title.</summary>
    <Fact>
    Public Sub ChartWarningHasTheDialogsTitle()
        Dim captions As New List(Of String), title As String = Nothing
        StatisticsTests.Answer("ChartOptionsForm", Sub(f)
                                                       title = f.Text
                                                       StatisticsTests.Find(Of ComboBox)(f, "lstY").Text = "无此列"
                                                       JobTablesTests.Answer(DialogResult.OK, captions)
                                                       StatisticsTests.Find(Of Button)(f, "Button1").PerformClick()
                                                       f.Close()
                                                   End Sub)
        Click("数据表", "图表")
        Assert.Equal({title}, captions)
    End Sub

    ''' <summary>
    ''' The folder watcher takes its folder, filter and delay before it is enabled, and a new file is
    ''' reported as created (once), not changed; turned off, it drops what it has not reported yet.
    ''' </summary>
    <Fact>
    Public Sub FolderWatcherSetFirstReportsCreated()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "watch33-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim w As New Evvivia.FileSystemWatcher With {.Path = dir, .Filter = "*.txt", .Delay = 300}
        Dim seen As New List(Of String)
        AddHandler w.Created, Sub(s, e) seen.Add("Created " & e.Name)
        AddHandler w.Changed, Sub(s, e) seen.Add("Changed " & e.Name)
        w.Enabled = True
        IO.File.WriteAllText(IO.Path.Combine(dir, "a.txt"), "1")
        IO.File.WriteAllText(IO.Path.Combine(dir, "b.log"), "1")
        Dim pump = Sub(count As Integer)
                       Dim deadline As Date = Now.AddSeconds(5)
                       While Now < deadline AndAlso seen.Count < count
                           Application.DoEvents()
                           Threading.Thread.Sleep(50)
                       End While
                   End Sub
        pump(1)
        Assert.Equal({"Created a.txt"}, seen)
        ' Turned off before a change is reported: the change goes with it, not to the next watch.
        IO.File.WriteAllText(IO.Path.Combine(dir, "c.txt"), "1")
        Threading.Thread.Sleep(100)
        w.Enabled = False
        w.Enabled = True
        IO.File.WriteAllText(IO.Path.Combine(dir, "d.txt"), "1")
        pump(2)
        w.Enabled = False
        Assert.Equal({"Created a.txt", "Created d.txt"}, seen)
        IO.Directory.Delete(dir, True)
    End Sub
End Class
