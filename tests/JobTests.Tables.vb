Imports Evvivia

''' <summary>
''' Behind the key check: the jobs of the work-order project's tables (001, 003, 005, 006, 008) and
''' of its ribbon (007), run as a user does them on a copy of the shipped project.
''' </summary>
Public Class JobTablesTests
    Inherits JobTests

    ''' <summary>
    ''' Every timer that Later made is disposed here, including any whose act never returned True.
    ''' Without this, a pending timer could tick into the next test. The list is Shared across all
    ''' instances, so it is cleared before the base class tears down.
    ''' </summary>
    Public Overrides Sub Dispose()
        For Each timer As Timer In _timers
            timer.Dispose()
        Next
        _timers.Clear()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Holds each timer that Later creates, so Dispose can stop them. It is Shared because Later
    ''' and Answer are Shared and are also called from other test classes.
    ''' </summary>
    Private Shared ReadOnly _timers As New List(Of Timer)

    ''' <summary>
    ''' Runs act on each tick of a timer (also while a modal window or message box runs) until it
    ''' returns True.
    ''' </summary>
    Friend Shared Sub Later(ByVal act As Func(Of Boolean))
        ' A Windows Forms timer ticks through the message loop, so it still fires while a modal
        ' form or message box runs its own loop. Callers must therefore arrange the timer before
        ' the call that blocks.
        Dim timer As New Timer With {.Interval = 50}
        _timers.Add(timer)
        AddHandler timer.Tick, Sub()
                                   ' When act returns True, the timer disposes itself and stops
                                   ' polling; while act returns False it polls again every 50 ms.
                                   ' The disposed timer stays in _timers until Dispose clears the
                                   ' list.
                                   If act() Then timer.Dispose()
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Answers the next message box with the given result; its caption goes to shown.
    ''' </summary>
    Friend Shared Sub Answer(ByVal result As DialogResult, Optional ByVal shown As List(Of String) = Nothing)
        ' The act returns False until a message box is open, so it keeps polling. When one
        ' appears, setting its DialogResult closes the modal box and hands that result back to
        ' whatever code showed it. Call Answer before the click that shows the box.
        Later(Function()
                  ' The box is found by the name of its type, since that type is not referenced
                  ' here.
                  Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                  If box Is Nothing Then Return False
                  If shown IsNot Nothing Then shown.Add(box.Text)
                  box.DialogResult = result
                  Return True
              End Function)
    End Sub

    Private Sub ClickRibbon(ByVal id As String)
        ' This flattens the items of every ToolStrip under the ribbon menu strip. Each item's Tag
        ' holds a C1 RibbonItem whose UserData is the id, and First throws if no item has that id.
        Dim items = ProjectTests.AllControls(_form.RibbonMenuStrip1).OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)())
        items.First(Function(i) CStr(DirectCast(i.Tag, C1.Win.C1Ribbon.RibbonItem).UserData) = id).PerformClick()
        ' Pumping messages lets the click's handlers finish before the caller asserts.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Row 1's 客户需求 is set to 本售结工资, so BeginEdit on its 工程师 cell must return False, while row 0's
    ''' cell still opens. CancelEdit closes that open edit so it does not carry into later steps.
    ''' The first main page is selected before t.Grid is used.
    ''' </summary>
    <Fact>
    Public Sub PrepareEditRefusesTheEngineerOfASalesWageOrder()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        _form.MainPages.SelectedTabIndex = 0
        Application.DoEvents()
        t.Rows(1)("客户需求") = "本售结工资"
        Dim g As DataGridView = t.Grid
        Dim col As Integer = g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "工程师").Index
        g.CurrentCell = g.Rows(1).Cells(col)
        Assert.False(g.BeginEdit(True))
        g.CurrentCell = g.Rows(0).Cells(col)
        Assert.True(g.BeginEdit(True))
        g.CancelEdit()
    End Sub

    ''' <summary>
    ''' Moving between rows 1 and 0 must flip which text boxes are enabled and whether TabControl1's
    ''' second page shows. The remarks on each position give the request kind and state that the row
    ''' holds.
    ''' </summary>
    <Fact>
    Public Sub PositionChangedLocksFieldsOfTheRequestKind()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        GlobalProperties.Forms("日常工作窗口").Show()
        Application.DoEvents()
        t.Position = 1 ' 保外维修, 正在处理
        Assert.True(FormTests.Ctl("日常工作窗口", "TextBox1").Enabled)
        Assert.False(FormTests.Ctl("日常工作窗口", "TextBox23").Enabled)
        Assert.False(FormTests.Ctl("日常工作窗口", "TabControl1").BaseControl.TabPages(1).TabVisible)
        t.Position = 0 ' 保内维修, 满意结单
        Assert.False(FormTests.Ctl("日常工作窗口", "TextBox1").Enabled)
        Assert.True(FormTests.Ctl("日常工作窗口", "TextBox44").Enabled)
        Assert.True(FormTests.Ctl("日常工作窗口", "DropBox5").Enabled)
        Assert.True(FormTests.Ctl("日常工作窗口", "TabControl1").BaseControl.TabPages(1).TabVisible)
    End Sub

    ''' <summary>
    ''' The three double clicks are each marked with the number of the table job they exercise.
    ''' </summary>
    <Fact>
    Public Sub DoubleClicksOfTheGrids()
        ' 001: with 工单 open, a double click on the orders shows 日常工作窗口.
        GlobalProperties.Forms("工单").Show()
        Application.DoEvents()
        DoubleClickGrid(GlobalProperties.Tables("维修工单"))
        Assert.True(GlobalProperties.Forms("日常工作窗口").Opened)
        ' 003: a double click on a part of 选择配件 picks it for the current order.
        GlobalProperties.Tables("维修工单").Position = 0
        GlobalProperties.Forms("选择配件").Show()
        Application.DoEvents()
        GlobalProperties.Tables("选择配件_Table1").Position = 1
        DoubleClickGrid(GlobalProperties.Tables("选择配件_Table1"))
        Assert.Equal("P002", GlobalProperties.Tables("选择配件_Table2").Rows(0)("内部代码"))
        Assert.Equal("1", FormTests.Ctl("选择配件", "Label5").Text)
        ' 008: a double click in 配件设置 opens 配件维护 (modal).
        GlobalProperties.Forms("配件设置").Show()
        Application.DoEvents()
        ' 配件维护 opens modal, so the double click would not return while it is open. Later sees it
        ' open, records that, and closes it, letting DoubleClickGrid return.
        Dim opened As Boolean
        Later(Function()
                  If Not GlobalProperties.Forms("配件维护").Opened Then Return False
                  opened = True
                  GlobalProperties.Forms("配件维护").Close()
                  Return True
              End Function)
        DoubleClickGrid(GlobalProperties.Tables("配件设置_Table1"))
        Assert.True(opened)
    End Sub

    Private Shared Sub DoubleClickGrid(ByVal t As Table)
        ' OnDoubleClick is protected, so it is reached by reflection on Control with NonPublic and
        ' Instance flags. This raises the grid's DoubleClick event as a user's double click would,
        ' with no mouse.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t.Grid, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Moving one table must bring its linked tables to the same row. Assert.Same on BaseDataRow
    ''' checks that it is the same underlying row object, not merely equal values. Each form is
    ''' shown first because the linking is expected only while that form is open.
    ''' </summary>
    <Fact>
    Public Sub CurrentChangedKeepsThePartTablesTogether()
        ' 005: 基础信息 moves 基础信息_Table1 while its form is open.
        GlobalProperties.Forms("基础信息").Show()
        Application.DoEvents()
        Dim info As Table = GlobalProperties.Tables("基础信息")
        info.Position = info.Rows.Count - 1
        Assert.Same(info.Current.DataRow.BaseDataRow, GlobalProperties.Tables("基础信息_Table1").Current.DataRow.BaseDataRow)
        ' 006: 配件 moves 选择配件_Table1 and 配件设置_Table1; 008: 配件设置_Table1 moves 配件.
        GlobalProperties.Forms("选择配件").Show()
        GlobalProperties.Forms("配件设置").Show()
        Application.DoEvents()
        ' Position 3 is the fourth part, so both linked tables must show P004; moving 配件设置_Table1
        ' to position 1 must bring 配件 to P002.
        GlobalProperties.Tables("配件").Position = 3
        Assert.Equal("P004", GlobalProperties.Tables("选择配件_Table1").Current("内部代码"))
        Assert.Equal("P004", GlobalProperties.Tables("配件设置_Table1").Current("内部代码"))
        GlobalProperties.Tables("配件设置_Table1").Position = 1
        Assert.Equal("P002", GlobalProperties.Tables("配件").Current("内部代码"))
    End Sub

    <Fact>
    Public Sub RibbonButtonsOpenTheirForms()
        ' These forms open non-modal, so Opened can be checked once the click returns.
        For Each pair As String() In {({"839bc310", "技术资料"}), ({"c154062f", "密码修改"}), ({"d041da87", "配件设置"}), ({"af462371", "维修工单列显示"}),
                                      ({"933f462c", "服务费用查询"}), ({"5795d8df", "员工资料"})}
            ClickRibbon(pair(0))
            Assert.True(GlobalProperties.Forms(pair(1)).Opened, pair(1))
        Next
        ' These open modal: the check runs while the form is shown, then closes it.
        For Each pair As String() In {({"266fa749", "更新历史"}), ({"4ccc45ae", "当前版本"}), ({"4a02615a", "联系我们"})}
            ' These forms open modal, so Later must be armed before the click; the opened flag
            ' proves the form was seen open before Later closed it.
            Dim name As String = pair(1), opened As Boolean
            Later(Function()
                      If Not GlobalProperties.Forms(name).Opened Then Return False
                      opened = True
                      GlobalProperties.Forms(name).Close()
                      Return True
                  End Function)
            ClickRibbon(pair(0))
            Assert.True(opened, name)
        Next
    End Sub

    <Fact>
    Public Sub DeleteOrderAsksAndDeletesTheCurrentOrder()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        ' Position 1 is the order GD0002. Answering No must leave all three orders in the
        ' database; answering Yes removes GD0002 from the database and leaves two rows in the
        ' table.
        t.Position = 1
        Answer(DialogResult.No)
        ClickRibbon("f80908a1")
        Assert.Equal(3L, CLng(Scalar("SELECT COUNT(*) FROM 维修工单")))
        Answer(DialogResult.Yes)
        ClickRibbon("f80908a1")
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM 维修工单 WHERE 工单编号 = 'GD0002'")))
        Assert.Equal(2, t.Rows.Count)
    End Sub

    <Fact>
    Public Sub NewOrderAndBatchShowOnlyNewRows()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        ' This ribbon item opens both 工单 and 日常工作窗口 with the table showing only the one new row.
        ' That row is deleted before the batch item, so 批量建单 must show zero rows.
        ClickRibbon("172c7cef")
        Assert.True(GlobalProperties.Forms("工单").Opened)
        Assert.True(GlobalProperties.Forms("日常工作窗口").Opened)
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(DataRowState.Added, t.Current.DataRow.RowState)
        t.Current.Delete()
        ClickRibbon("de40490e")
        Assert.True(GlobalProperties.Forms("批量建单").Opened)
        Assert.Equal(0, t.Rows.Count)
    End Sub

    <Fact>
    Public Sub SyscmdMovesColumnsAndRowsUndoesRedoesAndSaves()
        ' The ribbon's column moves act on the grid the user works in.
        Dim t As Table = GlobalProperties.Tables("维修工单")
        _form.MainPages.SelectedTabIndex = 0
        Application.DoEvents()
        Dim g As DataGridView = t.Grid
        g.Focus()
        g.CurrentCell = g.Rows(0).Cells(g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "工单编号").Index)
        ' For example, if 工单编号 sits at index 2, the first click must leave it at index 3 with the
        ' current cell following it, and the second click must return it to index 2.
        Dim at As Integer = g.CurrentCell.ColumnIndex
        ClickRibbon("acd655d6")
        Assert.Equal(at + 1, g.CurrentCell.ColumnIndex)
        Assert.Equal("工单编号", g.Columns(at + 1).DataPropertyName)
        ClickRibbon("5f7333bc")
        Assert.Equal("工单编号", g.Columns(at).DataPropertyName)
        ' Edit undo/redo and project save.
        g.CurrentCell = g.Rows(0).Cells(g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "工程师").Index)
        Assert.True(g.BeginEdit(True))
        g.EditingControl.Text = "孙工"
        g.EndEdit()
        ' The edit replaced 李工 with 孙工, so one item must undo it to 李工 and the other must redo it
        ' back to 孙工.
        ClickRibbon("8d5d67b3")
        Assert.Equal("李工", t.Rows(0)("工程师"))
        ClickRibbon("ed4cba8c")
        Assert.Equal("孙工", t.Rows(0)("工程师"))
        t.Rows(1)("网点") = "徐汇二店"
        ' The pending change to row 1 must reach the database, where that row has _Identify 2.
        ClickRibbon("e63e4356")
        Assert.Equal("徐汇二店", Scalar("SELECT 网点 FROM 维修工单 WHERE _Identify = 2"))
        ' Project.Update reports the version found.
        Dim shown As New List(Of String)
        ' The update check ends in a message box captioned 检查更新; Answer closes it with OK and
        ' records the caption.
        Answer(DialogResult.OK, shown)
        ClickRibbon("2376ae22")
        Assert.Equal({"检查更新"}, shown.ToArray())
        ' 002's grid buttons of a form move the columns and rows of its table.
        GlobalProperties.Forms("配件设置").Show()
        Application.DoEvents()
        Dim pg As DataGridView = GlobalProperties.Tables("配件设置_Table1").Grid
        pg.Focus()
        pg.CurrentCell = pg.Rows(0).Cells(pg.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "内部代码").Index)
        at = pg.CurrentCell.ColumnIndex
        DirectCast(FormTests.Ctl("配件设置", "Button右移").BaseControl, Button).PerformClick()
        Assert.Equal("内部代码", pg.Columns(at + 1).DataPropertyName)
        DirectCast(FormTests.Ctl("配件设置", "Button左移").BaseControl, Button).PerformClick()
        Assert.Equal("内部代码", pg.Columns(at).DataPropertyName)
        ' The toolbar form 员工资料 moves the rows of the sorted table the user works in.
        _form.MainPages.SelectedTab = _form.MainPages.TabPages.Cast(Of C1.Win.C1Command.C1DockingTabPage)().First(Function(p) p.Name = "员工资料")
        Application.DoEvents()
        Dim sg As DataGridView = GlobalProperties.Tables("员工资料").Grid
        sg.Focus()
        ' Sorting by 员工工号 fixes the row order, so the name at row 1 is known before it is moved up
        ' to row 0 and back down.
        sg.Sort(sg.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "员工工号"), ComponentModel.ListSortDirection.Ascending)
        sg.CurrentCell = sg.Rows(1).Cells(sg.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "员工姓名").Index)
        Dim name As Object = sg.CurrentCell.Value
        GlobalProperties.Forms("员工资料").Show()
        Application.DoEvents()
        DirectCast(FormTests.Ctl("员工资料", "Button上移").BaseControl, Button).PerformClick()
        Assert.Equal(name, sg.Rows(0).Cells(sg.CurrentCell.ColumnIndex).Value)
        Assert.Equal(0, sg.CurrentCell.RowIndex)
        DirectCast(FormTests.Ctl("员工资料", "Button下移").BaseControl, Button).PerformClick()
        Assert.Equal(name, sg.Rows(1).Cells(sg.CurrentCell.ColumnIndex).Value)
    End Sub

    <Fact>
    Public Sub VisitWebsiteStartsTheVendorUrlOrReportsWhyNot()
        ' Process.Start of a URL goes to the desktop's opener (xdg-open); with none installed Mono
        ' throws Win32Exception, which the host shows (and traces) as an error of the handler.
        Dim log As New StringTraceListener, shown As New List(Of String)
        Trace.Listeners.Add(log)
        ' Without an opener, the handler's error appears in a message box, so it is answered only
        ' in that case.
        If Not IO.File.Exists("/usr/bin/xdg-open") Then Answer(DialogResult.OK, shown)
        Try
            ClickRibbon("8bb5d436")
        Finally
            ' Finally detaches the listener even if the click throws, so it does not stay in the
            ' global Trace.Listeners for later tests.
            Trace.Listeners.Remove(log)
        End Try
        ' With an opener present, the URL is handed off and nothing remains to check.
        If IO.File.Exists("/usr/bin/xdg-open") Then Return
        Assert.Equal({"Click_8bb5d436"}, shown)
        Assert.Contains("Click_8bb5d436: System.ComponentModel.Win32Exception", log.Text.ToString())
    End Sub

    Private Class StringTraceListener
        Inherits TraceListener
        ''' <summary>
        ''' Collects everything written to the trace, so the handler's error text can be searched
        ''' afterwards.
        ''' </summary>
        Public ReadOnly Text As New Text.StringBuilder

        Public Overrides Sub Write(ByVal message As String)
            Text.Append(message)
        End Sub

        Public Overrides Sub WriteLine(ByVal message As String)
            Text.AppendLine(message)
        End Sub
    End Class

    <Fact>
    Public Sub CloseButtonsCloseTheirForms()
        Dim ids() As String = {"03019ade", "040b6c6b", "20dc186b", "34447b48", "2a6ed3d9", "2e4eb5c7", "3bdf88ef", "4e511390", "524e4bd1", "5b02193f", "670c877b", "6bbe126f", "7ef813dc",
                               "8fcd9a62", "96c44575", "a10b8072", "a6537adc", "a90107f8", "b49782f1", "babc452d", "bc3c139b", "c2c6f51a", "df8c758f", "f24f629a", "f65ba46d"}
        For Each id As String In ids
            ' Each id is a row of SysForm that names a form and one of its buttons. The form is
            ' shown, that button is clicked, and the form must then be closed.
            Dim form As String = CStr(Scalar("SELECT Form FROM SysForm WHERE Id = '" & id & "'"))
            Dim button As String = CStr(Scalar("SELECT Name FROM SysForm WHERE Id = '" & id & "'"))
            GlobalProperties.Forms(form).Show()
            Application.DoEvents()
            DirectCast(FormTests.Ctl(form, button).BaseControl, Button).PerformClick()
            Application.DoEvents()
            Assert.False(GlobalProperties.Forms(form).Opened, form)
        Next
    End Sub
End Class
