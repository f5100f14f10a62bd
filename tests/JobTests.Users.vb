Imports System.Reflection
Imports Evvivia

''' <summary>
''' Behind the key check: the jobs of users, login and registration, run as a
''' user runs them on a temp copy of the shipped project.
''' </summary>
Public Class JobUserTests
    Inherits JobTests

    ''' <summary>Picks the item in the drop-down list of the form's combo box, as a user clicks it.</summary>
    Private Shared Sub Pick(ByVal form As String, ByVal box As String, ByVal item As String)
        FormTests.Ctl(form, box).BaseControl.OpenDropDown()
        Application.DoEvents()
        Dim list As ListBox = Application.OpenForms.Cast(Of Form)().SelectMany(Function(f) ProjectTests.AllControls(f)).OfType(Of ListBox)().First(Function(l) l.Visible)
        list.SelectedIndex = list.Items.IndexOf(item)
        JobFormTests.Raise(list, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' 用户管理 stretches its last column and filters; 新增 adds a user and opens 添加用户,
    ''' which checks name, group and password (picking a group clears the name) and saves; closing it
    ''' drops a user not saved.
    ''' </summary>
    <Fact>
    Public Sub UserManagementFiltersAndAddsThroughAddUser()
        Dim t As Table = GlobalProperties.Tables("用户管理_Table1")
        JobFormTests.Show("用户管理")
        Dim g As DataGridView = t.Grid
        Assert.Equal(DataGridViewAutoSizeColumnMode.Fill, g.Columns.Cast(Of DataGridViewColumn)().Last(Function(c) c.Visible).AutoSizeMode)
        FormTests.Ctl("用户管理", "TextBox1").Text = "工程"
        Application.DoEvents()
        Assert.Equal({"李工"}, t.Rows.Select(Function(r) CStr(r("用户名"))))
        FormTests.Ctl("用户管理", "TextBox1").Text = ""
        Application.DoEvents()
        Dim shown = JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("用户管理", "Button新增"),
                                           Sub()
                                               JobFormTests.Press("添加用户", "Button保存")
                                               FormTests.Ctl("添加用户", "UserName").Value = "钱工"
                                               Pick("添加用户", "ComboBox1", "网点")
                                               JobFormTests.Press("添加用户", "Button保存")
                                               FormTests.Ctl("添加用户", "UserName").Value = "钱工"
                                               JobFormTests.Press("添加用户", "Button保存")
                                               FormTests.Ctl("添加用户", "PassWord").Value = "456"
                                               JobFormTests.Press("添加用户", "Button保存")
                                           End Sub)
        Assert.Equal({"请输入用户名!", "请输入用户名!", "请输入密码!"}, shown)
        Assert.Equal("网点", Scalar("SELECT 用户组名 FROM Users WHERE 用户名 = '钱工' AND 密码 = '456'"))
        JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("用户管理", "Button新增"), Sub() GlobalProperties.Forms("添加用户").Close())
        Assert.Equal(5, t.Rows.Count)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>The text of the tip window ShowToolTip opened, Nothing while it is hidden.</summary>
    Private Shared Function Tip() As String
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance
        Dim tips As ToolTip = GetType(WinForm.Control).GetField("_tip", flags).GetValue(Nothing)
        Dim window As Control = GetType(ToolTip).GetField("tooltip_window", flags).GetValue(tips)
        Return If(window.Visible, window.Text, Nothing)
    End Function

    ''' <summary>Holds the mouse down on the form's button, then releases it; the tip shown meanwhile.</summary>
    Private Shared Function TipWhileHeld(ByVal form As String, ByVal button As String) As String
        Dim b As Control = FormTests.Ctl(form, button).BaseControl
        JobFormTests.Raise(b, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
        Dim shown As String = Tip()
        JobFormTests.Raise(b, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
        Assert.Null(Tip())
        Return shown
    End Function

    ''' <summary>保存 and closing 用户管理 save the users edited there; 提示 shows its tip while held.</summary>
    <Fact>
    Public Sub UserManagementSavesOnSaveAndOnCloseAndShowsItsTip()
        Dim t As Table = GlobalProperties.Tables("用户管理_Table1")
        JobFormTests.Show("用户管理")
        t.Position = 1
        t.Current("排序列") = 7
        JobFormTests.Press("用户管理", "Button保存")
        Assert.Equal(7L, CLng(Scalar("SELECT 排序列 FROM Users WHERE 用户名 = '赵敏'")))
        t.Current("密码") = "xyz"
        GlobalProperties.Forms("用户管理").Close()
        Application.DoEvents()
        Assert.Equal("xyz", Scalar("SELECT 密码 FROM Users WHERE 用户名 = '赵敏'"))
        JobFormTests.Show("用户管理")
        Assert.StartsWith("1: 排序列的顺序就是用户登录时用户组名的下拉列表顺序", TipWhileHeld("用户管理", "Button提示"))
    End Sub

    ''' <summary>新增用户 checks the name is not taken before it saves the user.</summary>
    <Fact>
    Public Sub NewUserRefusesANameTaken()
        GlobalProperties.Tables("Users").AddNew()
        JobFormTests.Show("新增用户")
        FormTests.Ctl("新增用户", "ComboBox1").Value = "销售"
        FormTests.Ctl("新增用户", "UserName").Value = "周丽"
        FormTests.Ctl("新增用户", "PassWord").Value = "1"
        Assert.Equal({"用户名已被使用请换一个!"}, JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("新增用户", "Button保存")))
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Users WHERE 用户名 = '周丽'")))
        FormTests.Ctl("新增用户", "UserName").Value = "吴丽"
        Assert.Empty(JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("新增用户", "Button保存")))
        Assert.Equal("销售", Scalar("SELECT 用户组名 FROM Users WHERE 用户名 = '吴丽'"))
        Assert.False(GlobalProperties.Forms("新增用户").Opened)
    End Sub

    ''' <summary>
    ''' 登录 lists the user groups by 排序列 and, on entering 用户名, the users of the group chosen;
    ''' 登录公告 shows the user name remembered in the config "dengluyonghuming".
    ''' </summary>
    <Fact>
    Public Sub LoginListsGroupsAndTheirUsersAndTheNoticeShowsTheRememberedName()
        JobFormTests.Show("登录")
        Dim groups As WinForm.ComboBox = FormTests.Ctl("登录", "UserName1")
        Assert.Equal("管理员|网点|销售|工程师", groups.ComboList)
        Assert.Equal("管理员", groups.Value)
        Pick("登录", "UserName1", "工程师")
        Dim users As WinForm.ComboBox = FormTests.Ctl("登录", "UserName")
        JobFormTests.Raise(FormTests.Ctl("登录", "UserName").BaseControl, "OnEnter", EventArgs.Empty)
        Assert.Equal("李工", users.ComboList)
        Scalar("INSERT INTO SysProject VALUES ('dengluyonghuming', '周丽')")
        JobFormTests.Show("登录公告")
        Assert.Equal("周丽", FormTests.Ctl("登录公告", "UserName").Value)
        Assert.True(FormTests.Ctl("登录公告", "CheckBox1").Checked)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>密码修改 needs both entries, the same, then sets the user's password and closes.</summary>
    <Fact>
    Public Sub PasswordChangeNeedsTwoEqualEntriesAndSaves()
        JobFormTests.Show("密码修改")
        FormTests.Ctl("密码修改", "UserName").Value = "李工"
        Dim shown As New List(Of String)
        For Each v In {("PassWord1", "789"), ("PassWord", "788"), ("PassWord", "789")}
            shown.AddRange(JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("密码修改", "Button确定")))
            FormTests.Ctl("密码修改", v.Item1).Value = v.Item2
        Next
        shown.AddRange(JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("密码修改", "Button确定")))
        Assert.Equal({"请输入新密码!", "请输入确认密码!", "两次密码输入不一致!", "保存成功!"}, shown)
        Assert.Equal("789", Scalar("SELECT 密码 FROM Users WHERE 用户名 = '李工'"))
        Assert.False(GlobalProperties.Forms("密码修改").Opened)
    End Sub

    ''' <summary>
    ''' 注册申请 shows this machine's id and files a request in 注册管理; 注册码 shows the id and the
    ''' code kept for it, keeping a new one of 5 or more characters.
    ''' </summary>
    <Fact>
    Public Sub RegistrationRequestIsFiledAndTheCodeFormKeepsACode()
        Dim id As String = GlobalProperties.ComputerId
        JobFormTests.Show("注册申请")
        Assert.Equal(id, FormTests.Ctl("注册申请", "TextBox4").Value)
        Dim shown As New List(Of String)
        For Each v In {("TextBox1", "徐汇网点"), ("TextBox2", "钱工"), ("TextBox3", "13700000002"), ("TextBox6", "新网点")}
            shown.AddRange(JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("注册申请", "Button申请")))
            FormTests.Ctl("注册申请", v.Item1).Value = v.Item2
        Next
        shown.AddRange(JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("注册申请", "Button申请")))
        Assert.Equal({"请认真填写单位名称!", "请认真填写使用人!", "请认真填写联系电话!", "请认真填写注册理由!", "恭喜!您的注册申请已成功提交,请联系管理员及时开通"}, shown)
        Assert.Equal(id, Scalar("SELECT 机器码 FROM 注册管理 WHERE 单位名称 = '徐汇网点' AND 使用人 = '钱工'"))
        Assert.False(GlobalProperties.Forms("注册申请").Opened)
        JobFormTests.Show("注册码")
        Assert.Equal(id, FormTests.Ctl("注册码", "TextBox1").Value)
        FormTests.Ctl("注册码", "TextBox2").Value = "1234"
        Assert.Equal({"您输入注册码不符合要求请重新输入!"}, JobFormTests.Answering(DialogResult.OK, Sub() JobFormTests.Press("注册码", "Button保存")))
        FormTests.Ctl("注册码", "TextBox2").Value = "ABCDE"
        JobFormTests.Press("注册码", "Button保存")
        Assert.False(GlobalProperties.Forms("注册码").Opened)
        JobFormTests.Show("注册码")
        Assert.Equal("ABCDE", FormTests.Ctl("注册码", "TextBox2").Value)
        Assert.Equal("ABCDE", Scalar("SELECT Config FROM SysProject WHERE Name = 'Register" & id & "'"))
    End Sub

    ''' <summary>
    ''' 注册管理修改 lists the kinds of user in use, 加密 fills TextBox5 from the machine code, and
    ''' closing drops the edits of the request.
    ''' </summary>
    <Fact>
    Public Sub RegistrationEditListsKindsEncryptsAndDropsEditsOnClose()
        Dim t As Table = GlobalProperties.Tables("注册管理")
        t.Position = 0
        JobFormTests.Show("注册管理修改")
        Assert.Equal("正式用户", FormTests.Ctl("注册管理修改", "ComboBox1").ComboList)
        JobFormTests.Press("注册管理修改", "Button加密")
        Dim code As String = FormTests.Ctl("注册管理修改", "TextBox5").Value
        Assert.False(String.IsNullOrEmpty(code))
        FormTests.Ctl("注册管理修改", "TextBox4").Value = "D4E5F6"
        JobFormTests.Press("注册管理修改", "Button加密")
        Assert.NotEqual(code, FormTests.Ctl("注册管理修改", "TextBox5").Value)
        Assert.Equal("D4E5F6", t.Current("机器码"))
        GlobalProperties.Forms("注册管理修改").Close()
        Application.DoEvents()
        Assert.Equal("A1B2C3", t.Current("机器码"))
    End Sub

    ''' <summary>
    ''' 注册管理 stretches its last column, filters, saves the current request or all, deletes after Yes, reloads, saves on
    ''' close and shows its tip while held.
    ''' </summary>
    <Fact>
    Public Sub RegistrationManagementFiltersSavesDeletesAndReloads()
        Dim t As Table = GlobalProperties.Tables("注册管理_Table1")
        JobFormTests.Show("注册管理")
        Dim g As DataGridView = t.Grid
        Assert.Equal(DataGridViewAutoSizeColumnMode.Fill, g.Columns.Cast(Of DataGridViewColumn)().Last(Function(c) c.Visible).AutoSizeMode)
        FormTests.Ctl("注册管理", "TextBox1").Text = "无此"
        Application.DoEvents()
        Assert.Equal(0, t.Rows.Count)
        FormTests.Ctl("注册管理", "TextBox1").Text = "赵"
        Application.DoEvents()
        Assert.Equal(1, t.Rows.Count)
        t.Position = 0
        t.Current("用户性质") = "试用用户"
        JobFormTests.Press("注册管理", "Button保存当前")
        Assert.Equal("试用用户", Scalar("SELECT 用户性质 FROM 注册管理"))
        t.Current("使用人") = "赵敏敏"
        GlobalProperties.Forms("注册管理").Close()
        Application.DoEvents()
        Assert.Equal("赵敏敏", Scalar("SELECT 使用人 FROM 注册管理"))
        JobFormTests.Show("注册管理")
        Assert.StartsWith("1: 是否可用如果打勾", TipWhileHeld("注册管理", "Button提示"))
        Assert.Equal({"确定删除用户吗?"}, JobFormTests.Answering(DialogResult.No, Sub() JobFormTests.Press("注册管理", "Button删除")))
        Assert.Equal(1, t.Rows.Count)
        JobFormTests.Answering(DialogResult.Yes, Sub() JobFormTests.Press("注册管理", "Button删除"))
        Assert.Equal(0, t.Rows.Count)
        JobFormTests.Press("注册管理", "Button刷新")
        Assert.Equal(1, t.Rows.Count)
        JobFormTests.Answering(DialogResult.Yes, Sub() JobFormTests.Press("注册管理", "Button删除"))
        JobFormTests.Press("注册管理", "Button保存")
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM 注册管理")))
    End Sub

    ''' <summary>Closing 授权, 临时授权 or 始终授权 saves 授权表.</summary>
    <Fact>
    Public Sub ClosingAnAuthorizationFormSavesTheAuthorizations()
        Dim t As Table = GlobalProperties.Tables("授权表")
        t.Position = 0
        For Each form As String In {"授权", "临时授权", "始终授权"}
            t.Current("权限") = form
            JobFormTests.Show(form)
            GlobalProperties.Forms(form).Close()
            Application.DoEvents()
            Assert.Equal(form, Scalar("SELECT 权限 FROM 授权表"))
        Next
    End Sub

End Class
