' Builds the main ribbon window. The constructor turns the tab|group|entry|command strings into
' ribbon tabs, groups and buttons, each bound by reflection to a parameterless shared method of a
' Syscmd class. It also fills the application menu with project commands and recently opened
' files. Each button is made by CommandButton, and the reflection overload unwraps and shows
' errors a command throws. ApplyDevelopLock hides the generated tabs from non-developers when the
' project asks for it, while AddChildTable and MainPages_SelectedIndexChanged manage a bottom dock
' area showing only the selected main page's child tables.
Option Compare Text
Imports C1.Win.C1Ribbon
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Partial Friend Class frmMain
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    Friend _activeControl As Control
    Friend _isReady As Boolean
    Friend _dataTable As DataTable
    Friend _selectedIndex As Integer
    Friend _leftDockArea As C1CommandDock
    Friend TopDockArea As C1CommandDock
    ''' <summary>
    ''' Created with BottomDockTab on the first AddChildTable call. It is visible only while the
    ''' selected main page has child tables.
    ''' </summary>
    Friend _bottomDockArea As C1CommandDock
    ''' <summary>
    ''' Stays Nothing until a child table is added, and the selection handler returns early until
    ''' then.
    ''' </summary>
    Friend WithEvents BottomDockTab As C1.Win.C1Command.C1DockingTab
    Friend WithEvents LeftDockTab As C1.Win.C1Command.C1DockingTab
    Friend WithEvents TopDockTab As C1.Win.C1Command.C1DockingTab
    Friend FirstTime As DateTime

    Private _state As Integer
    Private _rowCount As Long
    Private _busy As Boolean
    Friend ToolTip2 As System.Windows.Forms.ToolTip
    Private WithEvents US As VisualStyleClass
    ''' <summary>
    ''' The ribbon and the status bar as GlobalProperties hands them to user code.
    ''' </summary>
    Friend RibbonMenuStrip1 As RibbonMenuStrip
    Friend StatusMenuStrip1 As New RibbonMenu.StatusBar

    ''' <summary>
    ''' The development tabs, one for each Syscmd module, the commands in the module's order:
    ''' "tab|group|entry|Module.Command". Each entry runs its command on the current table.
    ''' </summary>
    Private Shared ReadOnly DevelopEntries As String() = {
        "数据表|数据表|新建数据表|Table.AddDataTable", "数据表|数据表|修改表结构|Table.ModiStructure",
        "数据表|外部数据|数据源|Table.DataSources",
        "数据表|外部数据|新建外部表|Table.AddOuterTable", "数据表|外部数据|修改外部表设置|Table.ModifyOuterTableSetting",
        "数据表|外部数据|新建外部查询|Table.AddOuterQuery", "数据表|外部数据|修改外部查询设置|Table.ModifyOuterQuerySetting",
        "数据表|内部查询|新建内部查询|Table.AddInnerQuery", "数据表|内部查询|修改内部查询|Table.ModifyInnerQuery",
        "数据表|管理|删除数据表|Table.Delete", "数据表|管理|表间关系|Table.ModifyDataRelation", "数据表|管理|获取全部值|Table.GetAllValue",
        "数据表|管理|状态查看器|Table.StatusViewer", "数据表|管理|刷新|Table.Refresh", "数据表|管理|设置函数字段|Table.SetFunctionColumn", "数据表|管理|表属性|Table.TableProperty",
        "数据表|管理|加载树|Table.SetLoadTree",
        "数据表|统计|分组统计|Table.GroupTable", "数据表|统计|交叉统计|Table.CrossTable", "数据表|统计|图表|Table.Chart", "数据表|导航|导航树|Table.FilterTree", "数据表|停靠|停靠|Table.DockSetting",
        "数据表|导入导出|导入数据库|Table.ImportDatabase", "数据表|导入导出|导入文件|Table.ImportFile", "数据表|导入导出|导入到当前表|Table.ImportIntoTable",
        "数据表|导入导出|导出到新表|Table.ExportTable", "数据表|导入导出|导出Excel|Table.ExportExcel", "数据表|导入导出|导出文本|Table.ExportText", "数据表|导入导出|合并|Table.MergeData",
        "数据表|打印/报表|打印预览|Table.PrintPreview", "数据表|打印/报表|打印|Table.Print", "数据表|打印/报表|页面设置|Table.PageSetting",
        "数据表|打印/报表|RTF模板|Table.RtfTemplate", "数据表|打印/报表|模板报表|Table.ExcelReport",
        "列|数据列|插入数据列|Column.InsertDataColumn", "列|数据列|追加数据列|Column.AddDataColumn",
        "列|表达式列|插入表达式列|Column.InsertExpressionColumn", "列|表达式列|追加表达式列|Column.AddExpressionColumn", "列|表达式列|取值代码|Column.EditGetValueCode",
        "列|修改|删除列|Column.Delete", "列|修改|更改类型|Column.ChangeType", "列|修改|修改列|Column.Modify", "列|修改|重命名|Column.Rename",
        "列|修改|列属性|Column.ModifyProperty", "列|修改|获取全部值|Column.GetAllValue", "列|位置|列左移|Column.MoveLeft", "列|位置|列右移|Column.MoveRight",
        "列|格式|列宽|Column.ColumnWidth", "列|格式|隐藏列|Column.HideColumns", "列|格式|冻结列|Column.Freeze", "列|格式|合并|Column.Merge", "列|格式|分类汇总|Column.Subtotal",
        "列|视图|保存视图|Column.SaveView", "列|视图|视图|Column.Views", "列|锁定|锁定列|Column.Lock",
        "行|行|增加行|Row.AddNew", "行|行|刷新行|Row.Refresh", "行|行|删除行|Row.Delete", "行|显示|只显示选定行|Row.HideUnSelectedRows", "行|显示|显示隐藏行|Row.ShowHideRows", "行|显示|记录窗口|Row.RecordView",
        "行|位置|上移|Row.MoveUp", "行|位置|下移|Row.MoveDown", "行|格式|行高|Row.RowHeight", "行|锁定|锁定行|Row.Lock",
        "筛选|文本|开头是|Filter.StartsWith", "筛选|文本|开头不是|Filter.NotStartsWith", "筛选|文本|结尾是|Filter.EndsWith", "筛选|文本|结尾不是|Filter.NotEndsWith",
        "筛选|文本|包含|Filter.Contains", "筛选|文本|不包含|Filter.NotContains", "筛选|文本|类似|Filter.Like",
        "筛选|重复值|隐藏重复值|Filter.HideSameValues", "筛选|重复值|显示重复值|Filter.ShowRedundantValues", "筛选|空值|为空|Filter.Null", "筛选|空值|非空|Filter.NotNull",
        "筛选|日期|当天|Filter.DateEquals", "筛选|日期|非当天|Filter.DateNotEquals", "筛选|日期|早于|Filter.Before", "筛选|日期|不早于|Filter.NotBefore",
        "筛选|日期|晚于|Filter.After", "筛选|日期|不晚于|Filter.NotAfter", "筛选|数值|等于|Filter.NumberEquals", "筛选|数值|不等于|Filter.NumberNotEquals",
        "筛选|数值|大于|Filter.Greater", "筛选|数值|不大于|Filter.NotGreater", "筛选|数值|小于|Filter.Less", "筛选|数值|不小于|Filter.NotLess",
        "筛选|区间|日期介于|Filter.DateBetween", "筛选|区间|日期不介于|Filter.DateNotBetween", "筛选|区间|介于|Filter.NumberBetween", "筛选|区间|不介于|Filter.NumberNotBetween",
        "筛选|高级|选择值|Filter.SelectValues", "筛选|高级|勾选值|Filter.CheckValues", "筛选|高级|高级筛选|Filter.Advanced", "筛选|高级|取消筛选|Filter.ShowAll",
        "排序|排序|升序|Sort.Ascending",
        "编辑|附件|插入附件|Edit.InsertFile", "编辑|附件|FTP管理|Edit.FTPManager", "编辑|附件|插入远程文件|Edit.InsertFtpFile", "编辑|撤销|撤销|Edit.Undo", "编辑|撤销|重做|Edit.Redo", "编辑|锁定|锁定表|Edit.LockTable",
        "编辑|查找|查找替换|Edit.FindReplace",
        "项目|代码|VB代码|Project.VBCode", "项目|代码|引用|Project.Refrence", "项目|代码|命令窗口|Project.CommandWindow", "项目|代码|变量|Project.Variable",
        "项目|设计|主窗体设计|Project.MainFormDesigner", "项目|设计|功能区设计|Project.Redirect", "项目|设计|二维码|Project.QRCode",
        "项目|设备|加密锁|Project.SetUKey", "项目|设备|端口|Project.SetPortWatcher", "项目|设备|短信|Project.SetSMSWatcher", "项目|设备|条码|Project.BarCodeGenerator",
        "项目|设备|指纹|Project.FingerEnroll", "项目|设备|摄像头|Project.CameraSnapshot", "项目|更新|检查更新|Project.UpdateEvviVia",
        "项目|用户|增加用户|Project.AddUser", "项目|用户|修改用户|Project.EditUser", "项目|用户|删除用户|Project.DeleteUser", "项目|用户|用户来源|Project.UserTable"}

    ''' <summary>
    ''' The development tabs, before the project's own.
    ''' </summary>
    Friend ReadOnly DevelopTabs As New List(Of RibbonTab)

    ''' <summary>
    ''' Lays out the window, then gives the Syscmd commands their entries: the application menu's
    ''' project commands and the development tabs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Each entry splits into tab, group, button text and Module.Command. For example,
        ' "列|位置|列左移|Column.MoveLeft" gives tab 列, group 位置 and a button 列左移 bound to
        ' Syscmd.Column.MoveLeft.
        For Each entry As String() In DevelopEntries.Select(Function(e) e.Split("|"c))
            ' Tabs are matched by text, so entries sharing a tab text land on one tab even when
            ' they are not adjacent in the array.
            Dim tab As RibbonTab = DevelopTabs.FirstOrDefault(Function(t) t.Text = entry(0))
            If tab Is Nothing Then
                ' Names follow creation order: 数据表 becomes Develop0, 列 Develop1, 行 Develop2 and so
                ' on, and each tab is appended after the ribbon's existing tabs.
                tab = New RibbonTab With {.Name = "Develop" & DevelopTabs.Count, .Text = entry(0)}
                DevelopTabs.Add(tab)
                C1Ribbon1.Tabs.Add(tab)
            End If
            ' The group key is the tab name plus the group text, for example Develop1位置, so equal
            ' group texts on different tabs stay apart. A Nothing result from the lookup means the
            ' group is new.
            Dim group As RibbonGroup = tab.Groups(tab.Name & entry(1))
            If group Is Nothing Then
                group = New RibbonGroup With {.Name = tab.Name & entry(1), .Text = entry(1)}
                tab.Groups.Add(group)
            End If
            Dim command() As String = entry(3).Split("."c)
            ' GetType with True throws during construction if the Syscmd class does not exist.
            ' GetMethod with Type.EmptyTypes selects the command's parameterless overload.
            group.Items.Add(CommandButton(entry(2), GetType(frmMain).Assembly.GetType("Evvivia.Syscmd." & command(0), True).GetMethod(command(1), Type.EmptyTypes)))
        Next
        Dim menu As RibbonItemCollection = RibbonApplicationMenu1.LeftPaneItems
        menu.Add(CommandButton("新建项目", GetType(Syscmd.Project).GetMethod("Create")))
        menu.Add(CommandButton("打开项目", AddressOf OpenProjectFile))
        ' Text and method-name pairs for Syscmd.Project, added to the left pane in this order
        ' after 新建项目 and 打开项目.
        For Each entry As (Text As String, Command As String) In {("保存", "Save"), ("另存为", "SaveAs"), ("导出", "Export"), ("导出为Access", "ExportToAccess"), ("项目属性", "ModifyProperty"), ("刷新", "Refresh")}
            menu.Add(CommandButton(entry.Text, GetType(Syscmd.Project).GetMethod(entry.Command, Type.EmptyTypes)))
        Next
        menu.Add(CommandButton("关闭项目", Sub() CloseProject(Me)))
        RibbonApplicationMenu1.BottomPaneItems.Add(CommandButton("退出", AddressOf Close))
        ListRecentFiles()
    End Sub

    ''' <summary>
    ''' A button that runs the command; an error it gives is shown to the user.
    ''' </summary>
    Private Function CommandButton(ByVal text As String, ByVal command As Reflection.MethodInfo) As RibbonButton
        Return CommandButton(text, Sub()
                                       Try
                                           ' A null target means the method must be Shared. An
                                           ' exception thrown inside the command arrives wrapped
                                           ' in TargetInvocationException, so the inner exception
                                           ' is traced in full and its message is shown with the
                                           ' button text as the caption.
                                           command.Invoke(Nothing, Nothing)
                                       Catch ex As Reflection.TargetInvocationException
                                           Trace.TraceError(command.Name & ": " & ex.InnerException.ToString())
                                           MessageBox.Show(ex.InnerException.Message, text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                       End Try
                                   End Sub)
    End Function

    Private Function CommandButton(ByVal text As String, ByVal command As Action) As RibbonButton
        ' The button's Name equals its text, and the click handler ignores the sender and event
        ' arguments.
        Dim button As New RibbonButton With {.Name = text, .Text = text}
        AddHandler button.Click, Sub() command()
        Return button
    End Function

    ''' <summary>
    ''' The right pane of the application menu lists the last RecentFileCount projects opened, the
    ''' last first; a click opens one.
    ''' </summary>
    Friend Sub ListRecentFiles()
        ' Clearing first lets the pane be rebuilt after each open without duplicate entries.
        RibbonApplicationMenu1.RightPaneItems.Clear()
        LoadRecentFiles()
        ' Enumerable.Reverse yields the last-added files first without changing RecentFiles. With
        ' A, B, C, D and RecentFileCount 3, the pane shows D, C, B.
        For Each file As String In Enumerable.Reverse(RecentFiles).Take(RecentFileCount)
            ' Each lambda captures its own copy of the path.
            Dim f As String = file
            RibbonApplicationMenu1.RightPaneItems.Add(CommandButton(f, Sub() OpenProjectFile(f)))
        Next
    End Sub

    ''' <summary>
    ''' 打开项目: the project chosen in an open-file dialog opens in place of the current one.
    ''' </summary>
    Private Sub OpenProjectFile()
        Using dialog As New OpenFileDialog With {.Filter = "项目文件|*" & FileExtension}
            ' Cancelling leaves the current project open, because only the overload that takes a
            ' path closes it.
            If dialog.ShowDialog(Me) = DialogResult.OK Then OpenProjectFile(dialog.FileName)
        End Using
    End Sub

    Friend Sub OpenProjectFile(ByVal file As String)
        ' The current project closes before OpenWithLogin runs, whatever the login's outcome.
        CloseProject(Me)
        OpenWithLogin(Me, file)
    End Sub

    ''' <summary>
    ''' With the project's DisableDevelop on, the development tabs are hidden from a logged-in user
    ''' who is not a developer.
    ''' </summary>
    Friend Sub ApplyDevelopLock()
        ' Locked only when all three hold: DisableDevelop is on, a user is logged in, and that
        ' user is not a developer. With no user logged in, the tabs stay visible.
        Dim locked As Boolean = CurrentSettings.DisableDevelop AndAlso GlobalProperties.User IsNot Nothing AndAlso GlobalProperties.User.Type <> UserTypeEnum.Developer
        For Each tab As RibbonTab In DevelopTabs
            tab.Visible = Not locked
        Next
        ' If hiding took away the selected tab, selection moves to the first visible tab in ribbon
        ' order.
        If C1Ribbon1.SelectedTab IsNot Nothing AndAlso Not C1Ribbon1.SelectedTab.Visible Then C1Ribbon1.SelectedTab = C1Ribbon1.Tabs.FirstOrDefault(Function(t) t.Visible)
    End Sub

    ''' <summary>
    ''' Puts a child table ("Parent.Child") in a page of the bottom dock area, under the main pages.
    ''' </summary>
    Friend Sub AddChildTable(ByVal t As Table)
        ' The dock area and its docking tab are built on the first child table only, and later
        ' calls just add pages.
        If BottomDockTab Is Nothing Then
            BottomDockTab = New C1.Win.C1Command.C1DockingTab With {.Name = "BottomDockTab", .Dock = DockStyle.Fill}
            _bottomDockArea = New C1CommandDock With {.Name = "BottomDockArea", .Dock = DockStyle.Bottom, .Height = 200}
            _bottomDockArea.Controls.Add(BottomDockTab)
            Controls.Add(_bottomDockArea)
            ' Index 0 and then BringToFront leave MainPages ahead of the new area in z-order, so
            ' the bottom area is docked before MainPages.
            Controls.SetChildIndex(_bottomDockArea, 0)
            MainPages.BringToFront()
        End If
        BottomDockTab.TabPages.Add(New ChildTableTabPage(t))
        ' Running the selection handler at once hides the new page unless its parent is the
        ' selected main page.
        MainPages_SelectedIndexChanged(MainPages, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The bottom dock area shows the child tables of the selected main page's table, and only
    ''' while it has some.
    ''' </summary>
    Private Sub MainPages_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MainPages.SelectedIndexChanged
        If BottomDockTab Is Nothing Then Return
        ' With no main page selected, the name is empty and no child page matches it.
        Dim main As String = If(MainPages.SelectedTab Is Nothing, "", MainPages.SelectedTab.Name)
        ' A child page belongs to the selected main page when its table's parent name equals that
        ' page's Name.
        Dim shown As List(Of ChildTableTabPage) = BottomDockTab.TabPages.Cast(Of ChildTableTabPage)().Where(Function(p) p.Table._parent._name = main).ToList()
        For Each p As ChildTableTabPage In BottomDockTab.TabPages
            p.TabVisible = shown.Contains(p)
        Next
        ' The current child page stays selected if it is still shown; otherwise the first shown
        ' page is selected.
        If shown.Count > 0 AndAlso Not shown.Contains(BottomDockTab.SelectedTab) Then BottomDockTab.SelectedTab = shown(0)
        _bottomDockArea.Visible = shown.Count > 0
    End Sub

End Class
