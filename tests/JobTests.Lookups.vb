Imports Evvivia

''' <summary>
''' Behind the key check: the jobs of the lookup pickers (trees over the table 基础信息), the entry
''' forms of 基础信息 and the column choosers, run as a user runs them on a
''' temp copy of the shipped project.
''' </summary>
Public Class JobLookupTests
    Inherits JobTests

    Private Shared Function Tree(ByVal form As String, Optional ByVal name As String = "TreeView1") As System.Windows.Forms.TreeView
        Return FormTests.Ctl(form, name).BaseControl
    End Function

    ''' <summary>The full paths of the tree's nodes, in order.</summary>
    Private Shared Function Paths(ByVal form As String, Optional ByVal name As String = "TreeView1") As String
        Return String.Join(", ", DirectCast(FormTests.Ctl(form, name), WinForm.TreeView).AllNodes.Select(Function(n) n.FullPath))
    End Function

    ''' <summary>Opens the drop-down of the box on the work-order form (on its page); the picker form.</summary>
    Private Shared Function Drop(ByVal box As String) As WinForm.Form
        Dim b As WinForm.DropDownBox = FormTests.Ctl("日常工作窗口", box)
        DirectCast(b.BaseControl.Parent.Parent, C1.Win.C1Command.C1DockingTab).SelectedTab = b.BaseControl.Parent
        b.BaseControl.OpenDropDown()
        Application.DoEvents()
        Return GlobalProperties.Forms(b.DropFormName)
    End Function

    ''' <summary>Clicks the picker's node at path (node texts joined by "\").</summary>
    Private Shared Sub Click(ByVal picker As WinForm.Form, ByVal path As String)
        Dim t As System.Windows.Forms.TreeView = Tree(picker.Name)
        Dim node As System.Windows.Forms.TreeNode = Nothing
        For Each text As String In path.Split("\"c)
            node = If(node Is Nothing, t.Nodes, node.Nodes)(text)
        Next
        JobFormTests.Raise(t, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
    End Sub

    ''' <summary>
    ''' Each picker's AfterLoad builds its tree from the 基础信息 rows of its category, one level
    ''' per column, at each load; 处理状态 adds 等待调度 and 正在处理 while 组合查询 is open.
    ''' </summary>
    <Fact>
    Public Sub PickersBuildTheirTreesFromTheLookupRowsAtEachLoad()
        Dim info As Table = GlobalProperties.Tables("基础信息")
        Dim r As Row = info.AddNew()
        r("名称") = "区块"
        r("一类") = "长宁"
        r("排序列") = 4
        For Each p In {("客户需求列表", "保内维修, 保内维修\上门, 保外维修, 保外维修\上门, 新装, 新装\安装, 本售结工资"), ("电话标贴列表", "已贴"),
                       ("改派原因列表", "工程师请假"), ("旧机列表", "回收"), ("短信调查列表", "满意"), ("改约原因列表", "客户不在家"),
                       ("产品种类列表", "空调, 洗衣机, 冰箱"), ("区块列表", "浦东, 徐汇, 闵行, 长宁"), ("投诉定性列表", "服务态度"),
                       ("反应问题列表", "空调, 空调\不制冷, 空调\不制冷\缺氟, 洗衣机, 洗衣机\漏水, 洗衣机\漏水\进水阀"),
                       ("处理状态列表", "待件, 换机审批中, 满意结单, 无效工单"), ("反映型号列表", "格力, 格力\KFR-35GW, 海尔, 海尔\XQB70"),
                       ("单据列表", "单未交, 单已交")}
            JobFormTests.Show(p.Item1)
            Assert.Equal(p.Item1 & ": " & p.Item2, p.Item1 & ": " & Paths(p.Item1))
            GlobalProperties.Forms(p.Item1).Close()
            Application.DoEvents()
        Next
        JobFormTests.Show("组合查询")
        JobFormTests.Show("处理状态列表")
        Assert.Equal("待件, 换机审批中, 满意结单, 无效工单, 等待调度, 正在处理", Paths("处理状态列表"))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' With 3 levels (反应问题), a node sets the box only where a 基础信息 row ends at it (the value of
    ''' its own level) and closes the drop-down; elsewhere the drop-down stays open.
    ''' </summary>
    <Fact>
    Public Sub ThreeLevelPickerSetsTheValueOfTheRowEndingAtTheNode()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        JobFormTests.Show("日常工作窗口")
        t.Position = 1
        Dim picker As WinForm.Form = Drop("DropBox3")
        Click(picker, "空调")
        Assert.True(picker.Opened)
        Assert.Equal("漏水", t.Current("反应问题"))
        Click(picker, "空调\不制冷")
        Assert.False(picker.Opened)
        Assert.Equal("不制冷", t.Current("反应问题"))
        Click(Drop("DropBox3"), "洗衣机\漏水\进水阀")
        Assert.False(picker.Opened)
        Assert.Equal("进水阀", t.Current("反应问题"))
        Dim r As Row = GlobalProperties.Tables("基础信息").AddNew()
        r("名称") = "反应问题"
        r("一类") = "空调"
        r("二类") = "won't cool"
        Assert.Empty(JobFormTests.Answering(DialogResult.OK, Sub() Click(Drop("DropBox3"), "空调\won't cool")))
        Assert.Equal("won't cool", t.Current("反应问题"))
    End Sub

    ''' <summary>
    ''' With 2 levels and level 0, the pickers whose trees come from their SysForm row (产品品牌, 网点,
    ''' 工程师, 销售人) set the box from a level-0 node (网点: its 二类 under a level-0 group).
    ''' </summary>
    <Fact>
    Public Sub LevelZeroPickersSetTheBox()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        JobFormTests.Show("日常工作窗口")
        t.Position = 0
        For Each p In {("DropBox2", "海尔", "产品品牌"), ("DropBox6", "上海\徐汇网点", "网点"), ("DropBox7", "张工", "工程师"), ("DropBox11", "周丽", "销售人")}
            Dim picker As WinForm.Form = Drop(p.Item1)
            Click(picker, p.Item2)
            Assert.False(picker.Opened, p.Item1)
            Assert.Equal(p.Item2.Split("\"c).Last(), t.Current(p.Item3))
        Next
        Dim network As WinForm.Form = Drop("DropBox6")
        Click(network, "上海")
        Assert.True(network.Opened)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 满意结单 (or a status with 无效) needs 服务跟踪, then Yes; 满意结单 sets an empty 是否超时 to 是 from
    ''' 72 hours after 建单时间, else 否. Other statuses are taken at once.
    ''' </summary>
    <Fact>
    Public Sub ClosingStatusNeedsTrackingAndConfirmationAndSetsOverdue()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        JobFormTests.Show("日常工作窗口")
        t.Position = 2
        Dim picker As WinForm.Form = Drop("DropBox8")
        Assert.Equal({"请先完善服务跟踪内容!"}, JobFormTests.Answering(DialogResult.OK, Sub() Click(picker, "满意结单")))
        Assert.False(picker.Opened)
        Assert.Equal("等待调度", t.Current("处理状态"))
        t.Current("服务跟踪") = "已回访"
        t.Current("建单时间") = Now.AddHours(-73)
        Drop("DropBox8")
        Assert.Equal({"您的操作将锁定信息,是否继续?"}, JobFormTests.Answering(DialogResult.No, Sub() Click(picker, "满意结单")))
        Assert.Equal("等待调度", t.Current("处理状态"))
        JobFormTests.Answering(DialogResult.Yes, Sub() Click(picker, "满意结单"))
        Assert.False(picker.Opened)
        Assert.Equal({"满意结单", "是"}, {t.Current("处理状态"), t.Current("是否超时")})
        t.Position = 1
        t.Current("服务跟踪") = "已回访"
        t.Current("建单时间") = Now.AddHours(-71)
        JobFormTests.Answering(DialogResult.Yes, Sub() Click(Drop("DropBox8"), "满意结单"))
        Assert.Equal({"满意结单", "否"}, {t.Current("处理状态"), t.Current("是否超时")})
        t.Position = 0
        Assert.Empty(JobFormTests.Answering(DialogResult.OK, Sub() Click(Drop("DropBox8"), "待件")))
        Assert.Equal("待件", t.Current("处理状态"))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>添加 takes the text typed in the picker when no 反映型号 row has it.</summary>
    <Fact>
    Public Sub PickerTakesATypedNewValue()
        Dim t As Table = GlobalProperties.Tables("维修工单")
        JobFormTests.Show("日常工作窗口")
        t.Position = 0
        Dim picker As WinForm.Form = Drop("DropBox9")
        Dim typed As WinForm.DropDownBox = picker.Controls("DropBox1")
        typed.Text = "XQB70"
        Assert.Equal({"您输入的内容已存在下拉列表中,请在下拉列表中选择!"}, JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("反映型号列表", "Button添加")))
        Assert.True(picker.Opened)
        Assert.Equal("KFR-35GW", t.Current("反映型号"))
        typed.Text = "KFR-50LW"
        Assert.Empty(JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("反映型号列表", "Button添加")))
        Assert.False(picker.Opened)
        Assert.Equal("KFR-50LW", t.Current("反映型号"))
    End Sub

    ''' <summary>
    ''' An entry form starts on the last 基础信息 row and writes TextBox1 to its 一类, then closes
    ''' (录入4 refuses a login name); 基础信息's 保存 and its closing save the table.
    ''' </summary>
    <Fact>
    Public Sub EntryFormsWriteTheNewRowAndTheInfoFormSavesIt()
        Dim info As Table = GlobalProperties.Tables("基础信息")
        JobFormTests.Show("基础信息")
        info.AddNew()("名称") = "区块"
        info.Position = 0
        JobFormTests.Show("基础信息录入1")
        Assert.Equal(info.Rows.Count - 1, info.Position)
        FormTests.Ctl("基础信息录入1", "TextBox1").Value = "长宁"
        JobFormTests.Press("基础信息录入1", "Button确定")
        Assert.False(GlobalProperties.Forms("基础信息录入1").Opened)
        JobFormTests.Press("基础信息", "Button保存")
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM 基础信息 WHERE 名称 = '区块' AND 一类 = '长宁'")))
        info.AddNew()("名称") = "销售人"
        info.Position = 0
        JobFormTests.Show("基础信息录入4")
        FormTests.Ctl("基础信息录入4", "TextBox1").Value = "admin"
        Assert.Equal({"与登陆用户名重复!"}, JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("基础信息录入4", "Button确定")))
        Assert.True(GlobalProperties.Forms("基础信息录入4").Opened)
        FormTests.Ctl("基础信息录入4", "TextBox1").Value = "吴芳"
        JobFormTests.Press("基础信息录入4", "Button确定")
        Assert.False(GlobalProperties.Forms("基础信息录入4").Opened)
        GlobalProperties.Forms("基础信息").Close()
        Application.DoEvents()
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM 基础信息 WHERE 名称 = '销售人' AND 一类 = '吴芳'")))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' The ribbon's 列显示 opens 维修工单列显示, whose buttons move one or all column names to
    ''' TreeView2 (with "|80|") and back; a form's 列显示 opens its chooser modal.
    ''' </summary>
    <Fact>
    Public Sub ColumnChooserMovesNamesBetweenTheTrees()
        Dim items = ProjectTests.AllControls(_form.RibbonMenuStrip1).OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)())
        items.First(Function(i) CStr(DirectCast(i.Tag, C1.Win.C1Ribbon.RibbonItem).UserData) = "af462371").PerformClick()
        Application.DoEvents()
        Const chooser As String = "维修工单列显示"
        Dim all As String = Paths(chooser)
        Tree(chooser).SelectedNode = Tree(chooser).Nodes("客户姓名")
        JobFormTests.Press(chooser, "Button移入")
        Assert.Equal("客户姓名|80|", Paths(chooser, "TreeView2"))
        Assert.DoesNotContain("客户姓名", Paths(chooser))
        JobFormTests.Press(chooser, "Button全部移入")
        Assert.Equal("", Paths(chooser))
        Assert.Equal(27, Tree(chooser, "TreeView2").Nodes.Count)
        Assert.All(Tree(chooser, "TreeView2").Nodes.Cast(Of System.Windows.Forms.TreeNode)(), Sub(n) Assert.EndsWith("|80|", n.Name))
        Tree(chooser, "TreeView2").SelectedNode = Tree(chooser, "TreeView2").Nodes("工单编号|80|")
        JobFormTests.Press(chooser, "Button移出")
        Assert.Equal("工单编号", Paths(chooser))
        JobFormTests.Press(chooser, "Button全部移出")
        Assert.Equal("", Paths(chooser, "TreeView2"))
        Assert.Equal(all.Split({", "}, StringSplitOptions.None).OrderBy(Function(s) s), Paths(chooser).Split({", "}, StringSplitOptions.None).OrderBy(Function(s) s))
        JobFormTests.Show("技术资料")
        Dim shown As String = Nothing
        JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("技术资料", "Button列显示"),
                               Sub()
                                   shown = Paths("技术资料列显示")
                                   GlobalProperties.Forms("技术资料列显示").Close()
                               End Sub)
        Assert.Equal("适用品牌, 文档类别, 适用型号, 文件来源, 发布人员", shown)
        Assert.Equal("", Errors)
    End Sub
End Class
