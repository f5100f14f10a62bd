Imports System.Net
Imports Evvivia

''' <summary>
''' Behind the key check: attachments (编辑|插入附件), the file manager and picture viewer, the FTP
''' client and dialogs against a real FTP server (Debian's python3-pyftpdlib on 127.0.0.1, a free
''' high port, a temp folder), and the folder watcher, on a temp copy of the shipped project.
''' </summary>
Public Class AttachmentTests
    Inherits JobTests

    Private ReadOnly _temp As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "att" & Guid.NewGuid().ToString("N"))).FullName
    Private _server As Diagnostics.Process
    Private _host As String

    Public Overrides Sub Dispose()
        If _server IsNot Nothing AndAlso Not _server.HasExited Then _server.Kill()
        _server?.WaitForExit(5000)
        MyBase.Dispose()
        IO.Directory.Delete(_temp, True)
    End Sub

    ''' <summary>
    ''' Starts the FTP server (user ftpuser, password secret) on its own folder; the folder.
    ''' </summary>
    Private Function StartServer() As String
        Dim folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(_temp, "server")).FullName
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Dim python As String = If(IO.File.Exists("/usr/bin/python3"), "/usr/bin/python3", "python3")
        _server = Diagnostics.Process.Start(New ProcessStartInfo(python, $"-m pyftpdlib -i 127.0.0.1 -p {port} -w -d ""{folder}"" -u ftpuser -P secret") With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        _server.BeginErrorReadLine()
        _server.BeginOutputReadLine()
        _host = "127.0.0.1:" & port
        For i As Integer = 1 To 100
            Try
                Using c As New Sockets.TcpClient("127.0.0.1", port)
                    Return folder
                End Using
            Catch ex As Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New InvalidOperationException("FTP server did not start")
    End Function

    ''' <summary>A file of the given size with varied bytes.</summary>
    Private Function MakeFile(ByVal name As String, ByVal size As Integer) As String
        Dim file As String = IO.Path.Combine(_temp, name)
        IO.File.WriteAllBytes(file, Enumerable.Range(0, size).Select(Function(i) CByte((i * 7 + i \ 251) Mod 256)).ToArray())
        Return file
    End Function

    ''' <summary>
    ''' FTP: a file sent half, then uploaded with resume through frmUploadProcess, and downloaded
    ''' half, then with resume through frmDownProcess, compare equal byte for byte; a wrong password
    ''' is reported by the client, not thrown.
    ''' </summary>
    <Fact>
    Public Sub FtpUploadAndDownloadResume()
        Dim server As String = StartServer()
        Dim source As String = MakeFile("数据.bin", 300000)
        IO.File.WriteAllBytes(IO.Path.Combine(server, "数据.bin"), IO.File.ReadAllBytes(source).Take(100000).ToArray())
        Dim ftp As New FTPClient(_host, "ftpuser", "secret")
        Assert.Equal(DialogResult.OK, New frmUploadProcess().Upload(ftp, source, "数据.bin", True))
        Assert.Equal(IO.File.ReadAllBytes(source), IO.File.ReadAllBytes(IO.Path.Combine(server, "数据.bin")))
        Dim local As String = IO.Path.Combine(_temp, "下载", "数据.bin")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(local))
        IO.File.WriteAllBytes(local, IO.File.ReadAllBytes(source).Take(123457).ToArray())
        Assert.Equal(DialogResult.OK, New frmDownProcess().Download(ftp, "数据.bin", local, True))
        Assert.Equal(IO.File.ReadAllBytes(source), IO.File.ReadAllBytes(local))

        Dim wrong As New FTPClient(_host, "ftpuser", "wrong")
        Dim shown As New List(Of String)
        AddHandler wrong.ShowError, Sub(m) shown.Add(m)
        Assert.False(wrong.Connect())
        Assert.Contains("530", Assert.Single(shown))
    End Sub

    ''' <summary>
    ''' Answers the modal forms as they show, in turn: each fill gets the form of that type name
    ''' (DialogForm: the file dialog) and presses its button.
    ''' </summary>
    Private Shared Sub Answer(ByVal ParamArray steps() As (Name As String, Fill As Action(Of Form)))
        Dim i As Integer = 0
        JobTablesTests.Later(Function()
                                 Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.Modal AndAlso x.GetType().Name = steps(i).Name)
                                 If f Is Nothing Then Return False
                                 steps(i).Fill(f)
                                 i += 1
                                 Return i = steps.Length
                             End Function)
    End Sub

    ''' <summary>Names the file in the open file dialog and presses Open.</summary>
    Private Shared Function Choose(ByVal file As String) As (String, Action(Of Form))
        Return ("DialogForm", Sub(dialog)
                                  Dim label As Control = dialog.Controls.OfType(Of Label)().First(Function(l) l.Text = "File name:")
                                  dialog.Controls.OfType(Of ComboBox)().OrderBy(Function(c) Math.Abs(c.Top - label.Top)).First().Text = file
                                  dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                              End Sub)
    End Function

    ''' <summary>Makes the row's cell of the column current (the grid entered first).</summary>
    Private Shared Function Enter(ByVal row As Integer, ByVal column As String) As DataCol
        Dim t As Table = GlobalProperties.Tables("维修工单")
        Dim g As DataGridView = t.Grid
        g.Focus()
        Application.DoEvents()
        g.CurrentCell = g.Rows(row).Cells(g.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = column).Index)
        Return t.DataTable.DataCols(column)
    End Function

    ''' <summary>
    ''' 插入附件: a file copied into the attachment folder's subfolder after CopyOptionsForm (not asked
    ''' again), the same file again asks ConflictChoiceForm (kept: listed once); on a remote column
    ''' a file is uploaded to the column's server folder. Each name is kept in the cell.
    ''' </summary>
    <Fact>
    Public Sub InsertFileStoresLocallyOrOnTheServerAndAsksOnConflict()
        Dim server As String = StartServer()
        Dim note As String = MakeFile("说明.txt", 2000), photo As String = MakeFile("照片.png", 5000)
        Dim local As DataCol = Enter(1, "特殊说明")
        ProjectGlobals.IsDesignMode = True
        local.DefaultFolder = "工单"
        ProjectGlobals.IsDesignMode = False
        Answer(Choose(note), ("CopyOptionsForm", Sub(f)
                                                    DirectCast(f, CopyOptionsForm).chkAuto.Checked = True
                                                    DirectCast(f, CopyOptionsForm).Button1.PerformClick()
                                                End Sub))
        CommandMenuTests.ClickEntry(_form, "编辑", "插入附件")
        Dim stored As String = IO.Path.Combine(IO.Path.GetDirectoryName(_file), "Attachments", "工单", "说明.txt")
        Assert.Equal(IO.File.ReadAllBytes(note), IO.File.ReadAllBytes(stored))
        Dim asked As Boolean
        Answer(Choose(note), ("ConflictChoiceForm", Sub(f)
                                                       asked = True
                                                       DirectCast(f, ConflictChoiceForm).Button1.PerformClick()
                                                   End Sub))
        CommandMenuTests.ClickEntry(_form, "编辑", "插入附件")
        Assert.True(asked)
        Assert.Equal({"工单\说明.txt"}, local.GetFiles(GlobalProperties.CurrentTable.Current.DataRow))

        Dim remote As DataCol = Enter(1, "服务跟踪")
        remote.Remote = True
        remote.Host = _host
        remote.Account = "ftpuser"
        remote.Password = "secret"
        remote.RootDir = "附件"
        Answer(Choose(photo))
        CommandMenuTests.ClickEntry(_form, "编辑", "插入附件")
        Assert.Equal(IO.File.ReadAllBytes(photo), IO.File.ReadAllBytes(IO.Path.Combine(server, "附件", "照片.png")))
        Assert.Equal("照片.png", GlobalProperties.Tables("维修工单").Rows(1)("服务跟踪"))
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' GlobalProperties.FileWatcher: a file made and written in the watched folder reaches the
    ''' handlers once (its last change), after the delay; another kind of file does not.
    ''' </summary>
    <Fact>
    Public Sub FileWatcherRaisesOneMergedEventForAFile()
        Dim w As FileSystemWatcher = GlobalProperties.FileWatcher
        Dim seen As New List(Of String)
        Dim changed As FileSystemWatcher.ChangedEventHandler = Sub(s, e) seen.Add(e.Name)
        Dim created As FileSystemWatcher.CreatedEventHandler = Sub(s, e) seen.Add(e.Name)
        w.Enabled = True
        Try
            w.Path = _temp
            w.Filter = "*.txt"
            w.Delay = 500
            AddHandler w.Changed, changed
            AddHandler w.Created, created
            IO.File.WriteAllText(IO.Path.Combine(_temp, "a.txt"), "1")
            IO.File.AppendAllText(IO.Path.Combine(_temp, "a.txt"), "2")
            IO.File.WriteAllText(IO.Path.Combine(_temp, "b.dat"), "1")
            Dim until As Date = Now.AddSeconds(5)
            Do While Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop
            Assert.Equal({"a.txt"}, seen)
        Finally
            RemoveHandler w.Changed, changed
            RemoveHandler w.Created, created
            w.Enabled = False
        End Try
    End Sub

    ''' <summary>Sets the column to a remote one on the test's server, under the folder 附件.</summary>
    Private Sub MakeRemote(ByVal c As DataCol)
        c.Remote = True
        c.Host = _host
        c.Account = "ftpuser"
        c.Password = "secret"
        c.RootDir = "附件"
    End Sub

    ''' <summary>
    ''' A remote file column's FileManager adds a file (uploaded) and lists it, and deletes it from
    ''' the cell and the server; a picture column's PictureViewer shows the picture added and its
    ''' 全屏 shows it in ImageViewerForm.
    ''' </summary>
    <Fact>
    Public Sub FileManagerAndPictureViewerAddListAndDeleteARowsFiles()
        Dim server As String = StartServer()
        Dim doc As String = MakeFile("文档.txt", 3000), picture As String = IO.Path.Combine(_temp, "图.png")
        Using b As New Bitmap(40, 30)
            b.Save(picture, Imaging.ImageFormat.Png)
        End Using
        Dim files As DataCol = Enter(2, "服务跟踪"), pictures As DataCol = GlobalProperties.Tables("维修工单").DataTable.DataCols("特殊说明")
        MakeRemote(files)
        files.ExtendColumnType = ExtendColumnTypeEnum.File
        pictures.ExtendColumnType = ExtendColumnTypeEnum.Image
        ProjectGlobals.IsDesignMode = True
        files.AutoDeleteAttachFile = BooleanEnum.True
        pictures.AutoCopyAttachFile = BooleanEnum.True
        ProjectGlobals.IsDesignMode = False
        Dim manager As WinForm.FileManager = GlobalProperties.Tables("维修工单").Cols("服务跟踪").FileManager
        Dim viewer As WinForm.PictureViewer = GlobalProperties.Tables("维修工单").Cols("特殊说明").PictureViewer
        Using host As New Form
            host.Controls.Add(manager.BaseControl)
            host.Controls.Add(viewer.BaseControl)
            viewer.BaseControl.Left = 370
            host.Show()
            Answer(Choose(doc))
            JobFormTests.Raise(manager.AddCommand, "OnClick", EventArgs.Empty)
            Assert.Equal({"文档.txt"}, manager.Files)
            Assert.True(IO.File.Exists(IO.Path.Combine(server, "附件", "文档.txt")))
            manager.SelectedItem = "文档.txt"
            JobFormTests.Raise(manager.DeleteCommand, "OnClick", EventArgs.Empty)
            Assert.Empty(manager.Files)
            Assert.False(IO.File.Exists(IO.Path.Combine(server, "附件", "文档.txt")))

            Answer(Choose(picture))
            JobFormTests.Raise(viewer.AddCommand, "OnClick", EventArgs.Empty)
            Assert.Equal("图.png", viewer.SelectedItem)
            Dim shown As Size
            Answer(("ImageViewerForm", Sub(f)
                                           shown = DirectCast(f, ImageViewerForm).PictureViewer1.C1PictureBox1.Image.Size
                                           f.Close()
                                       End Sub))
            JobFormTests.Raise(viewer.FullViewCommand, "OnClick", EventArgs.Empty)
            Assert.Equal(New Size(40, 30), shown)
        End Using
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 编辑|FTP管理 on a remote column: frmFTPDialog lists the server's folders and, once one is
    ''' opened, its files; 上传 sends the local file chosen into that folder. 插入远程文件 adds the
    ''' server's files chosen in frmFTPSelectFile to the cell.
    ''' </summary>
    <Fact>
    Public Sub FtpManagerListsTheServersFoldersAndUploads()
        Dim server As String = StartServer()
        IO.Directory.CreateDirectory(IO.Path.Combine(server, "附件", "工单"))
        IO.File.WriteAllText(IO.Path.Combine(server, "附件", "工单", "旧.txt"), "old")
        MakeRemote(Enter(0, "服务跟踪"))
        IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetDirectoryName(_file), "Attachments"))
        IO.File.WriteAllText(IO.Path.Combine(IO.Path.GetDirectoryName(_file), "Attachments", "新.txt"), "new")
        Dim folders As String = "", listed As String = ""
        Answer(("frmFTPDialog", Sub(f)
                                    Dim d As frmFTPDialog = DirectCast(f, frmFTPDialog)
                                    folders = String.Join("|", d.cmbFTPPath.Items.Cast(Of String)())
                                    d.cmbFTPPath.SelectedItem = "/工单"
                                    d.btnOpen.PerformClick()
                                    listed = String.Join("|", DirectCast(d.C1FlexGrid1, DataGridView).Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(r.Cells.Count - 1).Value)))
                                    d.btnUpload.PerformClick()
                                    d.Close()
                                End Sub))
        CommandMenuTests.ClickEntry(_form, "编辑", "FTP管理")
        Assert.Equal("/|/工单", folders)
        Assert.Equal("旧.txt", listed)
        Assert.Equal("new", IO.File.ReadAllText(IO.Path.Combine(server, "附件", "工单", "新.txt")))
        Answer(("frmFTPSelectFile", Sub(f)
                                        Dim d As frmFTPSelectFile = DirectCast(f, frmFTPSelectFile)
                                        d.cmbFTPPath.SelectedItem = "/工单"
                                        DirectCast(d.C1FlexGrid1, DataGridView).SelectAll()
                                        d.btnOK.PerformClick()
                                    End Sub))
        CommandMenuTests.ClickEntry(_form, "编辑", "插入远程文件")
        Assert.Equal({"工单/新.txt", "工单/旧.txt"}, GlobalProperties.Tables("维修工单").DataTable.DataCols("服务跟踪").GetFiles(GlobalProperties.Tables("维修工单").Current.DataRow).Skip(1).OrderBy(Function(n) n))
    End Sub
End Class
