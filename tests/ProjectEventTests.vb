Imports Evvivia

''' <summary>
''' Behind the key check: the project's events, each written as the project's own code in the
''' program's editors (项目|VB代码 and its 事件代码 page), raised where the program does that thing
''' (project, device, report and form events), on a temp copy of the shipped project. The
''' code adds what it saw to the shared field Seen.
''' </summary>
Public Class ProjectEventTests
    Inherits JobTests

    Private Const SharedCode As String = "Public Seen As String"

    ''' <summary>The status bar the code writes to is the main window's.</summary>
    Public Sub New()
        _mainForm = _form
    End Sub

    Public Overrides Sub Dispose()
        _mainForm = Nothing
        For Each d As frmMdi In Application.OpenForms.OfType(Of frmMdi)().ToList()
            d.Close()
        Next
        ProjectLoader.CloseProject(_form, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' 项目|VB代码: the shared code, then the project's event code (pairs of event and code) on the
    ''' 事件代码 page, then 确定; no error is shown.
    ''' </summary>
    Private Sub WriteCode(ByVal code As String, ParamArray events() As String)
        Assert.Empty(JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "项目", "VB代码"),
                                            Sub()
                                                Dim f As CodeEditorForm = ProjectCodeTests.Dialog(Of CodeEditorForm)()
                                                f.txtCode.Text = code
                                                For i As Integer = 0 To events.Length - 1 Step 2
                                                    ComponentModel.TypeDescriptor.GetProperties(f.PropertyGrid1.SelectedObject)(events(i)).SetValue(f.PropertyGrid1.SelectedObject, New EventString(events(i + 1)))
                                                Next
                                                f.btnOK.PerformClick()
                                            End Sub))
    End Sub

    ''' <summary>What the project's code saw.</summary>
    Private Shared Function Seen() As String
        Return CStr(ProjectCode.RunCommand("Seen"))
    End Function

    Private Sub Reopen()
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
    End Sub

    ''' <summary>Pumps the window's messages until done or for the time given.</summary>
    Private Shared Sub Pump(ByVal milliseconds As Integer, ByVal done As Func(Of Boolean))
        Dim deadline As Date = Now.AddMilliseconds(milliseconds)
        While Now < deadline AndAlso Not done()
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

#Region "2. project events"

    ''' <summary>
    ''' At the open: BeforeConnectOuterDataSource changes a source's connection string,
    ''' BeforeLoadInnerTable a table's filter, and BeforeOpenProject's Cancel keeps the project closed.
    ''' </summary>
    <Fact>
    Public Sub OpeningEventsChangeWhatIsLoadedAndMayCancel()
        Dim other As String = IO.Path.Combine(IO.Path.GetDirectoryName(_file), "外部.db")
        ProjectTests.Scalar(other, "CREATE TABLE 零件 (编号 INTEGER PRIMARY KEY)")
        WriteCode(SharedCode,
                  "BeforeConnectOuterDataSource", "e.ConnectionString = e.ConnectionString.Replace(""维修工单.db"", ""外部.db"")",
                  "BeforeLoadInnerTable", "If e.DataTableName = ""维修工单"" Then e.Filter = ""_Identify = 1""",
                  "BeforeOpenProject", "e.Cancel = IO.File.Exists(IO.Path.Combine(IO.Path.GetDirectoryName(e.File), ""关闭""))")
        Reopen()
        Assert.Equal(0L, Convert.ToInt64(New SQLCommand With {.ConnectionName = "pridalia", .CommandText = "SELECT COUNT(*) FROM 零件"}.ExecuteScalar()))
        Assert.Equal(1, GlobalProperties.DataTables("维修工单").BaseTable.Rows.Count)
        Assert.Equal(4, GlobalProperties.DataTables("配件").BaseTable.Rows.Count)
        IO.File.WriteAllText(IO.Path.Combine(IO.Path.GetDirectoryName(_file), "关闭"), "")
        Reopen()
        Assert.False(SystemReady)
        Assert.Equal(0, _form.MainPages.TabPages.Count)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' MainTableChanging may keep the main table; GlobalVariableChanged follows a change of Vars; an
    ''' error of event code reaches BeforeShowErrorMessage, whose Cancel keeps it from being reported.
    ''' </summary>
    <Fact>
    Public Sub MainTableVariableAndErrorEvents()
        WriteCode(SharedCode,
                  "MainTableChanging", "e.Cancel = e.NewTableName = ""配件""",
                  "GlobalVariableChanged", "If e.Name = ""坏"" Then Throw New InvalidOperationException(""变量坏"")" & vbLf & "Seen &= e.Name & "";""",
                  "BeforeShowErrorMessage", "Seen &= e.Event & "":"" & e.Message1 & "";""" & vbLf & "e.Cancel = True")
        GlobalProperties.MainTable = GlobalProperties.Tables("维修工单")
        GlobalProperties.MainTable = GlobalProperties.Tables("配件")
        Assert.Equal("维修工单", GlobalProperties.MainTable._name)
        GlobalProperties.Vars("折扣") = 0.9
        GlobalProperties.Vars("坏") = 1
        Assert.Equal("折扣;GlobalVariableChanged:变量坏;", Seen())
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' The folder watcher of the project's settings (监视器) runs the project's FileCreated or
    ''' FileChanged (the last change of a burst) for a file written in the folder, FileDeleted when it goes.
    ''' </summary>
    <Fact>
    Public Sub FolderWatcherOfTheSettingsRunsFileEvents()
        Dim folder As String = IO.Path.Combine(IO.Path.GetDirectoryName(_file), "收件")
        IO.Directory.CreateDirectory(folder)
        WriteCode(SharedCode, "FileCreated", "Seen &= e.Name & "";""", "FileChanged", "Seen &= e.Name & "";""", "FileDeleted", "Seen &= ""删除"" & e.Name & "";""")
        CurrentSettings.FWEnabled = True
        CurrentSettings.FWPath = folder
        CurrentSettings.FWDelay = 100
        ProjectConfig.SaveSettings(CurrentSettings)
        Reopen()
        IO.File.WriteAllText(IO.Path.Combine(folder, "a.txt"), "1")
        Pump(5000, Function() Seen() <> "")
        IO.File.Delete(IO.Path.Combine(folder, "a.txt"))
        Pump(5000, Function() Seen().Contains("删除"))
        Assert.Equal("a.txt;删除a.txt;", Seen())
    End Sub
#End Region

#Region "3. report building"

    ''' <summary>
    ''' A template grouped by 网点 built (XLS.Book.Build) runs the project's BeforeBuild, the sheet's
    ''' page header and footer, a group footer after each group's rows and AfterBuild.
    ''' </summary>
    <Fact>
    Public Sub ReportBuildRaisesPageGroupAndBuildEvents()
        WriteCode(SharedCode, "BeforeBuild", "Seen = ""开始;""", "BuildPageHeader", "Seen &= ""页首;""",
                  "BuildGroupFooter", "Seen &= e.ColumnName & e.GroupRows(0)(""网点"") & e.GroupRows.Count & ""/"" & e.TotalRows.Count & "";""",
                  "BuildPageFooter", "Seen &= ""页尾"" & e.PageRows.Count & "";""", "AfterBuild", "Seen &= ""结束"" & e.Book.Sheets(0)(1, 1).Text")
        Dim template As String = IO.Path.Combine(IO.Path.GetDirectoryName(_file), "模板.xlsx")
        Dim b As New XLS.Book()
        b.Sheets(0)(1, 0).Value = "<维修工单,网点>" : b.Sheets(0)(1, 1).Value = "网点：[网点]"
        b.Sheets(0)(2, 0).Value = "<维修工单>" : b.Sheets(0)(2, 1).Value = "[工单编号]"
        b.Save(template)
        Call New XLS.Book(template).Build()
        Assert.Equal("开始;页首;网点张江网点1/1;网点徐汇网点1/2;网点张江网点1/3;页尾3;结束网点：张江网点", Seen())
        Assert.Equal("", Errors)
    End Sub

#End Region

#Region "4. events of designed forms and controls"

    ''' <summary>
    ''' 主窗体设计: a new form's timer (TimerEnabled, TimerInterval) and TimerTick, a TextBox's KeyPress
    ''' (the key typed instead) and Validating (Cancel keeps the focus), written on the 事件 page and
    ''' saved, run on the run-time form.
    ''' </summary>
    <Fact>
    Public Sub FormTimerAndControlKeyEventsWrittenInTheDesignerRun()
        CommandMenuTests.ClickEntry(_form, "项目", "主窗体设计")
        Dim d As frmMdi = Application.OpenForms.OfType(Of frmMdi)().Last()
        d.objList.SelectedItem = "(新建窗体)"
        Application.DoEvents()
        ' A click on the form's empty surface shows the form's sheet.
        JobFormTests.Raise(d.ActiveMdiChild, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        JobFormTests.Raise(d.ActiveMdiChild, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Dim sheet As FormProperty = Assert.IsType(Of FormProperty)(d.ControlEventGrid.SelectedObject)
        sheet.TimerEnabled = True
        sheet.TimerInterval = 100
        EventCodeTests.ChooseEvent(d.ControlEventGrid, "TimerTick")
        d.txtEventCode.Text = "RibbonMenu.StatusBar.Message1 = ""计时"""
        GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d.ControlTree, {New TreeNodeMouseClickEventArgs(d.ControlTree.Nodes("TextBox"), MouseButtons.Left, 2, 0, 0)})
        Application.DoEvents()
        EventCodeTests.ChooseEvent(d.ControlEventGrid, "KeyPress")
        d.txtEventCode.Text = "e.KeyChar = ""X"""
        EventCodeTests.ChooseEvent(d.ControlEventGrid, "Validating")
        d.txtEventCode.Text = "e.Cancel = e.Sender.Text = ""X"""
        d.C1ToolBar1.Items("CommandSave").PerformClick()
        d.Close()
        Assert.Equal("True|100", Scalar("SELECT Config FROM SysProject WHERE Name LIKE 'FormTimer.%'"))
        Dim f As WinForm.Form = GlobalProperties.Forms("窗体1")
        f.Show()
        Application.DoEvents()
        Dim box As Control = DirectCast(f.Controls("TextBox1"), WinForm.Control).BaseControl
        Dim press As New KeyPressEventArgs("a"c)
        JobFormTests.Raise(box, "OnKeyPress", press)
        Assert.Equal("X"c, press.KeyChar)
        box.Text = "X"
        Dim validating As New ComponentModel.CancelEventArgs
        JobFormTests.Raise(box, "OnValidating", validating)
        Assert.True(validating.Cancel)
        Pump(3000, Function() RibbonMenu.StatusBar.Message1 = "计时")
        Assert.Equal("计时", RibbonMenu.StatusBar.Message1)
        f.Close()
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 选择配件's tree: its BeforeSelectNode (Cancel keeps the node selected) and AfterSelectNode, kept
    ''' as the designer keeps a control's event code, run when a node is selected on the run-time form.
    ''' </summary>
    <Fact>
    Public Sub TreeNodeEventsRunOnTheRunTimeForm()
        WriteCode(SharedCode)
        SaveConfigValue(ProjectCode.ObjectEventPrefix & "BeforeSelectNode_cdf1d35c", "e.Cancel = Seen <> """"")
        SaveConfigValue(ProjectCode.ObjectEventPrefix & "AfterSelectNode_cdf1d35c", "Seen &= e.Node.Text & "";""")
        Reopen()
        Dim f As WinForm.Form = GlobalProperties.Forms("选择配件")
        f.Show()
        Application.DoEvents()
        Dim tree As TreeView = DirectCast(DirectCast(f.Controls("TreeView1"), WinForm.Control).BaseControl, TreeView)
        tree.SelectedNode = tree.Nodes(0)
        tree.SelectedNode = tree.Nodes(1)
        Assert.Same(tree.Nodes(0), tree.SelectedNode)
        Assert.Equal(tree.Nodes(0).Text & ";", Seen())
        f.Close()
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' The work-order form's events kept as the designer keeps them: its picker's DropDownOpening
    ''' (Cancel keeps it closed), DropDownOpened and DropDownClosed, a bound box's DataFormat and
    ''' DataParse (the value shown and the value written), and a 全局事件 of the form run by a control.
    ''' </summary>
    <Fact>
    Public Sub DropDownBindingAndGlobalEventsRun()
        Dim rows As Data.DataTable = ProjectLoader.FormRows()
        Dim save = Sub(e As String, filter As String, code As String) SaveConfigValue(ProjectCode.ObjectEventPrefix & e & "_" & rows.Select(filter)(0)("Id").ToString(), code)
        Const Picker As String = "Type = 229 AND Name = '产品种类列表'", Box As String = "Form = '日常工作窗口' AND Name = 'TextBox18'"
        save("DropDownOpening", Picker, "e.Cancel = RibbonMenu.StatusBar.Message1 = """" : RibbonMenu.StatusBar.Message1 &= ""opening;""")
        save("DropDownOpened", Picker, "RibbonMenu.StatusBar.Message1 &= ""opened;""")
        save("DropDownClosed", Picker, "RibbonMenu.StatusBar.Message1 &= ""closed "" & e.Selected & "";""")
        save("DataFormat", Box, "e.Value = ""客户"" & e.Value")
        save("DataParse", Box, "e.Value = CStr(e.Value).Replace(""客户"", """")")
        save("DoubleClick", "Type = 229 AND Name = '日常工作窗口'", "RibbonMenu.StatusBar.Message1 &= ""double;""")
        Reopen()
        RibbonMenu.StatusBar.Message1 = ""
        GlobalProperties.Forms("日常工作窗口").Show()
        Application.DoEvents()
        Dim drop As WinForm.DropDownBox = FormTests.Ctl("日常工作窗口", "DropBox5")
        drop.BaseControl.OpenDropDown()
        Application.DoEvents()
        Assert.False(GlobalProperties.Forms("产品种类列表").Opened)
        drop.BaseControl.OpenDropDown()
        Application.DoEvents()
        drop.BaseControl.CloseDropDown()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        t.Position = 1
        Dim text As WinForm.TextBox = FormTests.Ctl("日常工作窗口", "TextBox18")
        Assert.Equal("客户" & t.Current("客户姓名"), text.Text)
        text.Value = "客户李四"
        Assert.Equal("李四", t.Current("客户姓名"))
        JobFormTests.Raise(text.BaseControl, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("opening;opening;opened;closed False;double;", RibbonMenu.StatusBar.Message1)
        GlobalProperties.Forms("日常工作窗口").Close()
        Assert.Equal("", Errors)
    End Sub

#End Region

#Region "5. device events reach the project's code"

    ''' <summary>
    ''' A timer's Tick_name written in the shared code and NetworkAvailabilityChanged written as event
    ''' code run as the parts' handlers do.
    ''' </summary>
    <Fact>
    Public Sub TimerAndNetworkEventsRunTheProjectsCode()
        WriteCode(SharedCode & vbLf & "Public Sub Tick_心跳(ByVal t As Evvivia.Timer)" & vbLf & "If Seen = """" Then Seen = t.Name & "";""" & vbLf & "End Sub",
                  "NetworkAvailabilityChanged", "Seen &= ""网络"" & e.IsAvailable & "";""")
        SaveConfigValue("Timer:心跳", "50|True|True")
        Reopen()
        Pump(3000, Function() Seen() <> "")
        Dim args = DirectCast(Activator.CreateInstance(GetType(Net.NetworkInformation.NetworkAvailabilityEventArgs), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {False}, Nothing), Net.NetworkInformation.NetworkAvailabilityEventArgs)
        Threading.Tasks.Task.Run(Sub() DeviceEvents.AvailabilityChanged(Nothing, args)).Wait()
        Pump(3000, Function() Seen().Contains("网络"))
        Assert.Equal("心跳;网络False;", Seen())
        Assert.Equal("", Errors)
    End Sub

#End Region

End Class
