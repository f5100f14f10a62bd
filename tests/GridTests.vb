Imports Evvivia

''' <summary>
''' Behind the key check: the grid's layout commands of the 列, 行 and 编辑 tabs (widths, heights,
''' hiding, freezing, merging, subtotals, saved views, locks) on 维修工单 of a temp copy of the
''' shipped project, each answered in its dialog as a user does and taken back with 撤销.
''' </summary>
Public Class GridTests
    Inherits JobTests

    Private ReadOnly _t As Table = GlobalProperties.Tables("维修工单")

    ''' <summary>The grid column of the named data column.</summary>
    Private Function Column(ByVal name As String) As DataGridViewColumn
        Return DirectCast(_t.Grid, DataGridView).Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = name)
    End Function

    ''' <summary>Enters the grid (it becomes the current table) at the cell of the row and column.</summary>
    Private Sub Enter(ByVal row As Integer, ByVal name As String)
        Dim g As DataGridView = _t.Grid
        g.Focus()
        Application.DoEvents()
        g.CurrentCell = g.Rows(row).Cells(Column(name).Index)
    End Sub

    ''' <summary>Fills the modal dialog of the name when it shows, from a timer.</summary>
    Private Shared Sub Answer(ByVal name As String, ByVal fill As Action(Of Form))
        JobTablesTests.Later(Function()
                                 Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal AndAlso x.Name = name)
                                 If f Is Nothing Then Return False
                                 fill(f)
                                 Return True
                             End Function)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return ProjectTests.AllControls(f).OfType(Of T)().First(Function(c) c.Name = name)
    End Function

    Private Sub Click(ByVal tab As String, ByVal entry As String)
        CommandMenuTests.ClickEntry(_form, tab, entry)
    End Sub

    ''' <summary>
    ''' 列宽, 隐藏列, 冻结列 and 行高 (the header row) change the grid; 撤销 takes each back, last first,
    ''' and 重做 makes the last one taken back again.
    ''' </summary>
    <Fact>
    Public Sub WidthHidingFreezingAndHeaderHeightAreUndone()
        Enter(0, "客户姓名")
        Dim width As Integer = Column("客户姓名").Width, header As Integer = _t.Grid.Rows(0).Height
        Answer("ColumnWidthForm", Sub(f)
                                      Find(Of TextBox)(f, "txtColWidth").Text = "150"
                                      Find(Of Button)(f, "btnOK").PerformClick()
                                  End Sub)
        Click("列", "列宽")
        Assert.Equal(150, Column("客户姓名").Width)
        Answer("HideColumnsDialog", Sub(f)
                                        Find(Of CheckedListBox)(f, "CheckedListBox1").SetItemChecked(_t.Cols("客户电话").Index, True)
                                        Find(Of Button)(f, "Button1").PerformClick()
                                    End Sub)
        Click("列", "隐藏列")
        Assert.False(Column("客户电话").Visible)
        Assert.False(_t.Cols("客户电话").Visible)
        Click("列", "冻结列")
        Assert.Equal(_t.Cols("客户姓名").Index + 1, _t.Cols.Frozen)
        Assert.True(Column("客户姓名").Frozen)
        Answer("RowHeightForm", Sub(f)
                                    Find(Of CheckedListBox)(f, "CheckedListBox1").SetItemChecked(1, False)
                                    Find(Of TextBox)(f, "txtRowHeight").Text = "40"
                                    Find(Of Button)(f, "btnOK").PerformClick()
                                End Sub)
        Click("行", "行高")
        Assert.Equal(40, _t.Grid.Rows(0).Height)

        Click("编辑", "撤销")
        Assert.Equal(header, _t.Grid.Rows(0).Height)
        Click("编辑", "撤销")
        Assert.Equal(0, _t.Cols.Frozen)
        Click("编辑", "撤销")
        Assert.True(Column("客户电话").Visible)
        Click("编辑", "撤销")
        Assert.Equal(width, Column("客户姓名").Width)
        Click("编辑", "重做")
        Assert.Equal(150, Column("客户姓名").Width)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 合并 (自由合并) of 网点 sorts the rows on it and shows the two orders of 张江网点 as one cell; 撤销
    ''' takes the merge back.
    ''' </summary>
    <Fact>
    Public Sub MergeShowsEqualCellsAsOne()
        Enter(0, "网点")
        Answer("frmSetMergeMode", Sub(f)
                                      Find(Of RadioButton)(f, "Free").Checked = True
                                      Find(Of Button)(f, "cmdAccept").PerformClick()
                                  End Sub)
        Click("列", "合并")
        Dim col As Integer = Column("网点").Index, fixedRows As Integer = _t.Grid.Rows.Fixed
        Dim first As Integer = _t.Rows.Cast(Of Row)().ToList().FindIndex(Function(r) CStr(r("网点")) = "张江网点") + fixedRows
        Dim range = _t.Grid.GetMergedRange(first, col)
        Assert.Equal({first, first + 1}, {range.TopRow, range.BottomRow})
        Dim other = _t.Grid.GetMergedRange(first, Column("客户姓名").Index)
        Assert.Equal(other.TopRow, other.BottomRow)
        Click("编辑", "撤销")
        range = _t.Grid.GetMergedRange(first, col)
        Assert.Equal(range.TopRow, range.BottomRow)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 分类汇总 by 网点 adds a row below each 网点's orders with the sum of their 服务费, drawn bold; a total column
    ''' the table does not have is refused with a message; 撤销 shows the plain rows again.
    ''' </summary>
    <Fact>
    Public Sub SubtotalRowsSumEachGroup()
        Enter(0, "网点")
        Dim shown As New List(Of String)
        Answer("frmSetSubtotalMode", Sub(f)
                                         Dim g As DataGridView = Find(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "SubtotalGrid")
                                         Find(Of Button)(f, "Button4").PerformClick()
                                         g.Rows(0).Cells(0).Value = "网点"
                                         g.Rows(0).Cells(1).Value = "服务费用"
                                         shown.AddRange(JobFormTests.Answering(DialogResult.OK, Sub() Find(Of Button)(f, "btnOk").PerformClick()))
                                         g.Rows(0).Cells(1).Value = "服务费"
                                         g.Rows(0).Cells(3).Value = "小计"
                                         Find(Of Button)(f, "btnOk").PerformClick()
                                     End Sub)
        Click("列", "分类汇总")
        Assert.Equal({"表中没有列""服务费用""。"}, shown)
        Dim groups = _t.Rows.Cast(Of Row)().Where(Function(r) r.IsGroup).Select(Function(r) CStr(r("网点")) & "=" & Convert.ToString(r("服务费"))).ToList()
        Assert.Equal({"张江网点 小计=50", "徐汇网点 小计=80"}.OrderBy(Function(s) s), groups.OrderBy(Function(s) s))
        Assert.Equal(5, _t.Rows.Count)
        ' only the subtotal rows are drawn bold
        Assert.Equal(_t.Rows.Cast(Of Row)().Select(Function(r) r.IsGroup), DirectCast(_t.Grid, DataGridView).Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.DefaultCellStyle.Font IsNot Nothing AndAlso r.DefaultCellStyle.Font.Bold))
        Click("编辑", "撤销")
        Assert.Equal(3, _t.Rows.Count)
        Assert.DoesNotContain(_t.Rows.Cast(Of Row)(), Function(r) r.IsGroup)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 保存视图 keeps the widths and hidden columns with the project; after the project is opened
    ''' again 视图 shows the table in it, and 撤销 takes that back.
    ''' </summary>
    <Fact>
    Public Sub SavedViewIsAppliedAfterReopen()
        Enter(0, "客户姓名")
        _t.Cols("客户姓名").Width = 200
        _t.Cols("客户电话").Visible = False
        Answer("GridOptionsForm", Sub(f)
                                      Find(Of ComboBox)(f, "ComboBox1").Text = "我的视图"
                                      Find(Of Button)(f, "btnOK").PerformClick()
                                  End Sub)
        Click("列", "保存视图")
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM SysProject WHERE Name = 'TableView|维修工单|我的视图'")))

        Click("文件", "关闭项目")
        ProjectLoader.OpenProject(_form, _file)
        Application.DoEvents()
        ' The project's own handlers trace on the reopen (not this test's concern); the view's steps add nothing.
        Dim reopened As Integer = Errors.Length
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Assert.NotSame(_t, t)
        Dim g As DataGridView = t.Grid
        g.Focus()
        Application.DoEvents()
        Dim col = Function(name As String) g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = name)
        Dim width As Integer = col("客户姓名").Width
        Assert.True(col("客户电话").Visible)
        Answer("NameListForm", Sub(f)
                                   Find(Of ListBox)(f, "ListBox1").SelectedIndex = 0
                                   Find(Of Button)(f, "btnOk").PerformClick()
                               End Sub)
        Click("列", "视图")
        Assert.Equal(200, col("客户姓名").Width)
        Assert.False(col("客户电话").Visible)
        Click("编辑", "撤销")
        Assert.Equal(width, col("客户姓名").Width)
        Assert.True(col("客户电话").Visible)
        Assert.Equal("", Errors.Substring(reopened))
    End Sub

    ''' <summary>
    ''' 锁定行 locks the current row, 锁定列 the current column, 锁定表 the table: a locked cell refuses an
    ''' edit, the others not; 撤销 takes the locks back, last first.
    ''' </summary>
    <Fact>
    Public Sub LocksRefuseEdits()
        Dim g As DataGridView = _t.Grid
        Dim editable = Function(row As Integer, name As String) As Boolean
                           g.CurrentCell = g.Rows(row).Cells(Column(name).Index)
                           Dim edits As Boolean = g.BeginEdit(True)
                           g.CancelEdit()
                           g.EndEdit()
                           Return edits
                       End Function
        Enter(0, "客户姓名")
        Click("行", "锁定行")
        Assert.True(_t.Rows(0).Locked)
        Assert.Equal({False, True}, {editable(0, "客户姓名"), editable(1, "客户姓名")})
        Enter(1, "客户电话")
        Click("列", "锁定列")
        Assert.Equal({False, True}, {editable(1, "客户电话"), editable(1, "客户姓名")})
        Click("编辑", "锁定表")
        Assert.False(editable(2, "客户地址"))
        Click("编辑", "撤销")
        Assert.True(editable(2, "客户地址"))
        Click("编辑", "撤销")
        Assert.True(editable(1, "客户电话"))
        Click("编辑", "撤销")
        Assert.True(editable(0, "客户姓名"))
        Assert.Equal("", Errors)
    End Sub
End Class
