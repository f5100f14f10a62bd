Imports Evvivia

''' <summary>
''' The table events of the event code written for 维修工单 (its data table's event properties, kept
''' with the project as the VB代码 dialog keeps them) run where the grid and the data layer do each
''' thing; each handler here notes its event in the status bar, and a Cancel cancels.
''' </summary>
Public Class TableEventTests
    Inherits JobTests

    Private ReadOnly _table As Table = GlobalProperties.Tables("维修工单")

    Public Sub New()
        _mainForm = _form
    End Sub

    Public Overrides Sub Dispose()
        _mainForm = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>Keeps the event code (name, code, name, code, ...) and compiles it, as VB代码's 确定 does.</summary>
    Private Sub Code(ByVal ParamArray events() As String)
        For i As Integer = 0 To events.Length - 1 Step 2
            CallByName(_table.DataTable._frdSetting, events(i), CallType.Let, New EventString(events(i + 1) & vbLf & "RibbonMenu.StatusBar.Message1 &= """ & events(i) & ";"""))
        Next
        ProjectCode.SaveEvents()
        Assert.Empty(JobFormTests.Answering(DialogResult.OK, Sub() ProjectCode.Compile()))
        RibbonMenu.StatusBar.Message1 = ""
    End Sub

    Private ReadOnly Property Seen As String
        Get
            Return RibbonMenu.StatusBar.Message1
        End Get
    End Property

    Private Function Cell(ByVal column As String) As DataGridViewCell
        Dim g As DataGridView = _table.Grid
        g.Focus()
        g.CurrentCell = g.Rows(0).Cells(g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = column).Index)
        Application.DoEvents()
        Return g.CurrentCell
    End Function

    ''' <summary>
    ''' Editing a cell: StartEdit, SetupEditor with the editor, then in the editor KeyDownEdit,
    ''' KeyPressEdit (whose KeyChar is taken back, a Cancel drops the key) and ChangeEdit, and
    ''' ValidateEdit, whose Cancel keeps the cell in edit; DataColChanging may change the value written.
    ''' </summary>
    <Fact>
    Public Sub EditEventsRunInTheirOrderAndTheirChangesAreTakenBack()
        Code("StartEdit", "", "SetupEditor", "If e.Editor Is Nothing Then e.Cancel = True", "KeyDownEdit", "", "ChangeEdit", "",
             "KeyPressEdit", "If e.KeyChar = ""x"" Then e.Cancel = True Else e.KeyChar = e.KeyChar.ToUpper()",
             "ValidateEdit", "e.Cancel = e.Text = ""坏""", "DataColChanging", "e.NewValue = e.NewValue & ""!""", "DataColChanged", "")
        Dim g As DataGridView = _table.Grid
        Cell("工程师")
        Assert.True(g.BeginEdit(True))
        Dim editor As Control = g.EditingControl
        Assert.Equal("StartEdit;SetupEditor;", Seen)
        JobFormTests.Raise(editor, "OnKeyDown", New System.Windows.Forms.KeyEventArgs(Keys.A))
        Dim a As New KeyPressEventArgs("a"c), x As New KeyPressEventArgs("x"c)
        JobFormTests.Raise(editor, "OnKeyPress", a)
        JobFormTests.Raise(editor, "OnKeyPress", x)
        Assert.Equal({"A"c, "x"c}, {a.KeyChar, x.KeyChar})
        Assert.Equal({False, True}, {a.Handled, x.Handled})
        editor.Text = "坏"
        g.EndEdit()
        Assert.True(g.IsCurrentCellInEditMode)
        editor.Text = "孙工"
        g.EndEdit()
        Assert.Equal("孙工!", _table.Current("工程师"))
        Assert.Equal("StartEdit;SetupEditor;KeyDownEdit;KeyPressEdit;KeyPressEdit;ChangeEdit;ValidateEdit;ChangeEdit;ValidateEdit;DataColChanging;DataColChanged;", Seen)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 增加行, 锁定行, 删除行 and saving: BeforeAddDataRow may cancel the add, DataRowAdding fills the new
    ''' row; DataRowLockedChanging, BeforeDeleteDataRow and BeforeSaveDataRow may keep a row as it is.
    ''' </summary>
    <Fact>
    Public Sub RowEventsMayCancelTheAddTheLockTheDeleteAndTheSave()
        Code("BeforeAddDataRow", "e.Cancel = RibbonMenu.StatusBar.Message2 = ""不增""", "DataRowAdding", "e.DataRow(""客户姓名"") = ""新客户""", "DataRowAdded", "",
             "DataRowLockedChanging", "e.Cancel = e.DataRow(""客户姓名"") = ""新客户""", "DataRowLockedChanged", "",
             "BeforeDeleteDataRow", "e.Cancel = e.DataRow(""客户姓名"") = ""王先生""", "DataRowDeleting", "", "DataRowDeleted", "",
             "BeforeSaveDataRow", "e.Cancel = e.DataRow.RowState = DataRowState.Added")
        GlobalProperties.CurrentTable = _table
        RibbonMenu.StatusBar.Message2 = "不增"
        CommandMenuTests.ClickEntry(_form, "行", "增加行")
        Assert.Equal(3, _table.Rows.Count)
        RibbonMenu.StatusBar.Message2 = ""
        CommandMenuTests.ClickEntry(_form, "行", "增加行")
        Assert.Equal("新客户", _table.Current("客户姓名"))
        CommandMenuTests.ClickEntry(_form, "行", "锁定行")
        Assert.False(_table.Current.Locked)
        _table.Position = 0
        CommandMenuTests.ClickEntry(_form, "行", "锁定行")
        Assert.True(_table.Rows(0).Locked)
        Assert.Empty(JobFormTests.Answering(DialogResult.Yes, Sub() CommandMenuTests.ClickEntry(_form, "行", "删除行")))
        _table.Position = 1
        JobFormTests.Answering(DialogResult.Yes, Sub() CommandMenuTests.ClickEntry(_form, "行", "删除行"))
        Assert.Equal({"王先生", "刘先生", "新客户"}, _table.Rows.Cast(Of Row)().Select(Function(r) CStr(r("客户姓名"))))
        _table.DataTable.Save()
        Assert.Equal({2L, 0L}, {CLng(Scalar("SELECT COUNT(*) FROM 维修工单")), CLng(Scalar("SELECT COUNT(*) FROM 维修工单 WHERE 客户姓名 = '新客户'"))})
        Assert.Equal("BeforeAddDataRow;BeforeAddDataRow;DataRowAdding;DataRowAdded;DataRowLockedChanging;DataRowLockedChanging;DataRowLockedChanged;" &
                     "BeforeDeleteDataRow;BeforeDeleteDataRow;DataRowDeleting;DataRowDeleted;BeforeSaveDataRow;", Seen)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' Moving about the grid: BeforeSelChange may keep the current cell; the keys (whose Handled is
    ''' taken back), the mouse over a cell, a click and scrolling raise theirs; 上移, 冻结列, a column
    ''' widened with the mouse and a row checked raise their Before (which may cancel) and After events.
    ''' </summary>
    <Fact>
    Public Sub SelectionKeyMouseAndLayoutEventsRunAndMayCancel()
        Dim g As DataGridView = _table.Grid
        Dim column As DataGridViewColumn = Cell("客户姓名").OwningColumn
        Code("BeforeSelChange", "e.Cancel = e.NewRange.r1 = 2", "AfterSelChange", "", "AfterSelRangeChange", "", "KeyDown", "e.SuppressKeyPress = True",
             "MouseEnterCell", "", "Click", "", "AfterScroll", "", "BeforeMoveRow", "", "AfterMoveRow", "",
             "BeforeFreezeColumn", "e.Cancel = e.Position = 0", "AfterFreezeColumn", "", "BeforeResizeColumn", "", "AfterResizeColumn", "",
             "BeforeCheckRow", "e.Cancel = e.Row(""客户姓名"") = ""刘先生""", "AfterCheckRow", "")
        g.CurrentCell = g.Rows(1).Cells(column.Index)
        g.CurrentCell = g.Rows(2).Cells(column.Index)
        Application.DoEvents()
        Assert.Equal({1, 1}, {_table.Position, g.SelectedCells.Count})
        Dim key As New System.Windows.Forms.KeyEventArgs(Keys.F5)
        JobFormTests.Raise(g, "OnKeyDown", key)
        Assert.True(key.SuppressKeyPress)
        JobFormTests.Raise(g, "OnCellMouseEnter", New DataGridViewCellEventArgs(column.Index, 0))
        JobFormTests.Raise(g, "OnCellClick", New DataGridViewCellEventArgs(column.Index, 0))
        JobFormTests.Raise(g, "OnScroll", New ScrollEventArgs(ScrollEventType.SmallIncrement, 1))
        Assert.Equal("BeforeSelChange;AfterSelRangeChange;AfterSelChange;AfterSelRangeChange;BeforeSelChange;KeyDown;MouseEnterCell;Click;AfterScroll;", Seen)
        RibbonMenu.StatusBar.Message1 = ""
        CommandMenuTests.ClickEntry(_form, "行", "上移")
        CommandMenuTests.ClickEntry(_form, "列", "冻结列")
        CommandMenuTests.ClickEntry(_form, "列", "冻结列")
        Assert.Equal(column.Index, _table.Grid.Cols.Frozen)
        JobFormTests.Raise(g, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        column.Width += 30
        JobFormTests.Raise(g, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        column.Width += 10
        _table.Rows(0).Checked = True
        _table.Rows(2).Checked = True
        Assert.Equal({True, False}, {_table.Rows(0).Checked, _table.Rows(2).Checked})
        Assert.Equal("BeforeMoveRow;AfterSelRangeChange;AfterMoveRow;BeforeFreezeColumn;AfterFreezeColumn;BeforeFreezeColumn;BeforeResizeColumn;AfterResizeColumn;BeforeCheckRow;AfterCheckRow;BeforeCheckRow;", Seen)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' AfterLoadTableSetting runs as the project opens and BeforeDrawRow sets a row's height; a designed
    ''' TabControl's TabPageChanging may keep its page; BeforeLoad may keep the rows as they are; a
    ''' part's FilterRow leaves out the rows it makes invisible.
    ''' </summary>
    <Fact>
    Public Sub LoadDrawRowFilterRowAndTabPageEvents()
        Code("AfterLoadTableSetting", "", "BeforeLoad", "e.Cancel = RibbonMenu.StatusBar.Message2 = ""不加载""", "BeforeDrawRow", "If e.Row(""客户姓名"") = ""王先生"" Then e.Height = 40")
        SaveConfigValue("ObjectEvent.TabPageChanging_" & CStr(Scalar("SELECT Id FROM SysForm WHERE Form = '日常工作窗口' AND Name = 'TabControl1'")), "e.Cancel = e.Form.Name = ""日常工作窗口""")
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Assert.Contains("AfterLoadTableSetting;", Seen)
        JobFormTests.Show("日常工作窗口")
        Dim pages As C1.Win.C1Command.C1DockingTab = FormTests.Ctl("日常工作窗口", "TabControl1").BaseControl
        pages.SelectedTabIndex = 1
        Assert.Equal(0, pages.SelectedTabIndex)
        Dim t As Table = GlobalProperties.Tables("维修工单")
        t.Grid.Refresh()
        Assert.Equal(40, DirectCast(t.Grid, DataGridView).Rows(0).Height)
        Dim first = Function() t.DataTable.BaseTable.Rows(0)("客户姓名")
        t.DataTable.BaseTable.Rows(0)("客户姓名") = "改"
        RibbonMenu.StatusBar.Message2 = "不加载"
        t.DataTable.Load(True)
        Assert.Equal("改", first())
        RibbonMenu.StatusBar.Message2 = ""
        t.DataTable.Load(True)
        Assert.Equal("王先生", first())
        ProjectLoader.BindTable(t, GetType(TableEventPart))
        GlobalProperties.CurrentTable = t
        Dim g As DataGridView = t.Grid
        g.CurrentCell = g.Rows(0).Cells(g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "客户姓名").Index)
        CommandMenuTests.ClickEntry(_form, "筛选", "非空")
        Assert.DoesNotContain("刘先生", t.Rows.Cast(Of Row)().Select(Function(r) CStr(r("客户姓名"))))
        Assert.Equal(2, t.Rows.Count)
        Assert.Equal("", Errors)
    End Sub

End Class

''' <summary>A table's part (bound as the loader binds one): FilterRow hides 刘先生's rows.</summary>
Public Module TableEventPart
    Public Sub FilterRow(ByVal e As FilterRowEventArgs)
        If CStr(e.Row("客户姓名")) = "刘先生" Then e.Visible = False
    End Sub
End Module
