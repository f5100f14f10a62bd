Option Compare Text
Imports Evvivia.Syscmd
Imports Evvivia.Printing
Imports Evvivia.WinForm
Namespace Syscmd
''' <summary>
''' 表示Project操作的过程类。
''' </summary>
Partial Public Module Project


    ''' <summary>
    ''' 新建一个项目。
    ''' </summary>
    Public Sub Create()
        Using f As New ProjectEditorForm
            If f.ShowDialog() <> DialogResult.OK Then Return
            If IO.File.Exists(f.FileName) Then Throw New Exception("项目文件已经存在: " & f.FileName)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(f.FileName))
            Using cn As New System.Data.Odbc.OdbcConnection(service.ConnectionString(f.FileName))
                cn.Open()
                Dim run = Sub(sql As String, values As Object())
                              Using command As New System.Data.Odbc.OdbcCommand(sql, cn)
                                  For Each v As Object In values
                                      command.Parameters.AddWithValue("?", v)
                                  Next
                                  command.ExecuteNonQuery()
                              End Using
                          End Sub
                For Each table As String In SystemTables
                    run("CREATE TABLE " & table, {})
                Next
                run("INSERT INTO [" & ProjectConfigTableName & "] (Name, Config) VALUES ('ApplicationName', ?)", {f.txtName.Text})
                Dim sort As Integer = 0
                For Each t As KeyValuePair(Of String, System.Data.DataTable) In f.NewTables
                    run("CREATE TABLE [" & t.Key & "] (_Identify INTEGER PRIMARY KEY AUTOINCREMENT" & String.Concat(t.Value.Rows.Cast(Of System.Data.DataRow)().Where(Function(r) Not r.IsNull(0)).Select(Function(r) ", [" & r(0).ToString() & "] " & ColumnSqlType(r(1).ToString()))) & ")", {})
                    sort += 1
                    run("INSERT INTO [" & DataConfigTableName & "] (Name, Caption, Assembly, Sort) VALUES (?, ?, '', ?)", {t.Key, t.Key, sort})
                Next
            End Using
            _mainForm.OpenProjectFile(f.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' The system tables of a new project (names as SystemNames gives them), as the loader reads them.
    ''' </summary>
    Private ReadOnly Property SystemTables() As String()
        Get
            Return {"[" & ProjectConfigTableName & "] (Name TEXT PRIMARY KEY, Config TEXT)", "[" & DataConfigTableName & "] (Name TEXT PRIMARY KEY, Caption TEXT, Assembly TEXT, Sort INTEGER)",
                "[" & RelationTableName & "] (Name TEXT PRIMARY KEY, ParentTable TEXT, ParentColumn TEXT, ChildTable TEXT, ChildColumn TEXT, CascadeUpdate BIT, CascadeDelete BIT)",
                "[" & TableExtendTableName & "] (TableName TEXT, Name TEXT, BackColor TEXT, ForeColor TEXT)", "[" & OuterDataSourceTableName & "] (Name TEXT PRIMARY KEY, Config TEXT)",
                "[" & ColumnExpressionTableName & "] (TableName TEXT, Name TEXT, Expression TEXT, DataType TEXT, Caption TEXT, Sort INTEGER, Setting TEXT)",
                "[" & RibbonTableName & "] (Id TEXT PRIMARY KEY, Parent TEXT, Type INTEGER, Name TEXT, Text TEXT, Sort INTEGER)",
                "[" & ComponentTableName & "] (Id TEXT PRIMARY KEY, Form TEXT, Name TEXT, Type INTEGER, Text TEXT, X INTEGER, Y INTEGER, Width INTEGER, Height INTEGER, BindingField TEXT, DropForm TEXT, Parent TEXT, Setting TEXT)"}
        End Get
    End Property

    ''' <summary>
    ''' The column type of the database for a type the project editor offers.
    ''' </summary>
    Private Function ColumnSqlType(ByVal type As String) As String
        Select Case type
            Case "整数型" : Return "INTEGER"
            Case "小数型" : Return "REAL"
            Case "日期型" : Return "DATETIME"
            Case "逻辑型" : Return "BOOLEAN"
            Case Else : Return "TEXT"
        End Select
    End Function

    ''' <summary>
    ''' 修改当前项目属性。
    ''' </summary>
    Public Sub ModifyProperty()
        Using f As New PropertyPagesForm
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Puts the project's settings in force in the main window: its title, the captions of the
    ''' table pages, the window's size, the developer lock, the folder watcher; and makes the backup
    ''' when it is due.
    ''' </summary>
    Friend Sub ApplySettings(ByVal form As frmMain)
        Dim s As ProjectSettings = CurrentSettings
        If s.ApplicationName <> "" Then form.Text = s.ApplicationName
        form.MainPages.TabPosition = s.TabPosition
        form.MainPages.TabAlign = s.TabAlign
        If s.MaxForm Then
            form.WindowState = FormWindowState.Maximized
        ElseIf s.FormWidth > 0 AndAlso s.FormHeight > 0 Then
            form.WindowState = FormWindowState.Normal
            form.Size = New Size(s.FormWidth, s.FormHeight)
        End If
        form.ApplyDevelopLock()
        DeviceEvents.WatchFolder()
        Backup()
    End Sub

    ''' <summary>
    ''' The scheduled backup: when a period is set and it has passed since the last backup, the
    ''' project file is copied into the backup folder (name and time) and the time is kept.
    ''' </summary>
    Private Sub Backup()
        Dim s As ProjectSettings = CurrentSettings
        If s.BackPeriod = PeriodEnum.None OrElse s.BackupPath = "" Then Return
        Dim due As Date = If(s.BackPeriod = PeriodEnum.Day, s.LastBackUpdate.AddDays(1), If(s.BackPeriod = PeriodEnum.Week, s.LastBackUpdate.AddDays(7), s.LastBackUpdate.AddMonths(1)))
        If due > Now Then Return
        IO.Directory.CreateDirectory(s.BackupPath)
        IO.File.Copy(ProjectFile, IO.Path.Combine(s.BackupPath, IO.Path.GetFileNameWithoutExtension(ProjectFile) & Now.ToString("_yyyyMMddHHmmss") & FileExtension), True)
        s.LastBackUpdate = Now
        SaveConfigValue("LastBackUpdate", s.LastBackUpdate.ToString("o"))
    End Sub

    ''' <summary>
    ''' 将当前项目另存为一个新的项目。
    ''' </summary>
    Public Sub SaveAs()
        Using f As New FolderNameForm
            If f.ShowDialog() <> DialogResult.OK Then Return
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(f.FileName))
            IO.File.Copy(ProjectFile, f.FileName)
            _mainForm.OpenProjectFile(f.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' 将Project保存为另一种格式。
    ''' </summary>
    Public Sub Export()
        Dim names As New System.Data.DataTable
        Using cn As System.Data.Odbc.OdbcConnection = service.NewConnection(), da As New System.Data.Odbc.OdbcDataAdapter("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite_%'", cn)
            da.Fill(names)
        End Using
        ExportTables("Access 数据库|*.mdb|Access 2007 数据库|*.accdb", names.Rows.Cast(Of System.Data.DataRow)().Select(Function(r) r(0).ToString()))
    End Sub

    ''' <summary>
    ''' Writes the tables with their rows, as the project's database holds them, into a new database
    ''' file the user names (ADOXBuilder).
    ''' </summary>
    Private Sub ExportTables(ByVal filter As String, ByVal tables As IEnumerable(Of String))
        Using d As New SaveFileDialog With {.Filter = filter, .FileName = IO.Path.GetFileNameWithoutExtension(ProjectFile)}
            If d.ShowDialog() <> DialogResult.OK Then Return
            If IO.File.Exists(d.FileName) Then IO.File.Delete(d.FileName)
            Dim builder As New ADOXBuilder(d.FileName)
            Try
                For Each name As String In tables
                    Dim table As New System.Data.DataTable(name)
                    Using cn As System.Data.Odbc.OdbcConnection = service.NewConnection()
                        DataTable.FillTable(New System.Data.Odbc.OdbcCommand("SELECT * FROM [" & name & "]", cn), table)
                    End Using
                    builder.AddTable(table)
                Next
            Finally
                builder.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' 将项目导出为Access项目。
    ''' </summary>
    Public Sub ExportToAccess()
        ExportTables("Access 数据库|*.mdb", ProjectGlobals.TableNames)
    End Sub

    ''' <summary>
    ''' 显示用于设计命令行表达式的命令窗口。
    ''' </summary>
    Public Sub CommandWindow()
        If Output._currentForm Is Nothing Then Output._currentForm = New CodeOutputForm
        Output._currentForm.Show()
        Output._currentForm.Activate()
    End Sub


    ''' <summary>
    ''' 刷新当前项目。
    ''' </summary>
    Public Sub Refresh()
        ' Refreshing reloads the whole project.
        Load()
    End Sub

    ''' <summary>
    ''' 进入主窗体设计器。
    ''' </summary>
    Public Sub MainFormDesigner()
        FormDesigner()
    End Sub

    ''' <summary>
    ''' 进入功能区设计模式。
    ''' </summary>
    Public Sub Redirect()
        Using designer As New RibbonItemsForm(False) With {.DataTable = RibbonRows.Copy()}
            designer.ShowDialog(_mainForm)
        End Using
    End Sub

    ''' <summary>
    ''' 检查是否是最新版本
    ''' </summary>
    Private Sub CheckVertion()
        ' This passes a different argument to CheckUpdate than UpdateEvviVia does.
        SharedStrings.CheckUpdate(2)
    End Sub

    ''' <summary>
    ''' 编辑自定义变量。
    ''' </summary>
    Public Sub Variable()
        Using f As New FlexGridForm
            Dim vars As New System.Data.DataTable("Vars")
            vars.Columns.Add("名称", GetType(String))
            vars.Columns.Add("值", GetType(String))
            Dim known As System.Data.DataTable = GlobalProperties.Vars.VariableTable.BaseTable
            If known IsNot Nothing Then
                For Each r As System.Data.DataRow In known.Rows
                    vars.Rows.Add(r("Name"), Convert.ToString(r("Value")))
                Next
            End If
            f.Text = "自定义变量"
            f.C1FlexGrid1.DataSource = vars
            If f.ShowDialog() <> DialogResult.OK Then Return
            If known IsNot Nothing Then
                For Each r As System.Data.DataRow In known.Rows.Cast(Of System.Data.DataRow)().ToList()
                    If vars.Select("名称 = '" & r("Name").ToString().Replace("'", "''") & "'").Length = 0 Then
                        DeleteConfigValue(VariablePrefix & r("Name").ToString())
                        r.Delete()
                    End If
                Next
                known.AcceptChanges()
            End If
            For Each r As System.Data.DataRow In vars.Rows
                If r.IsNull("名称") Then Continue For
                GlobalProperties.Vars(r("名称").ToString()) = r("值")
                SaveConfigValue(VariablePrefix & r("名称").ToString(), Convert.ToString(r("值")))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' 编辑VB公共代码。
    ''' </summary>
    Public Sub VBCode()
        Using f As New CodeEditorForm
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 设置应用程序引用了其中功能的DLL程序集。
    ''' </summary>
    Public Sub Refrence()
        Using f As New TextInputForm With {.Text = "引用 (每行一个程序集文件)"}
            f.TextBox1.Text = GetConfigValue(ProjectCode.ReferencesKey, "")
            If f.ShowDialog() <> DialogResult.OK Then Return
            SaveConfigValue(ProjectCode.ReferencesKey, f.TextBox1.Text)
        End Using
        ProjectCode.Compile()
    End Sub

    ''' <summary>
    ''' 进入端口属性设置界面。
    ''' </summary>
    Public Sub SetPortWatcher()
        ' The port and SMS commands open the same device watcher settings.
        SetDeviceWatcher()
    End Sub

    ''' <summary>
    ''' 进入短信属性设置界面。
    ''' </summary>
    Public Sub SetSMSWatcher()
        ' A modem with no room for messages is no modem: the stand-in's, as none is attached.
        If New FoxSMSControl().SimMsgcapacity = 0 Then
            MessageBox.Show("没有找到短信猫。", "短信设置", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        SetDeviceWatcher()
    End Sub

    ''' <summary>
    ''' 演示二维码控件
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub QRCode()
        Dim f As New WinForm.Form("二维码", "演示二维码控件", 320, 354)
        Dim text As New WinForm.TextBox("TextBox1")
        text.BaseControl.Bounds = New Rectangle(10, 10, 300, 24)
        Dim code As New WinForm.BarCode("BarCode1") With {.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.QRCode, .QRCodeModuleSize = 2, .Code = "Evvivia"}
        code.BaseControl.Bounds = New Rectangle(10, 44, 300, 300)
        text.Text = code.Code
        AddHandler text.BaseControl.TextChanged, Sub() code.Code = If(text.Text = "", " ", text.Text)
        f.Build({text, code})
        f.Show()
    End Sub
    ''' <summary>
    ''' 检查系统更新
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateEvviVia()
        SharedStrings.CheckUpdate(1)
    End Sub

    ''' <summary>
    ''' 保存项目：saves every data table that has changes.
    ''' </summary>
    Public Sub Save()
        If GlobalProperties.DataTables Is Nothing Then Return
        ProjectCode.RaiseProjectEvent("BeforeSaveProject", EventArgs.Empty)
        Table.EndEdit()
        For Each dt As DataTable In GlobalProperties.DataTables
            If dt.HasChanges Then dt.Save()
        Next
        ProjectCode.RaiseProjectEvent("AfterSaveProject", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' 检查更新：looks in GlobalProperties.UpdatePath for a newer version and reports what it finds.
    ''' </summary>
    Public Sub Update()
        SharedStrings.CheckUpdate(1)
    End Sub
    ''' <summary>
    ''' Reads the data of every table of the project from the database again.
    ''' </summary>
    Private Sub Load()
        If GlobalProperties.DataTables Is Nothing Then Return
        For Each dt As DataTable In GlobalProperties.DataTables
            Table.Reload(dt)
        Next
    End Sub

    ''' <summary>
    ''' Opens the form designer.
    ''' </summary>
    Private Sub FormDesigner()
        Dim f As New frmMdi
        f.Show()
    End Sub

    ''' <summary>
    ''' The port watcher settings: the serial ports the project watches ("name:baud", comma
    ''' separated; the ports of this computer are listed), kept with the project (SysProject row
    ''' "Ports") and opened at once; data coming in on them runs the project's DataReceived.
    ''' </summary>
    Private Sub SetDeviceWatcher()
        Dim names As List(Of String) = GlobalProperties.Ports.PortNames
        Dim current As String = String.Join(",", GlobalProperties.Ports.Values.Select(Function(p) p.PortName & ":" & p.BaudRate))
        Dim value As String = InputBox("监视的串口（名称:波特率，多个用逗号分隔）。" & If(names.Count = 0, "本机没有可用的串口。", "本机可用的串口：" & String.Join(", ", names)), "端口设置", current)
        If value = "" OrElse value = current Then Return
        Using cn As New Odbc.OdbcConnection(ConnectionString(GlobalProperties.ProjectFile))
            cn.Open()
            Using del As New Odbc.OdbcCommand("DELETE FROM [" & ProjectConfigTableName & "] WHERE Name = ?", cn), ins As New Odbc.OdbcCommand("INSERT INTO [" & ProjectConfigTableName & "] (Name, Config) VALUES (?, ?)", cn)
                del.Parameters.AddWithValue("Name", "Ports")
                del.ExecuteNonQuery()
                ins.Parameters.AddWithValue("Name", "Ports")
                ins.Parameters.AddWithValue("Config", value)
                ins.ExecuteNonQuery()
            End Using
        End Using
        DeviceEvents.WatchPorts(value)
    End Sub

    ''' <summary>
    ''' 设置此程序的加密锁
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetUKey()
        Dim name As String = IssueName()
        If name = "" Then Throw New Exception("错误100")
        SaveConfigValue("IssueName", name)
    End Sub

    ''' <summary>
    ''' 增加用户: a new user of the project (table Users: name, password, group, developer or not),
    ''' given in UserEditForm, who can then log in.
    ''' </summary>
    Public Sub AddUser()
        EditUser(Nothing)
    End Sub

    ''' <summary>
    ''' 修改用户: the current user of the table Users (the current row where the current table shows
    ''' that table) edited in UserEditForm.
    ''' </summary>
    Public Sub EditUser()
        EditUser(CurrentUserRow())
    End Sub

    ''' <summary>
    ''' 删除用户: the current user of the table Users deleted, after the user says yes.
    ''' </summary>
    Public Sub DeleteUser()
        Dim row As System.Data.DataRow = CurrentUserRow()
        If MessageBox.Show("确定要删除用户" & row("用户名").ToString() & "吗？", "删除用户", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
        row.Delete()
        GlobalProperties.DataTables("Users").Save()
    End Sub

    Private Sub EditUser(ByVal row As System.Data.DataRow)
        Dim users As DataTable = GlobalProperties.DataTables("Users")
        Using f As New UserEditForm(users.BaseTable, row)
            If f.ShowDialog() = DialogResult.OK Then users.Save()
        End Using
    End Sub

    ''' <summary>
    ''' The row of the table Users that is current in the current table.
    ''' </summary>
    Private Function CurrentUserRow() As System.Data.DataRow
        Dim t As Evvivia.Table = GlobalProperties.CurrentTable
        If t Is Nothing OrElse t.DataTable IsNot GlobalProperties.DataTables("Users") OrElse t.Current Is Nothing Then Throw New Exception("请先在用户表中选择一个用户。")
        Return t.Current.BaseDataRow
    End Function

    ''' <summary>
    ''' 用户来源: the project's users taken from another table (frmSetUserDataTable).
    ''' </summary>
    Public Sub UserTable()
        Using f As New frmSetUserDataTable
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 条码生成器: the barcode of the text typed, and the batch labels of the current table's rows.
    ''' </summary>
    Public Sub BarCodeGenerator()
        Using f As New BarCodeGeneratorForm
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 指纹录入: frmEnroll, which tells whether a fingerprint reader is attached.
    ''' </summary>
    Public Sub FingerEnroll()
        Using f As New frmEnroll
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' 摄像头: the camera's snapshot; with no camera the user is told.
    ''' </summary>
    Public Sub CameraSnapshot()
        Dim cam As New Camera
        If cam.Image Is Nothing Then
            MessageBox.Show("没有找到摄像头。", "摄像头", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Clipboard.SetImage(cam.Image)
    End Sub

End Module
End Namespace
