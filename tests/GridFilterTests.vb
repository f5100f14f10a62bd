Imports Evvivia

''' <summary>
''' Behind the key check: the grid's filter dialogs, find and replace and sort from the 筛选, 编辑 and
''' 排序 tabs, on 维修工单 of a temp copy of the shipped project (GD0001 王先生, GD0002 陈女士,
''' GD0003 刘先生).
''' </summary>
Public Class GridFilterTests
    Inherits JobTests

    ''' <summary>
    ''' The initializer runs after JobTests' constructor, so it reads 维修工单 as that constructor
    ''' leaves GlobalProperties.
    ''' </summary>
    Private ReadOnly _table As Table = GlobalProperties.Tables("维修工单")

    ''' <summary>Makes the cell of the column in the row current, as a click does.</summary>
    Private Sub Cell(ByVal column As String, Optional ByVal row As Integer = 0)
        ' The grid is focused and its messages are let run before CurrentCell is set, as a click
        ' would focus it first.
        Dim g As DataGridView = _table.Grid
        g.Focus()
        Application.DoEvents()
        ' The column is found by DataPropertyName, the bound field, not its header; First throws
        ' if no column is bound to the name.
        g.CurrentCell = g.Rows(row).Cells(g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = column).Index)
    End Sub

    ''' <summary>
    ''' Clicks the entry and fills its dialog of type T like a user (message boxes answered OK); the
    ''' messages shown.
    ''' </summary>
    Private Function Dialog(Of T As Form)(ByVal tab As String, ByVal entry As String, ByVal fill As Action(Of T)) As List(Of String)
        ' The entry opens a dialog, and fill works on the first open form of type T; message boxes
        ' are answered OK and their texts come back in order.
        Return JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, tab, entry), Sub() fill(Application.OpenForms.OfType(Of T)().First()))
    End Function

    ''' <summary>The 工单编号 of the rows shown.</summary>
    Private Function Shown() As String
        ' Joins the shown rows' 工单编号 with spaces; with no filter it gives "GD0001 GD0002 GD0003".
        Return String.Join(" ", _table.Rows.Cast(Of Row)().Select(Function(r) CStr(r("工单编号"))))
    End Function

    <Fact>
    Public Sub FilterDialogsFilterTheCurrentColumnAndRefuseEmptyOrWrongValues()
        ' First OK with an empty box only brings the message; "王" then keeps just GD0001.
        Cell("客户姓名")
        Assert.Equal({"请输入筛选内容。"}, Dialog(Of TextFilterForm)("筛选", "开头是", Sub(f)
                                                                                  f.TextBox1.Text = ""
                                                                                  f.Button1.PerformClick()
                                                                                  f.TextBox1.Text = "王"
                                                                                  f.Button1.PerformClick()
                                                                              End Sub))
        Assert.Equal("GD0001", Shown())
        CommandMenuTests.ClickEntry(_form, "筛选", "取消筛选")
        Assert.Equal("GD0001 GD0002 GD0003", Shown())

        Cell("建单时间")
        ' "abc" is refused as a date; rows created before 2026-12-10 leave GD0001.
        Assert.Equal({"请输入日期。"}, Dialog(Of DateFilterForm)("筛选", "早于", Sub(f)
                                                                             f.C1DateEdit1.Text = "abc"
                                                                             f.Button1.PerformClick()
                                                                             f.C1DateEdit1.Text = "2026-12-10"
                                                                             f.Button1.PerformClick()
                                                                         End Sub))
        Assert.Equal("GD0001", Shown())
        ' A new filter replaces the one before rather than narrowing it: after GD0001 alone, the
        ' range gives GD0002 GD0003.
        Cell("建单时间")
        ' A start later than the end is refused; 2026-12-10 to 2026-12-14 then keeps GD0002 and
        ' GD0003.
        Assert.Equal({"起始日期不能晚于结束日期。"}, Dialog(Of DateRangeForm)("筛选", "日期介于", Sub(f)
                                                                                         f.C1DateEdit1.Text = "2026-12-14"
                                                                                         f.C1DateEdit2.Text = "2026-12-10"
                                                                                         f.Button1.PerformClick()
                                                                                         f.C1DateEdit1.Text = "2026-12-10"
                                                                                         f.C1DateEdit2.Text = "2026-12-14"
                                                                                         f.Button1.PerformClick()
                                                                                     End Sub))
        Assert.Equal("GD0002 GD0003", Shown())

        Cell("服务费")
        Dialog(Of NumericFilterForm)("筛选", "大于", Sub(f)
                                                     f.C1NumericEdit1.Text = "40"
                                                     f.Button1.PerformClick()
                                                 End Sub)
        Assert.Equal("GD0001 GD0002", Shown())
        Cell("服务费")
        ' 不介于 10 to 60 keeps the rows whose 服务费 lies outside that range, here GD0002 and GD0003.
        Dialog(Of NumericRangeForm)("筛选", "不介于", Sub(f)
                                                         f.C1NumericEdit1.Text = "10"
                                                         f.C1NumericEdit2.Text = "60"
                                                         f.Button1.PerformClick()
                                                     End Sub)
        Assert.Equal("GD0002 GD0003", Shown())

        CommandMenuTests.ClickEntry(_form, "筛选", "取消筛选")
        Cell("工程师")
        ' OK with nothing checked brings the message; CheckBox1 checks every value, and unchecking
        ' 李工 leaves only GD0002, so GD0001 and GD0003 have 李工.
        Assert.Equal({"请勾选筛选的值。"}, Dialog(Of CheckListForm2)("筛选", "勾选值", Sub(f)
                                                                                f.Button1.PerformClick()
                                                                                f.CheckBox1.Checked = True
                                                                                f.CheckedListBox1.SetItemChecked(f.CheckedListBox1.Items.IndexOf("李工"), False)
                                                                                f.Button1.PerformClick()
                                                                            End Sub))
        Assert.Equal("GD0002", Shown())
        CommandMenuTests.ClickEntry(_form, "筛选", "取消筛选")
        Cell("处理状态")
        ' TextBox1 holds the chosen values joined by commas, so a value typed after a comma counts
        ' as one checked; 满意结单 and 等待调度 keep GD0001 and GD0003.
        Dialog(Of CheckListForm)("筛选", "选择值", Sub(f)
                                                   f.CheckedListBox1.SetItemChecked(f.CheckedListBox1.Items.IndexOf("满意结单"), True)
                                                   f.TextBox1.Text &= ",等待调度"
                                                   f.Button1.PerformClick()
                                               End Sub)
        Assert.Equal("GD0001 GD0003", Shown())

        ' The saved list is read inside fill because the dialog is gone once OK closes it.
        Dim kept As Object() = Nothing
        ' An unknown column and a value that is no number are each refused with a message; after
        ' both are corrected, 保存 keeps the expression and OK applies it.
        Assert.Equal({"没有列""费用""。", "列""服务费""的值""多""不对。"}, Dialog(Of frmFilterAdvanced)("筛选", "高级筛选", Sub(f)
            Dim g As DataGridView = f.C1FlexGrid1
            Dim fill = Sub(row As Integer, values As String())
                           For i As Integer = 0 To 2
                               g.Rows(row).Cells(i).Value = values(i)
                           Next
                       End Sub
            fill(0, {"费用", ">", "10"})
            f.btnOK.PerformClick()
            f.btnClear.PerformClick()
            fill(0, {"服务费", ">", "多"})
            f.btnOK.PerformClick()
            g.Rows(0).Cells(2).Value = "10"
            fill(1, {"产品品牌", "包含", "海"})
            f.btnSave.PerformClick()
            kept = f.ListBox1.Items.Cast(Of Object)().ToArray()
            f.btnOK.PerformClick()
        End Sub))
        Assert.Equal("GD0002", Shown())
        ' Conditions are each put in parentheses and joined by AND; 包含 becomes LIKE '*value*' on
        ' the column converted to a string.
        Assert.Equal({"([服务费] > 10) AND (Convert([产品品牌], 'System.String') LIKE '*海*')"}, kept)
        Assert.Equal("", Errors)
    End Sub

    <Fact>
    Public Sub FindReplaceFindsTheNextMatchReplacesItAndAll()
        ' The search starts at row 1 (陈女士): "先生" is next found at row 2, and 替换 then moves on,
        ' wrapping around to row 0, so 全部替换 has just one match left.
        Cell("客户姓名", 1)
        Dim found As New List(Of Integer)
        Dim shown As List(Of String) = Dialog(Of FindReplaceForm)("编辑", "查找替换", Sub(f)
            f.FindNext.PerformClick()
            f.ContentFind.Text = "先生"
            f.FindNext.PerformClick()
            found.Add(_table.Position)
            f.ContentReplace.Text = "女士"
            f.cmdReplace.PerformClick()
            found.Add(_table.Position)
            f.cmdReplaceAll.PerformClick()
            f.FindNext.PerformClick()
            f.Button2.PerformClick()
        End Sub)
        Assert.Equal({"请输入查找内容。", "已替换 1 处。", "找不到""先生""。"}, shown)
        Assert.Equal({2, 0}, found)
        Assert.Equal({"王女士", "陈女士", "刘女士"}, _table.Rows.Cast(Of Row)().Select(Function(r) CStr(r("客户姓名"))))
    End Sub

    ''' <summary>
    ''' The table's code (its part's BeforeFilter/AfterFilter, BeforeSort/AfterSort) sees the filter
    ''' and the sort, may change them or cancel: here the tests' own UserCode stands in for 维修工单's.
    ''' </summary>
    <Fact>
    Public Sub SortAndFiltersRaiseTheirEventsToTheTablesCode()
        ' UserCode is added as the table's code; Finally removes it even when an assertion fails,
        ' so the table's code list is left as found.
        _table._codes.Add(GetType(Global.UserCode))
        Try
            ' Seen is module state kept between tests, so it is emptied first.
            Global.UserCode.Seen.Clear()
            Cell("客户姓名")
            ' 升序 asks for ASC; BeforeSort rewrites it to DESC, which the view applies and
            ' AfterSort reports.
            CommandMenuTests.ClickEntry(_form, "排序", "升序")
            Assert.Equal("[客户姓名] DESC", _table.View.Sort)
            Cell("客户姓名")
            ' BeforeFilter cancels the IS NULL filter, so all three rows stay and no AfterFilter
            ' is recorded for it.
            CommandMenuTests.ClickEntry(_form, "筛选", "为空")
            Assert.Equal(3, _table.Rows.Count)
            CommandMenuTests.ClickEntry(_form, "筛选", "非空")
            Assert.Equal({"BeforeSort [客户姓名] ASC", "AfterSort [客户姓名] DESC", "BeforeFilter [客户姓名] IS NULL",
                          "BeforeFilter [客户姓名] IS NOT NULL", "AfterFilter [客户姓名] IS NOT NULL"}, Global.UserCode.Seen)
            ' Every event is passed the same table, 维修工单.
            Assert.All(Global.UserCode.Tables, Sub(t) Assert.Same(_table, t))
        Finally
            _table._codes.Remove(GetType(Global.UserCode))
        End Try
    End Sub
End Class

Namespace Global
    ''' <summary>
    ''' The tests' own user code, named as a part's (a test points its copy of the project at it): the
    ''' table code of SortAndFiltersRaiseTheirEventsToTheTablesCode sorts descending instead and
    ''' cancels a filter on empty cells; RibbonTests' grid shows the context menu 表格菜单, whose command
    ''' cc000001 notes its text.
    ''' </summary>
    Public Module UserCode
        ''' <summary>
        ''' Set by Click_cc000001 to the text of the command clicked.
        ''' </summary>
        Public Clicked As String

        ''' <summary>
        ''' Every grid showing its context menu gets the menu 表格菜单 from the project.
        ''' </summary>
        Public Sub BeforeShowContextMenu(ByVal e As Evvivia.BeforeShowContextMenuEventArgs)
            e.ContextMenu = Evvivia.GlobalProperties.ContextMenus("表格菜单")
        End Sub

        Public Sub Click_cc000001(ByVal e As Evvivia.ContextCommandEventArgs)
            Clicked = e.Command.Text
        End Sub

        ''' <summary>
        ''' Shared records of the sort and filter events: Seen takes their texts in order, Tables
        ''' each event's table.
        ''' </summary>
        Friend ReadOnly Seen As New List(Of String), Tables As New List(Of Evvivia.Table)

        Public Sub BeforeSort(ByVal e As Evvivia.SortEventArgs)
            Seen.Add("BeforeSort " & e.Sort)
            Tables.Add(e.Table)
            ' Replace acts on the whole string, so "[a] ASC, [b] ASC" becomes "[a] DESC, [b]
            ' DESC".
            e.Sort = e.Sort.Replace("ASC", "DESC")
        End Sub

        Public Sub AfterSort(ByVal e As Evvivia.SortEventArgs)
            Seen.Add("AfterSort " & e.Sort)
        End Sub

        Public Sub BeforeFilter(ByVal e As Evvivia.FilterEventArgs)
            Seen.Add("BeforeFilter " & e.Filter)
            Tables.Add(e.Table)
            ' Only filters ending in " IS NULL" are cancelled; "[客户姓名] IS NOT NULL" ends in "NOT
            ' NULL" and goes through.
            e.Cancel = e.Filter.EndsWith(" IS NULL")
        End Sub

        Public Sub AfterFilter(ByVal e As Evvivia.FilterEventArgs)
            Seen.Add("AfterFilter " & e.Filter)
        End Sub
    End Module
End Namespace
