Imports Evvivia

''' <summary>
''' Behind the key check: faults found by use (issues 42 and 46) of the project's event code, on a temp
''' copy of the shipped project: the project's table events, AfterLoad and BeforeShowContextMenu in each
''' code bound to a table, DataColChanged, BeforeSaveDataRow, an error of event code, a cancelled open,
''' the folder watcher of 项目属性 and the event code editor's 事件 page.
''' </summary>
Public Class FaultTests4
    Inherits JobTests

    Public Sub New()
        _mainForm = _form
    End Sub

    Public Overrides Sub Dispose()
        ProjectLoader.CloseProject(_form, False)
        _mainForm = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>Keeps the event code (event, code, ...) of the settings given (the project's or a table's) and compiles it.</summary>
    Private Shared Sub Code(ByVal settings As Object, ByVal ParamArray events() As String)
        For i As Integer = 0 To events.Length - 1 Step 2
            CallByName(settings, events(i), CallType.Let, New EventString(events(i + 1)))
        Next
        ProjectCode.SaveEvents()
        ProjectCode.Compile()
        RibbonMenu.StatusBar.Message1 = ""
    End Sub

    Private Shared Function Staff() As Object
        Return GlobalProperties.DataTables("员工资料")._frdSetting
    End Function

    ''' <summary>文件|项目属性: the steps on its page (index), then 确定.</summary>
    Private Sub Properties(ByVal page As Integer, ByVal steps As Action(Of PropertyPagesForm))
        JobTablesTests.Later(Function()
                                 Dim f As PropertyPagesForm = ProjectCodeTests.Dialog(Of PropertyPagesForm)()
                                 If f Is Nothing Then Return False
                                 f.C1DockingTab1.SelectedTabIndex = page
                                 Application.DoEvents()
                                 steps(f)
                                 f.btnOK.PerformClick()
                                 Return True
                             End Function)
        CommandMenuTests.ClickEntry(_form, "文件", "项目属性")
    End Sub

    ''' <summary>StartEdit written on 项目属性's 表事件 page cancels the edit of a table without code of its own.</summary>
    <Fact>
    Public Sub ProjectsTableEventsRunForEveryTable()
        Properties(2, Sub(f)
                          EventCodeTests.ChooseEvent(f.PropertyGrid3, "StartEdit")
                          f.txtCode3.Text = "e.Cancel = True"
                      End Sub)
        _form.MainPages.SelectedTab = _form.MainPages.TabPages("员工资料")
        Dim g As DataGridView = GlobalProperties.Tables("员工资料").Grid
        g.Focus()
        g.CurrentCell = g.Rows(0).Cells(g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "员工姓名").Index)
        Assert.False(g.BeginEdit(True))
    End Sub

    ''' <summary>
    ''' With AfterLoad written for 配件 and for all tables, the reopened project still runs 维修工单's part
    ''' (售出配件 loads those orders' parts) and 数据表|刷新 on 配件 runs the table's AfterLoad, then the project's.
    ''' </summary>
    <Fact>
    Public Sub AfterLoadRunsInEachBoundCode()
        Code(GlobalProperties.DataTables("配件")._frdSetting, "AfterLoad", "RibbonMenu.StatusBar.Message1 &= ""T "" & e.DataTable.Name & "";""")
        Code(CurrentSettings, "AfterLoad", "RibbonMenu.StatusBar.Message1 &= ""P "" & e.DataTable.Name & "";""")
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Assert.Equal("工单编号 In ('GD0001','GD0002','GD0003')", GlobalProperties.DataTables("售出配件").LoadFilter)
        RibbonMenu.StatusBar.Message1 = ""
        UseCell("配件", "产品名称")
        CommandMenuTests.ClickEntry(_form, "数据表", "刷新")
        Assert.Equal("T 配件;P 配件;", RibbonMenu.StatusBar.Message1)
    End Sub

    ''' <summary>A right click on 技术资料 runs its BeforeShowContextMenu, then the project's, which sees its Cancel.</summary>
    <Fact>
    Public Sub BeforeShowContextMenuRunsInEachBoundCode()
        Code(GlobalProperties.DataTables("技术资料")._frdSetting, "BeforeShowContextMenu", "RibbonMenu.StatusBar.Message1 &= ""T;"" : e.Cancel = True")
        Code(CurrentSettings, "BeforeShowContextMenu", "RibbonMenu.StatusBar.Message1 &= ""P"" & e.Cancel & "";""")
        Dim g As DataGridView = UseCell("技术资料", "适用品牌")
        g.ContextMenuStrip.Show(g, New Point(60, 40))
        Application.DoEvents()
        Assert.Equal("T;PTrue;", RibbonMenu.StatusBar.Message1)
        Assert.False(g.ContextMenuStrip.Visible)
    End Sub

    ''' <summary>DataColChanged gives the value before the change; a change DataColChanging cancels raises none.</summary>
    <Fact>
    Public Sub DataColChangedHasTheOldValueAndFollowsNoCancelledChange()
        Code(Staff(), "DataColChanging", "e.Cancel = e.NewValue = ""坏""", "DataColChanged", "RibbonMenu.StatusBar.Message1 &= e.OldValue & "">"" & e.NewValue & "";""")
        Dim r As Row = GlobalProperties.Tables("员工资料").Rows(1)
        r("员工姓名") = "王工"
        r("员工姓名") = "坏"
        Assert.Equal("王工", r("员工姓名"))
        Assert.Equal("张工>王工;", RibbonMenu.StatusBar.Message1)
    End Sub

    ''' <summary>文件|保存 raises BeforeSaveDataRow for the changed row, not for the deleted one, which is deleted.</summary>
    <Fact>
    Public Sub BeforeSaveDataRowIsRaisedForTheRowsSavedWithValues()
        Code(Staff(), "BeforeSaveDataRow", "RibbonMenu.StatusBar.Message1 &= e.DataRow(""员工工号"") & "";""")
        Dim t As Table = GlobalProperties.Tables("员工资料")
        t.Rows(1)("员工电话") = "13900000009"
        t.Rows(0).Delete()
        Assert.Empty(JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "文件", "保存")))
        Assert.Equal("E002;", RibbonMenu.StatusBar.Message1)
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM 员工资料")))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>An error of a table's Click code is shown in a message box, unless BeforeShowErrorMessage cancels.</summary>
    <Fact>
    Public Sub AnErrorOfEventCodeIsShownUnlessCancelled()
        Code(Staff(), "Click", "Throw New InvalidOperationException(""点击出错"")")
        Dim click As Action = Sub() JobFormTests.Raise(GlobalProperties.Tables("员工资料").Grid, "OnCellClick", New DataGridViewCellEventArgs(2, 0))
        Assert.Equal({"点击出错"}, JobFormTests.Answering(DialogResult.OK, click))
        Code(CurrentSettings, "BeforeShowErrorMessage", "e.Cancel = True")
        Assert.Empty(JobFormTests.Answering(DialogResult.OK, click))
    End Sub

    ''' <summary>An open that BeforeOpenProject cancels asks for no login and leaves the system not ready.</summary>
    <Fact>
    Public Sub ACancelledOpenAsksForNoLogin()
        Code(CurrentSettings, "BeforeOpenProject", "e.Cancel = True")
        ProjectLoader.CloseProject(_form, False)
        Dim asked As Boolean, done As Boolean
        JobTablesTests.Later(Function()
                                 Dim login As Form = Application.OpenForms.OfType(Of UserLoginForm)().FirstOrDefault()
                                 If login IsNot Nothing Then asked = True : login.Close()
                                 Return done OrElse asked
                             End Function)
        Dim opened As Boolean = Main.OpenWithLogin(_form, _file)
        done = True
        Assert.False(asked)
        Assert.False(opened)
        Assert.False(SystemReady)
    End Sub

    ''' <summary>项目属性's 文件监视器 (启用, 路径) is in force after 确定: the folder watched, and not when turned off.</summary>
    <Fact>
    Public Sub FolderWatcherOfThePropertiesStartsAndStopsAtOK()
        Dim folder As String = IO.Path.GetDirectoryName(_file)
        Dim watch = Sub(enabled As Boolean) Properties(4, Sub(f)
                                                              Dim s As Object = f.PropertyGrid6.SelectedObject
                                                              ComponentModel.TypeDescriptor.GetProperties(s)("FWEnabled").SetValue(s, enabled)
                                                              ComponentModel.TypeDescriptor.GetProperties(s)("FWPath").SetValue(s, folder)
                                                              f.Button1.PerformClick()
                                                          End Sub)
        watch(True)
        Assert.True(GlobalProperties.FileWatcher.Enabled)
        Assert.Equal(folder, GlobalProperties.FileWatcher.Path)
        watch(False)
        Assert.False(GlobalProperties.FileWatcher.Enabled)
    End Sub

    ''' <summary>The code editor of 项目属性's AfterEdit lists on its 事件 page the members of RowColEventArgs it runs with.</summary>
    <Fact>
    Public Sub EventPageListsTheArgsTheEventRunsWith()
        Dim events As New List(Of String)
        CodeHelpTests.EditEvent(_form, 2, Function(f) f.PropertyGrid3, "AfterEdit", Sub(f)
                                                                                     events.AddRange(f.MyCodeEditor1.lstEvents.Items.Cast(Of String)())
                                                                                     f.Close()
                                                                                 End Sub)
        Assert.Equal({"e.Table", "e.Row", "e.Col", "e.Cancel"}, events)
    End Sub

End Class
