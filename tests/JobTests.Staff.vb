Imports Evvivia

''' <summary>
''' Behind the key check: the jobs of the staff forms 员工资料 / 员工资料维护 and the tech docs forms
''' 技术资料 / 技术资料编辑, run as a user runs them on a temp copy of the project.
''' </summary>
Public Class JobStaffTests
    Inherits JobTests

    Private Function Staff(ByVal column As String, ByVal number As String) As Object
        Return Scalar("SELECT " & column & " FROM 员工资料 WHERE 员工工号 = '" & number & "'")
    End Function

    Private Shared Sub Close(ByVal form As String)
        GlobalProperties.Forms(form).Close()
        Application.DoEvents()
    End Sub

    ''' <summary>The nav bar of 员工资料 moves a saved row and refuses to move an edited one.</summary>
    <Fact>
    Public Sub StaffNavigationMovesOnlyASavedRow()
        Dim t As Table = GlobalProperties.Tables("员工资料")
        JobFormTests.Show("员工资料")
        t.Position = 0
        For Each move In {("Button末条", 1), ("Button上一条", 0), ("Button下一条", 1), ("Button首条", 0)}
            Assert.Equal(move.Item1, move.Item1 & String.Concat(JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("员工资料", move.Item1))))
            Assert.Equal(move.Item2, t.Position)
        Next
        t.Current("员工电话") = "13900000009"
        For Each button In {"Button末条", "Button下一条", "Button首条", "Button上一条"}
            Assert.Equal({"在未保存之前不允许此项操作!"}, JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("员工资料", button)))
            Assert.Equal(0, t.Position)
        Next
    End Sub

    ''' <summary>Text in TextBox1 of 员工资料 filters the staff over their columns; empty text shows all.</summary>
    <Fact>
    Public Sub StaffFilter()
        Dim t As Table = GlobalProperties.Tables("员工资料")
        JobFormTests.Show("员工资料")
        FormTests.Ctl("员工资料", "TextBox1").Text = "徐汇"
        Application.DoEvents()
        Assert.Equal({"E002"}, t.Rows.Select(Function(r) CStr(r("员工工号"))))
        FormTests.Ctl("员工资料", "TextBox1").Text = "电动"
        Application.DoEvents()
        Assert.Equal({"E001"}, t.Rows.Select(Function(r) CStr(r("员工工号"))))
        FormTests.Ctl("员工资料", "TextBox1").Text = ""
        Application.DoEvents()
        Assert.Equal(2, t.Rows.Count)
    End Sub

    ''' <summary>
    ''' 新增 adds a staff row and shows 员工资料维护 on it; 保存 there needs 所属网点, then
    ''' saves the row; 关闭 keeps the saved row.
    ''' </summary>
    <Fact>
    Public Sub NewStaffIsEnteredInTheMaintenanceFormAndSaved()
        Dim t As Table = GlobalProperties.Tables("员工资料")
        JobFormTests.Show("员工资料")
        JobFormTests.Press("员工资料", "Button新增")
        Assert.True(GlobalProperties.Forms("员工资料维护").Opened)
        Assert.Equal(3, t.Rows.Count)
        FormTests.Ctl("员工资料维护", "TextBox员工工号").Value = "E003"
        FormTests.Ctl("员工资料维护", "TextBox员工姓名").Value = "赵工"
        Assert.Equal({"请输入所属网点!"}, JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("员工资料维护", "Button保存")))
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM 员工资料")))
        FormTests.Ctl("员工资料维护", "TextBox所属网点").Value = "闵行网点"
        Assert.Empty(JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("员工资料维护", "Button保存")))
        Assert.Equal("闵行网点", Staff("所属网点", "E003"))
        Assert.Equal("赵工", Staff("员工姓名", "E003"))
        JobFormTests.Press("员工资料维护", "Button关闭")
        Assert.False(GlobalProperties.Forms("员工资料维护").Opened)
        Assert.Equal(3, t.Rows.Count)
    End Sub

    ''' <summary>删除 asks first; Yes deletes the current staff row and saves.</summary>
    <Fact>
    Public Sub StaffDeleteAfterConfirmation()
        Dim t As Table = GlobalProperties.Tables("员工资料")
        JobFormTests.Show("员工资料")
        t.Position = 1
        Assert.Equal({"是否删除该员工资料!"}, JobFormTests.Answering(DialogResult.No, Sub() JobFormTests.Press("员工资料", "Button删除")))
        Assert.Equal(2, t.Rows.Count)
        Assert.Equal({"是否删除该员工资料!"}, JobFormTests.Answering(DialogResult.Yes, Sub() JobFormTests.Press("员工资料", "Button删除")))
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM 员工资料 WHERE 员工工号 = 'E002'")))
    End Sub

    ''' <summary>撤销 on 员工资料 and 取消 / 关闭 on 员工资料维护 drop the row's unsaved edits and close.</summary>
    <Fact>
    Public Sub RejectAndClose()
        Dim t As Table = GlobalProperties.Tables("员工资料")
        For Each press In {("员工资料", "Button撤销"), ("员工资料维护", "Button取消"), ("员工资料维护", "Button关闭")}
            JobFormTests.Show(press.Item1)
            t.Position = 1
            t.Current("员工电话") = "13900000009"
            JobFormTests.Press(press.Item1, press.Item2)
            Assert.False(GlobalProperties.Forms(press.Item1).Opened, press.Item2)
            Assert.Equal("13900000002", t.Current("员工电话"))
            Assert.Equal(DataRowState.Unchanged, t.Current.DataRow.RowState)
        Next
    End Sub

    ''' <summary>Closing 员工资料维护 turns editing off and drops a new staff row never saved.</summary>
    <Fact>
    Public Sub ClosingTheStaffMaintenanceDropsAnUnsavedNewRow()
        Dim t As Table = GlobalProperties.Tables("员工资料")
        JobFormTests.Show("员工资料")
        JobFormTests.Press("员工资料", "Button新增")
        Assert.Equal(3, t.Rows.Count)
        Close("员工资料维护")
        Assert.Equal(2, t.Rows.Count)
        Assert.False(t.AllowEdit)
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM 员工资料")))
    End Sub

    ''' <summary>保存 on 技术资料 checks the five fields in order, then saves the row.</summary>
    <Fact>
    Public Sub TechDocSaveChecksItsFields()
        Dim t As Table = GlobalProperties.Tables("技术资料")
        JobFormTests.Show("技术资料")
        t.AddNew()
        Dim shown As New List(Of String)
        For Each v In {("适用品牌", "海尔"), ("文档类别", "安装说明"), ("适用型号", "XQG70"), ("文件来源", "网点"), ("发布人员", "张工")}
            shown.AddRange(JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("技术资料", "Button保存")))
            t.Current(v.Item1) = v.Item2
        Next
        Assert.Equal({"请输入适用品牌!", "请输入文档类别!", "请输入适用型号!", "请输入文件来源!", "请输入发布人员!"}, shown)
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM 技术资料")))
        Assert.Empty(JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("技术资料", "Button保存")))
        Assert.Equal("张工", Scalar("SELECT 发布人员 FROM 技术资料 WHERE 适用型号 = 'XQG70'"))
    End Sub

    ''' <summary>Text in TextBox1 of 技术资料 filters the docs over their five columns; empty text shows all.</summary>
    <Fact>
    Public Sub TechDocFilter()
        Dim t As Table = GlobalProperties.Tables("技术资料")
        t.AddNew()("适用品牌") = "海尔"
        JobFormTests.Show("技术资料")
        FormTests.Ctl("技术资料", "TextBox1").Text = "格"
        Application.DoEvents()
        Assert.Equal({"格力"}, t.Rows.Select(Function(r) CStr(r("适用品牌"))))
        Assert.Empty(JobFormTests.Answering(DialogResult.OK, Sub() FormTests.Ctl("技术资料", "TextBox1").Text = "格'"))
        Assert.Empty(t.Rows)
        FormTests.Ctl("技术资料", "TextBox1").Text = ""
        Application.DoEvents()
        Assert.Equal(2, t.Rows.Count)
    End Sub

    ''' <summary>Closing 技术资料 or 技术资料编辑 turns editing off and drops a new doc never saved.</summary>
    <Fact>
    Public Sub ClosingTheTechDocFormsDropsAnUnsavedNewRow()
        Dim t As Table = GlobalProperties.Tables("技术资料")
        For Each form In {"技术资料", "技术资料编辑"}
            JobFormTests.Show(form)
            t.AddNew()("适用品牌") = "海尔"
            Assert.Equal(2, t.Rows.Count)
            Close(form)
            Assert.Equal(1, t.Rows.Count)
            Assert.False(t.AllowEdit)
            t.AllowEdit = True
        Next
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM 技术资料")))
        For Each form In {"技术资料", "技术资料编辑"}
            JobFormTests.Show(form)
            t.Filter = "适用品牌 = '海尔'"
            Assert.Empty(JobFormTests.Answering(DialogResult.OK, Sub() Close(form)))
            t.Filter = ""
        Next
    End Sub
End Class
