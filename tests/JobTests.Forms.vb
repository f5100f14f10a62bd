Imports System.Reflection
Imports Evvivia

''' <summary>
''' Behind the key check: the jobs of the work-order entry form, the parts picker and the parts
''' master, run as a user runs them on a temp copy of the shipped project.
''' </summary>
Public Class JobFormTests
    Inherits JobTests

    ''' <summary>
    ''' Runs the action, answering each message box it shows with the button of that name (OK, Yes,
    ''' No) and running modal once while the action waits (for a modal form); the messages shown.
    ''' </summary>
    Friend Shared Function Answering(ByVal answer As DialogResult, ByVal action As Action, Optional ByVal modal As Action = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        ' Two timers: a timer's Tick does not run again while it runs, and modal shows message boxes.
        Dim boxes As New Timer With {.Interval = 100}, steps As New Timer With {.Interval = 300}
        Dim deadline As Date = Now.AddSeconds(20)
        AddHandler boxes.Tick, Sub()
                                   ' A window left waiting would hang the run: it is closed after a while.
                                   If Now > deadline Then Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList().ForEach(Sub(x) x.Close())
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm").ToList()
                                       shown.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                       f.Controls.OfType(Of Button)().First(Function(b) b.Text = answer.ToString()).PerformClick()
                                   Next
                               End Sub
        AddHandler steps.Tick, Sub()
                                   steps.Stop()
                                   modal()
                               End Sub
        boxes.Start()
        If modal IsNot Nothing Then steps.Start()
        Try
            action()
            Application.DoEvents()
        Finally
            boxes.Dispose()
            steps.Dispose()
        End Try
        Return shown
    End Function

    ''' <summary>Clicks the form's button as a user does, on its tab page.</summary>
    Friend Shared Sub Press(ByVal form As String, ByVal button As String)
        Dim b As System.Windows.Forms.Control = FormTests.Ctl(form, button).BaseControl
        Dim page = TryCast(b.Parent, C1.Win.C1Command.C1DockingTabPage)
        If page IsNot Nothing Then DirectCast(page.Parent, C1.Win.C1Command.C1DockingTab).SelectedTab = page
        Application.DoEvents()
        DirectCast(b, System.Windows.Forms.Button).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Raises a WinForms event (OnEnter, OnMouseEnter, OnDoubleClick, ...) of the control.</summary>
    Friend Shared Sub Raise(ByVal c As System.Windows.Forms.Control, ByVal onEvent As String, ByVal e As EventArgs)
        c.GetType().GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
        Application.DoEvents()
    End Sub

    Friend Shared Sub Show(ByVal form As String)
        GlobalProperties.Forms(form).Show()
        Application.DoEvents()
    End Sub

    ''' <summary>The nav bars check the required fields, move only a saved row; 保存 saves it.</summary>
    <Fact>
    Public Sub WorkOrderNavigationChecksRequiredFieldsAndMovesOnlyASavedRow()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Show("日常工作窗口")
        t.Position = 0
        t.Current("客户地址") = Nothing
        Assert.Equal({"请输入客户地址!"}, Answering(DialogResult.OK, Sub() Press("日常工作窗口", "Button下一条1")))
        t.Current("客户地址") = "浦东新区张江路1号"
        t.Current("客户需求") = "本售结工资"
        t.Current("销售人") = Nothing
        Assert.Equal({"请输入本售人员!"}, Answering(DialogResult.OK, Sub() Press("日常工作窗口", "Button末条2")))
        t.Current("销售人") = "周丽"
        Assert.Equal({"在未保存之前不允许此项操作!"}, Answering(DialogResult.OK, Sub() Press("日常工作窗口", "Button下一条3")))
        Assert.Equal(0, t.Position)
        Press("日常工作窗口", "Button保存")
        Assert.Equal("周丽", Scalar("SELECT 销售人 FROM 维修工单 WHERE _Identify = 1"))
        For Each move In {("Button下一条4", 1), ("Button末条3", 2), ("Button上一条2", 1), ("Button首条4", 0)}
            Assert.Equal(move.Item1, move.Item1 & String.Concat(Answering(DialogResult.OK, Sub() Press("日常工作窗口", move.Item1))))
            Assert.Equal(move.Item2, t.Position)
        Next
    End Sub

    ''' <summary>A value chosen in DropBox配件 writes TextBox1 to 实际配件收费 and saves the order.</summary>
    <Fact>
    Public Sub PartsBoxValueWritesTheChargeAndSaves()
        Show("日常工作窗口")
        GlobalProperties.Tables("维修工单").Position = 1
        FormTests.Ctl("日常工作窗口", "TextBox1").Value = "150"
        FormTests.Ctl("日常工作窗口", "DropBox配件").Value = "P001"
        Assert.Equal(150.0, CDbl(Scalar("SELECT 实际配件收费 FROM 维修工单 WHERE _Identify = 2")))
    End Sub

    ''' <summary>
    ''' 处理状态 locks DropBox8 and picks the lock image (关锁.ico/开锁.ico of the project, shown when
    ''' the page comes into view); entering DateTimePicker2 sets 预约时间.
    ''' </summary>
    <Fact>
    Public Sub StatusLocksTheStateBoxAndThePickerSetsTheAppointment()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Show("日常工作窗口")
        Dim box As WinForm.DropDownBox = FormTests.Ctl("日常工作窗口", "DropBox8")
        t.Position = 0
        Raise(box.BaseControl, "OnEnter", EventArgs.Empty)
        Assert.Equal(BooleanEnum.True, box.ReadOnly)
        Dim picture As WinForm.PictureBox = FormTests.Ctl("日常工作窗口", "PictureBox1")
        Dim pages As C1.Win.C1Command.C1DockingTab = FormTests.Ctl("日常工作窗口", "TabControl1").BaseControl
        pages.SelectedTabIndex = 1
        Application.DoEvents()
        Assert.Equal(Color.FromArgb(255, 200, 0, 0), DirectCast(picture.Image, Bitmap).GetPixel(8, 8))
        t.Position = 2
        Raise(box.BaseControl, "OnEnter", EventArgs.Empty)
        Assert.Equal(BooleanEnum.False, box.ReadOnly)
        pages.SelectedTabIndex = 0
        pages.SelectedTabIndex = 1
        Application.DoEvents()
        Assert.Equal(Color.FromArgb(255, 0, 160, 0), DirectCast(picture.Image, Bitmap).GetPixel(8, 8))
        Dim picker As Object = FormTests.Ctl("日常工作窗口", "DateTimePicker2")
        picker.Value = #12/20/2026 10:00:00 AM#
        Raise(picker.BaseControl, "OnMouseEnter", EventArgs.Empty)
        Assert.Equal(#12/20/2026 10:00:00 AM#, t.Current("预约时间"))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' A double click on 飞信通知 needs an engineer with a QQ number, then starts the tencent://
    ''' link; no program takes that link here, so Start fails (shown and traced) before SendKeys.
    ''' </summary>
    <Fact>
    Public Sub NoticeDoubleClickNeedsTheEngineersQQAndStartsTheChatLink()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Show("日常工作窗口")
        Dim notice As System.Windows.Forms.Control = FormTests.Ctl("日常工作窗口", "TextBox45").BaseControl
        t.Position = 2
        Assert.Equal({"请先添加工程师!"}, Answering(DialogResult.OK, Sub() Raise(notice, "OnDoubleClick", EventArgs.Empty)))
        t.Current("工程师") = "王工"
        Assert.Equal({"请先设置工程师的QQ号码!"}, Answering(DialogResult.OK, Sub() Raise(notice, "OnDoubleClick", EventArgs.Empty)))
        t.Current("工程师") = "李工"
        Assert.Equal({"Cannot find the specified file"}, Answering(DialogResult.OK, Sub() Raise(notice, "OnDoubleClick", EventArgs.Empty)))
        Assert.Contains("DoubleClick_dd5ba137: System.ComponentModel.Win32Exception", Errors)
    End Sub

    ''' <summary>填入 on 工单 writes its seven text boxes to the current order.</summary>
    <Fact>
    Public Sub FillInWritesTheSevenFields()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Show("工单")
        t.Position = 2
        Dim values = {("TextBox1", "产品品牌", "海尔"), ("TextBox2", "产品种类", "洗衣机"), ("TextBox6", "网点", "徐汇网点"), ("TextBox7", "工程师", "张工"),
                      ("TextBox4", "客户地址", "徐汇区1号"), ("TextBox8", "客户电话", "13811112222"), ("TextBox9", "区块", "徐汇")}
        For Each v In values
            FormTests.Ctl("工单", v.Item1).Value = v.Item3
        Next
        Press("工单", "Button填入")
        Assert.Equal(values.Select(Function(v) v.Item3), values.Select(Function(v) CStr(t.Current(v.Item2))))
    End Sub

    ''' <summary>批量建单 checks its fields, then adds and saves the number of orders asked for and closes.</summary>
    <Fact>
    Public Sub BatchEntryAddsAndSavesTheOrders()
        Show("批量建单")
        Assert.Equal({"请输入客户地址!"}, Answering(DialogResult.OK, Sub() Press("批量建单", "Button确定")))
        For Each v In {("TextBox201", "长宁区1号"), ("TextBox2", "13822223333"), ("TextBox3", "孙先生"), ("DropBox16", "美的"), ("DropBox1", "新装"),
                       ("DropBox3", "闵行"), ("DropBox01", "冰箱"), ("DropBox2", "安装"), ("DropBox4", "张江网点")}
            FormTests.Ctl("批量建单", v.Item1).Value = v.Item2
        Next
        FormTests.Ctl("批量建单", "DateTimePicker2").Value = #12/16/2026 9:00:00 AM#
        FormTests.Ctl("批量建单", "NumericComboBox1").Value = 1
        Assert.Equal({"批量建单数量应大于1!"}, Answering(DialogResult.OK, Sub() Press("批量建单", "Button确定")))
        FormTests.Ctl("批量建单", "NumericComboBox1").Value = 2
        Assert.Empty(Answering(DialogResult.OK, Sub() Press("批量建单", "Button确定")))
        Assert.False(GlobalProperties.Forms("批量建单").Opened)
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM 维修工单 WHERE 客户地址 = '长宁区1号' AND 处理状态 = '等待调度' AND 单据 = '单未交' AND 网点 = '张江网点'")))
        Assert.Equal(5, GlobalProperties.Tables("维修工单").Rows.Count)
    End Sub

    ''' <summary>
    ''' The picker filters its parts, picks all not sold yet, removes picks,
    ''' confirms them into the order's 售出配件 with the prices and the engineer's rate; closing
    ''' empties the list.
    ''' </summary>
    <Fact>
    Public Sub PickerFiltersPicksRemovesAndConfirmsIntoTheOrdersParts()
        Dim parts As Table = GlobalProperties.Tables("选择配件_Table1"), picks As Table = GlobalProperties.Tables("选择配件_Table2")
        Show("日常工作窗口")
        GlobalProperties.Tables("维修工单").Position = 1
        Show("选择配件")
        FormTests.Ctl("选择配件", "ComboBox1").Value = "按适用品牌查询"
        FormTests.Ctl("选择配件", "TextBox1").Value = "海"
        Press("选择配件", "Button查询")
        Assert.Equal("2", FormTests.Ctl("选择配件", "Label6").Text)
        Dim tree As System.Windows.Forms.TreeView = FormTests.Ctl("选择配件", "TreeView1").BaseControl
        Dim node As System.Windows.Forms.TreeNode = tree.Nodes("电器件").Nodes("美的")
        Raise(tree, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
        Assert.Equal({"P004"}, parts.Rows.Select(Function(r) CStr(r("内部代码"))))
        parts.Filter = ""
        ' GD0002 has P002 and P003 already: 全选 picks the other two.
        Press("选择配件", "Button全选")
        Assert.Equal("2", FormTests.Ctl("选择配件", "Label5").Text)
        Press("选择配件", "Button移除")
        Assert.Equal(1, picks.Rows.Count)
        Press("选择配件", "Button全部移除")
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM 选择配件")))
        Press("选择配件", "Button全选")
        Press("选择配件", "Button确定")
        Assert.False(GlobalProperties.Forms("选择配件").Opened)
        Press("日常工作窗口", "Button保存配件")
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM 选择配件")))
        Assert.Equal(4L, CLng(Scalar("SELECT COUNT(*) FROM 售出配件 WHERE 工单编号 = 'GD0002'")))
        Assert.Equal(0.12, CDbl(Scalar("SELECT 员工提成比例 FROM 售出配件 WHERE 内部代码 = 'P004'")))
        Assert.Equal(40.0, CDbl(Scalar("SELECT 网点价一 FROM 售出配件 WHERE 内部代码 = 'P004'")))
        ' Closing the picker empties the list.
        Show("选择配件")
        Press("选择配件", "Button全选")
        GlobalProperties.Forms("选择配件").Close()
        Application.DoEvents()
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM 选择配件")))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>配件设置 moves only a saved row and filters by text, tree node or not at all.</summary>
    <Fact>
    Public Sub PartsMasterNavigatesAndFilters()
        Dim t As Table = GlobalProperties.Tables("配件设置_Table1")
        _form.MainPages.SelectedTabIndex = 2 ' 配件, whose grid and 配件设置's follow each other (006, 008)
        Show("配件设置")
        For Each move In {("Button末条", 3), ("Button上一条", 2), ("Button首条", 0), ("Button下一条", 1)}
            Press("配件设置", move.Item1)
            Assert.Equal(move.Item2, t.Position)
        Next
        t.Current("产品名称") = "进水阀二"
        Press("配件设置", "Button末条")
        Assert.Equal(1, t.Position)
        t.Current.Reject()
        Press("配件设置", "Button末条")
        FormTests.Ctl("配件设置", "TextBox1").Text = "水路"
        Application.DoEvents()
        Assert.Equal({"P002", "P003"}, t.Rows.Select(Function(r) CStr(r("内部代码"))))
        Dim tree As System.Windows.Forms.TreeView = FormTests.Ctl("配件设置", "TreeView1").BaseControl
        Raise(tree, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(tree.Nodes("电器件").Nodes("格力").Nodes("空调"), MouseButtons.Left, 1, 0, 0))
        Assert.Equal({"P001"}, t.Rows.Select(Function(r) CStr(r("内部代码"))))
        Press("配件设置", "Button全部")
        Assert.Equal(4, t.Rows.Count)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>导出 saves the parts as an Excel file named in the save dialog.</summary>
    <Fact>
    Public Sub PartsMasterExportsToExcelThroughTheSaveDialog()
        Show("配件设置")
        Dim file As String = IO.Path.Combine(IO.Path.GetDirectoryName(_file), "配件.xls")
        Dim shown = Answering(DialogResult.OK, Sub() Press("配件设置", "Button导出"), Sub() SaveAs(file))
        Assert.Equal({"数据导出成功!"}, shown)
        Assert.True(IO.File.Exists(file))
    End Sub

    ''' <summary>Names the file in the open save dialog and presses Save.</summary>
    Friend Shared Sub SaveAs(ByVal file As String)
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().First(Function(f) f.GetType().Name = "DialogForm")
        Dim name As ComboBox = dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "")
        name.Text = file
        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
    End Sub

    ''' <summary>
    ''' 删除 deletes after Yes and saves; 新增 adds a part and opens 配件维护, whose 保存
    ''' checks the fields and saves; closing 配件设置 drops unsaved new parts.
    ''' </summary>
    <Fact>
    Public Sub PartsMasterDeletesAddsThroughMaintenanceAndDropsUnsavedOnClose()
        Dim t As Table = GlobalProperties.Tables("配件设置_Table1")
        Show("配件设置")
        t.Position = 3
        Assert.Equal({"数据删除将无法恢复!"}, Answering(DialogResult.No, Sub() Press("配件设置", "Button删除")))
        Assert.Equal(4, t.Rows.Count)
        Assert.Equal({"数据删除将无法恢复!"}, Answering(DialogResult.Yes, Sub() Press("配件设置", "Button删除")))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM 配件 WHERE 内部代码 = 'P004'")))
        Dim shown = Answering(DialogResult.OK, Sub() Press("配件设置", "Button新增"),
                              Sub()
                                  Press("配件维护", "Button保存")
                                  For Each v In {("内部代码", "P009"), ("厂商编码", "GL-F09"), ("产品名称", "风扇电机"), ("产品属性", "电器件"), ("适用品牌", "格力"),
                                                 ("产品直供价", "60"), ("员工价", "70"), ("最低出库价", "65"), ("网点供价一", "72"), ("网点供价二", "74"), ("统一零售价", "90")}
                                      FormTests.Ctl("配件维护", "TextBox" & v.Item1).Value = v.Item2
                                  Next
                                  Press("配件维护", "Button保存")
                                  FormTests.Ctl("配件维护", "TextBox产品种类").Value = "空调"
                                  Press("配件维护", "Button保存")
                                  Press("配件维护", "Button关闭")
                              End Sub)
        Assert.Equal({"请输入内部代码!", "请输入仓库名称!"}, shown)
        Assert.Equal("风扇电机", Scalar("SELECT 产品名称 FROM 配件 WHERE 内部代码 = 'P009'"))
        GlobalProperties.Tables("配件").AddNew()
        GlobalProperties.Forms("配件设置").Close()
        Application.DoEvents()
        Assert.Equal(4, GlobalProperties.Tables("配件").Rows.Count)
    End Sub
End Class
