Imports Evvivia

''' <summary>
''' Behind the key check: the project commands from their entries in the main window, on a
''' temp copy of the shipped project; the main window is the program's (_mainForm).
''' </summary>
Public Class ProjectCommandTests
    Inherits JobTests

    Private ReadOnly _folder As String = IO.Path.GetDirectoryName(_file)

    Public Sub New()
        Main._mainForm = _form
    End Sub

    Public Overrides Sub Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot _form AndAlso x.Visible).ToList()
            f.Close()
        Next
        Main._mainForm = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>Runs the action on the dialog of that type once it is shown.</summary>
    Private Shared Sub OnDialog(Of T As Form)(ByVal act As Action(Of T))
        JobTablesTests.Later(Function()
                                 Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                 If f Is Nothing Then Return False
                                 act(f)
                                 Return True
                             End Function)
    End Sub

    ''' <summary>Logs in as admin when the login shows.</summary>
    Private Shared Sub LogIn()
        JobTablesTests.Later(Function()
                                 Dim login As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "UserLoginForm")
                                 If login Is Nothing Then Return False
                                 login.Controls("lstUsers").Text = "admin"
                                 login.Controls("txtPassWord").Text = "admin"
                                 DirectCast(login.Controls("btnOK"), Button).PerformClick()
                                 Return True
                             End Function)
    End Sub

    ''' <summary>
    ''' 新建项目: name, folder (a folder of the project's name) and the columns of 表A given; the new
    ''' project has the system tables and its three tables and opens in the main window.
    ''' </summary>
    <Fact>
    Public Sub NewProjectIsMadeWithItsTablesAndOpens()
        OnDialog(Of ProjectEditorForm)(Sub(f)
                                           f.txtName.Text = "新项目"
                                           f.txtFolder.Text = _folder
                                           f.StructureEditor1._sourceTable.Rows.Add("数量", "整数型")
                                           f.btnOK.PerformClick()
                                       End Sub)
        CommandMenuTests.ClickEntry(_form, "文件", "新建项目")
        Dim file As String = IO.Path.Combine(_folder, "新项目", "新项目.db")
        Assert.Equal(file, GlobalProperties.ProjectFile)
        Assert.Equal({"表A", "表B", "表C"}, _form.MainPages.TabPages.Cast(Of Control)().Select(Function(p) p.Text))
        Assert.Equal(GetType(Integer), GlobalProperties.DataTables("表A").BaseTable.Columns("数量").DataType)
        Assert.Equal(8L, CLng(ProjectTests.Scalar(file, "SELECT COUNT(*) FROM sqlite_master WHERE name LIKE 'Sys%'")))
        Assert.Equal("新项目", _form.Text)
    End Sub

    ''' <summary>
    ''' 另存为: the project copied under the name given opens (with its login); a name whose file is
    ''' there already is refused in the dialog.
    ''' </summary>
    <Fact>
    Public Sub SaveAsCopiesTheProjectAndOpensTheCopy()
        OnDialog(Of FolderNameForm)(Sub(f)
                                        f.txtName.Text = "副本"
                                        f.txtFolder.Text = _folder
                                        f.chkCreateFolder.Checked = False
                                        f.btnOK.PerformClick()
                                    End Sub)
        LogIn()
        CommandMenuTests.ClickEntry(_form, "文件", "另存为")
        Dim copy As String = IO.Path.Combine(_folder, "副本.db")
        Assert.Equal(copy, GlobalProperties.ProjectFile)
        Assert.Equal(11, _form.MainPages.TabPages.Count)
        Assert.Equal(3L, CLng(ProjectTests.Scalar(copy, "SELECT COUNT(*) FROM 维修工单")))
        Dim shown = JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "文件", "另存为"),
                                           Sub()
                                               Dim f As FolderNameForm = Application.OpenForms.OfType(Of FolderNameForm)().First()
                                               f.txtName.Text = "副本"
                                               f.chkCreateFolder.Checked = False
                                               f.btnOK.PerformClick()
                                               f.btnCancel.PerformClick()
                                           End Sub)
        Assert.Equal({"项目文件已经存在: " & copy}, shown)
    End Sub

    ''' <summary>Names the file in the open save dialog (its name box holds the project's name) and saves.</summary>
    Private Shared Sub SaveAs(ByVal file As String)
        JobTablesTests.Later(Function()
                                 Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible)
                                 If dialog Is Nothing Then Return False
                                 dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "维修工单").Text = file
                                 dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                                 Return True
                             End Function)
    End Sub

    ''' <summary>
    ''' 导出 writes every table of the project with its rows into the file named; 导出为Access the
    ''' user tables only.
    ''' </summary>
    <Fact>
    Public Sub ExportWritesTheTablesAndRows()
        Dim whole As String = IO.Path.Combine(_folder, "全部.mdb"), data As String = IO.Path.Combine(_folder, "数据.mdb")
        SaveAs(whole)
        CommandMenuTests.ClickEntry(_form, "文件", "导出")
        Assert.Equal(3L, CLng(ProjectTests.Scalar(whole, "SELECT COUNT(*) FROM 维修工单")))
        Assert.Equal("维修工单管理", ProjectTests.Scalar(whole, "SELECT Config FROM SysProject WHERE Name = 'ApplicationName'"))
        SaveAs(data)
        CommandMenuTests.ClickEntry(_form, "文件", "导出为Access")
        Assert.Equal("123", ProjectTests.Scalar(data, "SELECT 密码 FROM Users WHERE 用户名 = '赵敏'"))
        Assert.Equal(0L, CLng(ProjectTests.Scalar(data, "SELECT COUNT(*) FROM sqlite_master WHERE name = 'SysProject'")))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 项目属性: the window's size and a daily backup applied; both kept with the project and in
    ''' force after a reopen, the backup made once while it is not due again.
    ''' </summary>
    <Fact>
    Public Sub PropertiesAreAppliedKeptAndTheBackupMadeWhenDue()
        Dim backup As String = IO.Path.Combine(_folder, "备份")
        OnDialog(Of PropertyPagesForm)(Sub(f)
                                           Dim settings As Object = f.PropertyGrid1.SelectedObject
                                           For Each p In {("MaxForm", CObj(False)), ("FormWidth", CObj(640)), ("FormHeight", CObj(480)), ("BackupPath", CObj(backup)), ("BackPeriod", CObj(PeriodEnum.Day))}
                                               ComponentModel.TypeDescriptor.GetProperties(settings)(p.Item1).SetValue(settings, p.Item2)
                                           Next
                                           f.Button1.PerformClick()
                                           f.btnOK.PerformClick()
                                       End Sub)
        CommandMenuTests.ClickEntry(_form, "文件", "项目属性")
        Assert.Equal(New Size(640, 480), _form.Size)
        Assert.Single(IO.Directory.GetFiles(backup, "维修工单_*.db"))
        Assert.Equal("640", Scalar("SELECT Config FROM SysProject WHERE Name = 'FormWidth'"))
        _form.Size = New Size(300, 200)
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Assert.Equal(640, CurrentSettings.FormWidth)
        Assert.Equal(New Size(640, 480), _form.Size)
        Assert.Single(IO.Directory.GetFiles(backup))
    End Sub

    ''' <summary>
    ''' 变量: a variable given in the grid is readable from code (Vars) and again after a reopen.
    ''' </summary>
    <Fact>
    Public Sub VariablesAreKeptWithTheProject()
        OnDialog(Of FlexGridForm)(Sub(f)
                                      DirectCast(f.C1FlexGrid1.DataSource, System.Data.DataTable).Rows.Add("折扣", "0.9")
                                      f.Button1.PerformClick()
                                  End Sub)
        CommandMenuTests.ClickEntry(_form, "项目", "变量")
        Assert.Equal("0.9", GlobalProperties.Vars("折扣"))
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        Assert.Equal("0.9", GlobalProperties.Vars("折扣"))
        OnDialog(Of FlexGridForm)(Sub(f)
                                      DirectCast(f.C1FlexGrid1.DataSource, System.Data.DataTable).Rows(0).Delete()
                                      f.Button1.PerformClick()
                                  End Sub)
        CommandMenuTests.ClickEntry(_form, "项目", "变量")
        Assert.Null(GlobalProperties.Vars("折扣"))
        Assert.Null(Scalar("SELECT Config FROM SysProject WHERE Name = 'Var.折扣'"))
    End Sub

    ''' <summary>加密锁: no key is attached, so the program refuses as at its start and binds nothing.</summary>
    <Fact>
    Public Sub SetUKeyRefusesWithoutAKey()
        Dim shown = JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "项目", "加密锁"))
        Assert.Equal({"错误100"}, shown)
        Assert.Null(Scalar("SELECT Config FROM SysProject WHERE Name = 'IssueName'"))
    End Sub

    ''' <summary>二维码: the QR code drawn for the text typed reads back as that text.</summary>
    <Fact>
    Public Sub QRCodeDrawsTheTextTyped()
        CommandMenuTests.ClickEntry(_form, "项目", "二维码")
        Dim window As Form = Application.OpenForms.Cast(Of Form)().First(Function(f) f.Text = "演示二维码控件")
        ProjectTests.AllControls(window).First(Function(c) c.Name = "TextBox1").Text = "维修工单 W-0001"
        Application.DoEvents()
        Dim code As WinForm.BarCode = ProjectTests.AllControls(window).First(Function(c) c.Name = "BarCode1").Tag
        Dim result = New ZXing.BarcodeReader().Decode(DirectCast(code.Image, Bitmap))
        Assert.Equal("维修工单 W-0001", result.Text)
        Assert.Equal(ZXing.BarcodeFormat.QR_CODE, result.BarcodeFormat)
    End Sub

    ''' <summary>
    ''' 增加用户: a developer added (after the two passwords given differ once) logs in, a wrong
    ''' password refused, and with the developer lock on still sees the development tabs; 删除用户
    ''' deletes the current user of the Users page after yes.
    ''' </summary>
    <Fact>
    Public Sub UserAddedLogsInAsDeveloperAndIsDeleted()
        Dim shown = JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "项目", "增加用户"),
                                           Sub()
                                               Dim f As UserEditForm = Application.OpenForms.OfType(Of UserEditForm)().First()
                                               f.txtName.Text = "钱工"
                                               f.txtPassword1.Text = "456"
                                               f.txtPassword2.Text = "465"
                                               f.cmbGroups.Text = "工程师"
                                               f.cmbRoles.SelectedIndex = 2
                                               f.btnOk.PerformClick()
                                               f.txtPassword2.Text = "456"
                                               f.btnOk.PerformClick()
                                           End Sub)
        Assert.Equal({"两次输入的密码不一致。"}, shown)
        Assert.Equal(2L, CLng(Scalar("SELECT 用户类型 FROM Users WHERE 用户名 = '钱工' AND 密码 = '456' AND 用户组名 = '工程师'")))
        ProjectLoader.CloseProject(_form)
        ProjectConfig.SaveConfigValue("DisableDevelop", "True")
        Dim refused As String = Nothing
        OnDialog(Of UserLoginForm)(Sub(login)
                                       login.lstUsers.Text = "钱工"
                                       login.txtPassWord.Text = "123"
                                       login.btnOK.PerformClick()
                                       refused = login.logtip.Text
                                       login.txtPassWord.Text = "456"
                                       login.btnOK.PerformClick()
                                   End Sub)
        Assert.True(Main.OpenWithLogin(_form, _file))
        Assert.Equal("用户名或密码错误", refused)
        Assert.Equal(UserTypeEnum.Developer, GlobalProperties.User.Type)
        Assert.All(_form.DevelopTabs, Sub(tab) Assert.True(tab.Visible))

        Dim t As Table = GlobalProperties.Tables("Users")
        _form.MainPages.SelectedTab = _form.MainPages.TabPages("Users")
        Application.DoEvents()
        t.Grid.Focus()
        t.Position = t.Rows.Cast(Of Row)().ToList().FindIndex(Function(r) CStr(r("用户名")) = "钱工")
        Assert.Equal({"确定要删除用户钱工吗？"}, JobFormTests.Answering(DialogResult.Yes, Sub() CommandMenuTests.ClickEntry(_form, "项目", "删除用户")))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Users WHERE 用户名 = '钱工'")))
    End Sub

    ''' <summary>
    ''' 用户来源: the users of another table of the project take the place of the project's users;
    ''' the login then lists them.
    ''' </summary>
    <Fact>
    Public Sub UsersAreTakenFromAnotherTable()
        Using cn As New Odbc.OdbcConnection(service.ConnectionString(_file)), cmd As New Odbc.OdbcCommand("CREATE TABLE 账号 (用户名 TEXT, 密码 TEXT, 用户组名 TEXT); INSERT INTO 账号 VALUES ('孙工', '789', '工程师')", cn)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        OnDialog(Of frmSetUserDataTable)(Sub(f)
                                             f.cmbDataTable.SelectedItem = "账号"
                                             f.CheckBox1.Checked = True
                                             f.btnOK.PerformClick()
                                         End Sub)
        CommandMenuTests.ClickEntry(_form, "项目", "用户来源")
        Assert.Equal({"孙工"}, Engine.GetUserView().Cast(Of DataRowView)().Select(Function(r) CStr(r("Username"))))
        Assert.Equal("789", Scalar("SELECT 密码 FROM Users WHERE 用户组名 = '工程师'"))
    End Sub
End Class
