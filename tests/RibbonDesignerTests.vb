Imports System.ComponentModel
Imports Evvivia

''' <summary>
''' Behind the key check: what the ribbon designer (RibbonItemsForm) sets for items of each kind and a
''' context menu (captions, icons, 可用/可见, event code) is saved, shown after a reopen and run.
''' </summary>
Public Class RibbonDesignerTests
    Inherits JobTests

    ''' <summary>
    ''' Points the shared _mainForm at this test's main window; Dispose sets it back to Nothing
    ''' before the base class disposes, so it never refers to a closed window.
    ''' </summary>
    Public Sub New()
        _mainForm = _form
    End Sub

    ''' <summary>
    ''' _mainForm is cleared first and MyBase.Dispose runs last.
    ''' </summary>
    Public Overrides Sub Dispose()
        _mainForm = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>Sets the selected item's caption (标题) as its property page does.</summary>
    Friend Shared Sub SetCaption(ByVal d As RibbonItemsForm, ByVal text As String)
        ' The property is found by its shown name 标题, not its code name, and is set through
        ' TypeDescriptor as the property grid sets it; First throws if the selected object has no
        ' such property.
        TypeDescriptor.GetProperties(d.PropertyGrid1.SelectedObject).Cast(Of PropertyDescriptor)().First(Function(p) p.DisplayName = "标题").SetValue(d.PropertyGrid1.SelectedObject, text)
    End Sub

    ''' <summary>
    ''' Clicking the entry named by kind adds the item under the selected row; SetCaption then
    ''' writes to the grid's selected object, so this relies on the click leaving the new item
    ''' selected.
    ''' </summary>
    Private Shared Sub Add(ByVal d As RibbonItemsForm, ByVal kind As String, ByVal text As String)
        d.ContextMenuStrip1.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = kind).PerformClick()
        SetCaption(d, text)
    End Sub

    ''' <summary>
    ''' A row matches when its trimmed text starts with the caption plus a space, so "更多" does not
    ''' match "更多操作 …"; with no match, FindIndex gives -1 and no row stays selected.
    ''' </summary>
    Friend Shared Sub SelectRow(ByVal d As RibbonItemsForm, ByVal text As String)
        d.ItemList.SelectedIndex = d.ItemList.Items.Cast(Of Object)().ToList().FindIndex(Function(i) i.ToString().Trim().StartsWith(text & " "))
    End Sub

    ''' <summary>
    ''' Captions of the menu button, the window, paper and table-view lists, the numeric box, date
    ''' picker and combo box (their Label), a context menu and its command, and the icons of the menu
    ''' button and the command: shown as 可用/可见, saved, on the ribbon and in the designer after a reopen.
    ''' </summary>
    <Fact>
    Public Sub CaptionsIconsAndStatesAreSavedAndShownAfterReopen()
        ' A 32×32 red PNG in the temp folder; its path is what the designer takes as LargeImage
        ' and Image, and the path is read back unchanged after the reopen.
        Dim icon As String = IO.Path.Combine(IO.Path.GetTempPath(), "ribbon-icon-36.png")
        Using b As New Bitmap(32, 32), g As Graphics = Graphics.FromImage(b)
            g.Clear(Color.Red)
            b.Save(icon, Imaging.ImageFormat.Png)
        End Using
        ' Pairs of the designer's context-menu entry for a kind and the caption given to the new
        ' item.
        Dim captions = {("菜单按钮", "更多"), ("窗口列表", "窗口"), ("纸张列表", "纸张"), ("表视图列表", "表"), ("数值框", "数量"), ("日期选择器", "日期"), ("组合框", "型号")}
        ' The designer edits a copy of the ribbon rows; only btnOK writes them back, and Using
        ' disposes the form afterwards.
        Using d As New RibbonItemsForm(False) With {.DataTable = ProjectLoader.RibbonRows.Copy()}
            d.Show()
            For Each at As Integer In {0, 1}   ' the tab and group 工单
                d.ItemList.SelectedIndex = at
                Assert.True(CallByName(d.PropertyGrid1.SelectedObject, "Enabled", CallType.Get) AndAlso CallByName(d.PropertyGrid1.SelectedObject, "Visible", CallType.Get))
            Next
            ' Row 1 is reselected before each Add, so every item goes under the group 工单 rather
            ' than under the item added just before.
            For Each c In captions
                d.ItemList.SelectedIndex = 1
                Add(d, c.Item1, c.Item2)
                Assert.True(CallByName(d.PropertyGrid1.SelectedObject, "Enabled", CallType.Get) AndAlso CallByName(d.PropertyGrid1.SelectedObject, "Visible", CallType.Get))
            Next
            SelectRow(d, "菜单按钮")   ' its caption shows in the list at 确定
            CallByName(d.PropertyGrid1.SelectedObject, "LargeImage", CallType.Let, icon)
            ' The context menu is left selected by Add, so the command that follows is added
            ' inside it.
            Add(d, "快捷菜单", "表格菜单")
            Add(d, "菜单命令", "标记")
            CallByName(d.PropertyGrid1.SelectedObject, "Image", CallType.Let, icon)
            d.btnOK.PerformClick()
        End Using
        ' Close and open again so the ribbon is built from what was saved, not from the designer's
        ' copy.
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Application.DoEvents()
        Dim items As C1.Win.C1Ribbon.RibbonItemCollection = _form.RibbonMenuStrip1.Tabs.First(Function(t) t.Text = "工单").Groups("Group1").Items
        ' Labelled boxes carry the caption in Label and the lists in Text; If falls back to Text
        ' only when Label is Nothing.
        Assert.Equal({"更多", "窗口", "纸张", "表", "数量", "日期", "型号"}, {"MenuButton1", "WindowList1", "PaperList1", "TableViewList1", "NumericBox1", "DatePicker1", "ComboBox1"}.Select(Function(n) If(items(n).Label, items(n).Text)))
        Assert.NotNull(items("MenuButton1").LargeImage)
        ' Each of the three box captions must appear as a ToolStripLabel somewhere on the shown
        ' ribbon strips; other labels may exist too.
        Assert.Subset(ProjectTests.AllControls(_form).OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.OfType(Of ToolStripLabel)()).Select(Function(l) l.Text).ToHashSet(), New HashSet(Of String) From {"数量", "日期", "型号"})
        ' Single also checks the saved context menu holds exactly one command link.
        Dim command As C1.Win.C1Command.C1Command = C1ContextMenus("ContextMenu1").CommandLinks.Single().Command
        Assert.Equal(("表格菜单", "标记"), (C1ContextMenus("ContextMenu1").Text, command.Text))
        Assert.NotNull(command.Image)
        Using d As New RibbonItemsForm(False) With {.DataTable = ProjectLoader.RibbonRows.Copy()}
            d.Show()
            ' After the reopen the list shows the saved caption, so the menu button is now found
            ' by "更多".
            SelectRow(d, "更多")
            Assert.Equal(("更多", icon), (CStr(CallByName(d.PropertyGrid1.SelectedObject, "Text", CallType.Get)), CStr(CallByName(d.PropertyGrid1.SelectedObject, "LargeImage", CallType.Get))))
            SelectRow(d, "数量")
            Assert.Equal("数量", CallByName(d.PropertyGrid1.SelectedObject, "Label", CallType.Get))
            d.btnClose.PerformClick()
        End Using
        ' Errors is passed as the message, so a failure shows what was reported.
        Assert.True(Errors = "", Errors)
    End Sub

    ''' <summary>
    ''' The changes of a check box, toggle button, text box, numeric box and date picker run the
    ''' ribbon part's handlers with their own args; a combo box's choice runs the SelectedIndexChanged
    ''' code and a context-menu command the Click code written on the designer's 事件 page; a context
    ''' menu's opening runs the part's Popup, its submenu's the Popup code of the designer.
    ''' </summary>
    <Fact>
    Public Sub ItemEventsRunThePartsHandlersAndTheDesignersCodeWithTheirArgs()
        ' Rows under the group g0000004: a combo box with two entries, a text box, check box,
        ' toggle button, numeric box and date picker, and a context menu (empty parent) with a
        ' command and a submenu holding one more command. The Ids match the suffixes of the
        ' UserCode handlers below, e.g. rk000001 and CheckedChanged_rk000001.
        Scalar("INSERT INTO SysRibbon VALUES ('rc000001', 'g0000004', 13, 'Combo1', '型号', 10), ('rc000002', 'rc000001', 10, 'A', '甲', 1), ('rc000003', 'rc000001', 10, 'B', '乙', 2)," &
                " ('rt000001', 'g0000004', 14, 'Text1', '备注', 11), ('rk000001', 'g0000004', 11, 'Check1', '勾选', 12), ('rg000001', 'g0000004', 20, 'Toggle1', '切换', 13)," &
                " ('rn000001', 'g0000004', 28, 'Num1', '数量', 14), ('rd000001', 'g0000004', 27, 'Date1', '日期', 15), ('cm000001', '', 128, '表格菜单', '表格菜单', 1), ('cc000002', 'cm000001', 129, 'Note', '记下', 1)," &
                " ('cs000001', 'cm000001', 130, 'More', '更多操作', 2), ('cc000003', 'cs000001', 129, 'Sub', '子项', 1)")
        ' Both settings name 'Tests'; the reopen reads them, and the RibbonSeen assertions depend
        ' on the UserCode handlers below being reached.
        Scalar("UPDATE SysTable SET Assembly = 'Tests' WHERE Name = '维修工单'")
        Scalar("UPDATE SysProject SET Config = 'Tests' WHERE Name = 'RibbonAssembly'")
        ' The reopen is needed so the inserted rows and settings are loaded before the designer
        ' copies RibbonRows.
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Using d As New RibbonItemsForm(False) With {.DataTable = ProjectLoader.RibbonRows.Copy()}
            d.Show()
            SelectRow(d, "型号")
            ' ChooseEvent picks the event on the 事件 page; the text put in txtCode is then kept as
            ' that event's code.
            EventCodeTests.ChooseEvent(d.PropertyGrid2, "SelectedIndexChanged")
            d.txtCode.Text = "RibbonMenu.StatusBar.Message1 = e.ComboBox.Label & "":"" & e.ComboBox.Text"
            SelectRow(d, "记下")
            EventCodeTests.ChooseEvent(d.PropertyGrid2, "Click")
            d.txtCode.Text = "RibbonMenu.StatusBar.Message2 = e.Command.Text"
            SelectRow(d, "更多操作")
            EventCodeTests.ChooseEvent(d.PropertyGrid2, "Popup")
            d.txtCode.Text = "RibbonMenu.StatusBar.Message3 = e.CommandMenu.Text"
            d.btnOK.PerformClick()
        End Using
        Application.DoEvents()
        Dim shown As List(Of ToolStripItem) = ProjectTests.AllControls(_form).OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)()).ToList()
        ' Emptied here so only the changes made below count; Superset later still allows extra
        ' entries.
        UserCode.RibbonSeen.Clear()
        ' The only ToolStripComboBox is 型号; index 1 is 乙, giving "型号:乙".
        shown.OfType(Of ToolStripComboBox)().Single().SelectedIndex = 1
        shown.First(Function(i) i.Text = "勾选").PerformClick()
        shown.First(Function(i) i.Text = "切换").PerformClick()
        shown.OfType(Of ToolStripTextBox)().Single().Text = "急件"
        DirectCast(shown.OfType(Of ToolStripControlHost)().Select(Function(h) h.Control).OfType(Of NumericUpDown)().Single(), NumericUpDown).Value = 5
        Dim picker As DateTimePicker = shown.OfType(Of ToolStripControlHost)().Select(Function(h) h.Control).OfType(Of DateTimePicker)().Single()
        ' The picker is checked before its value is set; the handler formats 1/2/2026 as
        ' 2026-01-02.
        picker.Checked = True
        picker.Value = #1/2/2026#
        Assert.Equal("型号:乙", RibbonMenu.StatusBar.Message1)
        Assert.Superset(New HashSet(Of String) From {"勾选 True", "切换 True", "备注 急件", "数量 5", "日期 2026-01-02"}, UserCode.RibbonSeen.ToHashSet())
        Dim grid As DataGridView = GlobalProperties.Tables("维修工单").Grid
        ' Opening the grid's menu runs Popup_cm000001, which adds "弹出 表格菜单".
        grid.ContextMenuStrip.Show(grid, New Point(60, 40))
        Application.DoEvents()
        ' Dropping the submenu runs the designer's Popup code, so Message3 becomes 更多操作.
        DirectCast(grid.ContextMenuStrip.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "更多操作"), ToolStripMenuItem).ShowDropDown()
        grid.ContextMenuStrip.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "记下").PerformClick()
        grid.ContextMenuStrip.Close()
        Assert.Equal(("记下", "更多操作"), (RibbonMenu.StatusBar.Message2, RibbonMenu.StatusBar.Message3))
        Assert.Contains("弹出 表格菜单", UserCode.RibbonSeen)
        Assert.True(Errors = "", Errors)
    End Sub

    ''' <summary>
    ''' A font combo box's choice and closed list, the lists of a combo box, menu button and split
    ''' button dropping down, a tab left and selected and the mouse entering a group run the code
    ''' written on the designer's 事件 page with their own args.
    ''' </summary>
    <Fact>
    Public Sub FontChoiceDropDownTabSelectionAndGroupEnteringRunTheDesignersCode()
        ' The font box gets the system fonts while the combo 型号 has one entry, which is how the
        ' boxes are told apart below (Items.Count > 1 against = 1).
        Scalar("INSERT INTO SysRibbon VALUES ('rf000001', 'g0000004', 15, 'Font1', '字体', 10), ('rc000001', 'g0000004', 13, 'Combo1', '型号', 11), ('rc000002', 'rc000001', 10, 'A', '甲', 1)," &
               " ('rm000001', 'g0000004', 17, 'Menu1', '菜单一', 12), ('rm000002', 'rm000001', 10, 'M', '子一', 1), ('rs000001', 'g0000004', 19, 'Split1', '拆分一', 13)")
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        ' The tab's caption is looked up through the group's Parent row, because the SelectTab and
        ' DeselectTab code is set on that tab's row.
        Dim group As System.Data.DataRow = ProjectLoader.RibbonRows.Select("Id = 'g0000004'")(0), tab As String = ProjectLoader.RibbonRows.Select("Id = '" & group("Parent").ToString() & "'")(0)("Text").ToString()
        Dim groupText As String = group("Text").ToString(), groupName As String = group("Name").ToString()
        Using d As New RibbonItemsForm(False) With {.DataTable = ProjectLoader.RibbonRows.Copy()}
            d.Show()
            ' Each triple is the row's caption, the event chosen on the 事件 page and the code for
            ' it.
            For Each c In {({"字体", "SelectedIndexChanged", "RibbonMenu.StatusBar.Message1 = e.FontComboBox.Label & "":"" & e.FontComboBox.Text"}),
                           ({"字体", "DropDownClosed", "RibbonMenu.StatusBar.Message2 &= e.FontComboBox.Label & "";"""}), ({"型号", "DropDown", "RibbonMenu.StatusBar.Message2 &= ""下拉 "" & e.ComboBox.Label"}),
                           ({"菜单一", "DropDown", "RibbonMenu.StatusBar.Message2 &= "";"" & e.MenuButton.Text"}), ({"拆分一", "DropDown", "RibbonMenu.StatusBar.Message2 &= "";"" & e.SplitButton.Text"}), ({groupText, "MouseEnter", "RibbonMenu.StatusBar.Message3 &= ""进入 "" & e.Group.Name"}),
                           ({tab, "SelectTab", "RibbonMenu.StatusBar.Message3 &= If(e.Tab Is Nothing, """", ""选择;"")"}), ({tab, "DeselectTab", "RibbonMenu.StatusBar.Message3 &= ""离开;"""})}
                SelectRow(d, c(0))
                EventCodeTests.ChooseEvent(d.PropertyGrid2, c(1))
                d.txtCode.Text = c(2)
            Next
            d.btnOK.PerformClick()
        End Using
        Application.DoEvents()
        ' Reset after 确定, so Message2 holds only what the drop-downs below append.
        RibbonMenu.StatusBar.Message2 = ""
        Dim boxes As List(Of ToolStripComboBox) = ProjectTests.AllControls(_form).OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.OfType(Of ToolStripComboBox)()).ToList()
        Dim font As ToolStripComboBox = boxes.First(Function(b) b.Items.Count > 1)
        font.SelectedIndex = 0
        For Each box As ToolStripComboBox In {font, boxes.First(Function(b) b.Items.Count = 1)}
            ' For the font box only the closing appends ("字体;"); for 型号 only the opening does ("下拉
            ' 型号"), giving 字体;下拉 型号.
            box.ComboBox.DroppedDown = True
            box.ComboBox.DroppedDown = False
        Next
        ' Each show appends ";菜单一" or ";拆分一" in the order the items are found on the strips.
        For Each b As ToolStripDropDownItem In ProjectTests.AllControls(_form).OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.OfType(Of ToolStripDropDownItem)()).Where(Function(i) i.Text = "菜单一" OrElse i.Text = "拆分一").ToList()
            b.ShowDropDown()
            b.HideDropDown()
        Next
        RibbonMenu.StatusBar.Message3 = ""
        ' Switching to RibbonTab1 runs the tab's DeselectTab code and the click on its button then
        ' runs SelectTab; the expected 离开;选择; holds that order.
        _form.RibbonMenuStrip1.SelectedTab = _form.RibbonTab1
        ProjectTests.AllControls(_form.RibbonMenuStrip1).OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.OfType(Of ToolStripButton)()).First(Function(b) b.Text = tab).PerformClick()
        ' The group's panel is the parent of its caption label; entering it runs the MouseEnter
        ' code, which writes e.Group.Name, so the expected text uses groupName, not groupText.
        Dim panel As Control = ProjectTests.AllControls(_form.RibbonMenuStrip1).OfType(Of Label)().First(Function(l) l.Text = groupText).Parent
        JobFormTests.Raise(panel, "OnMouseEnter", EventArgs.Empty)
        Assert.Equal(("字体:" & font.Text, "字体;下拉 型号;菜单一;拆分一", "离开;选择;进入 " & groupName), (RibbonMenu.StatusBar.Message1, RibbonMenu.StatusBar.Message2, RibbonMenu.StatusBar.Message3))
        Assert.True(Errors = "", Errors)
    End Sub
End Class

Namespace Global
    ''' <summary>
    ''' The ribbon part's handlers of RibbonDesignerTests' items: each notes the item's caption and value.
    ''' </summary>
    Partial Public Module UserCode
        ''' <summary>
        ''' Shared by all handlers of this module and never cleared here; the test empties it before
        ''' it acts.
        ''' </summary>
        Friend ReadOnly RibbonSeen As New List(Of String)

        ''' <summary>
        ''' Handlers are named event_Id; each adds the caption, a space and the new value, e.g. "勾选
        ''' True".
        ''' </summary>
        Public Sub CheckedChanged_rk000001(ByVal e As Evvivia.RibbonCheckBoxEventArgs)
            RibbonSeen.Add(e.CheckBox.Text & " " & e.CheckBox.Checked)
        End Sub

        Public Sub PressedChanged_rg000001(ByVal e As Evvivia.RibbonToggleButtonEventArgs)
            RibbonSeen.Add(e.ToggleButton.Text & " " & e.ToggleButton.Pressed)
        End Sub

        Public Sub TextChanged_rt000001(ByVal e As Evvivia.RibbonTextBoxEventArgs)
            RibbonSeen.Add(e.TextBox.Label & " " & e.TextBox.Text)
        End Sub

        ''' <summary>
        ''' Setting the numeric box to 5 gives "数量 5".
        ''' </summary>
        Public Sub ValueChanged_rn000001(ByVal e As Evvivia.RibbonNumericBoxEventArgs)
            RibbonSeen.Add(e.NumericBox.Label & " " & e.NumericBox.value)
        End Sub

        ''' <summary>
        ''' Uses the menu's Name, so the entry is "弹出 表格菜单".
        ''' </summary>
        Public Sub Popup_cm000001(ByVal e As Evvivia.ContextMenuEventArgs)
            RibbonSeen.Add("弹出 " & e.ContextMenu.Name)
        End Sub

        Public Sub ValueChanged_rd000001(ByVal e As Evvivia.RibbonDatePickerEventArgs)
            ' The date is formatted yyyy-MM-dd, so a value of 1/2/2026 is recorded as "日期
            ' 2026-01-02".
            RibbonSeen.Add(e.DatePicker.Label & " " & Format(e.DatePicker.value, "yyyy-MM-dd"))
        End Sub
    End Module
End Namespace
