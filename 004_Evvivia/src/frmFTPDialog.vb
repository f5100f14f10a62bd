' Let the user browse an FTP server's folders next to a local folder, then upload, download,
' rename and delete files and make folders. ShowDialog(client, folder) stores the client before
' the form loads, and the Load handler fills the remote folder list and both file grids from it.
' Every action reaches the server through that client and relists the grid it changed. The chosen
' remote folder is kept in RemoteRootFolder, where "/" means the root, and Folder turns it into
' the prefix for remote paths. Both client fields hold the same client and are cleared when the
' form closes.
Option Compare Text
Friend Class frmFTPDialog
    Private WithEvents ftp1 As FTPClient
    Private WithEvents ftp2 As FTPClient
    ''' <summary>
    ''' Nothing until a folder is opened; RefreshRemoteFolders treats Nothing as "/".
    ''' </summary>
    Dim RemoteRootFolder As String
    Dim RefreshOK As Boolean
    Dim LastRefreshTime As Date

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        RefreshRemoteFolders(True)
    End Sub

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click
        OpenRemoteFolder(True)
    End Sub

    ''' <summary>
    ''' Fills the folder list with the remote root folder ("/") and the server's folders under it;
    ''' without force a list that was filled before stays. The files of the remote folder are listed
    ''' again.
    ''' </summary>
    Private Sub RefreshRemoteFolders(ByVal force As Boolean)
        If Not RefreshOK OrElse force Then
            cmbFTPPath.Items.Clear()
            cmbFTPPath.Items.Add("/")
            cmbFTPPath.Items.AddRange(ftp1.GetFolders().ToArray())
            ' A remembered folder that the server no longer lists falls back to the root, so the
            ' selection names an item in the list.
            If Not cmbFTPPath.Items.Contains(If(RemoteRootFolder, "/")) Then RemoteRootFolder = "/"
            cmbFTPPath.SelectedItem = If(RemoteRootFolder, "/")
            RefreshOK = True
            LastRefreshTime = Now
        End If
        ShowRemoteFiles()
    End Sub

    ''' <summary>
    ''' Makes the folder chosen in the list the remote folder, and refreshes the list when asked.
    ''' </summary>
    Private Sub OpenRemoteFolder(ByVal refresh As Boolean)
        ' An empty combo text keeps the current folder.
        If cmbFTPPath.Text <> "" Then RemoteRootFolder = cmbFTPPath.Text
        If refresh Then RefreshRemoteFolders(True) Else ShowRemoteFiles()
    End Sub

    ''' <summary>
    ''' The browse dialog for the column's server (the client) and a local folder.
    ''' </summary>
    Friend Overloads Function ShowDialog(ByVal client As FTPClient, ByVal localFolder As String) As DialogResult
        ftp1 = client
        ftp2 = client
        txtLocFolder.Text = localFolder
        Return ShowDialog()
    End Function

    Private Sub frmFTPDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        RefreshRemoteFolders(False)
        ShowLocalFiles()
    End Sub

    ''' <summary>
    ''' The root becomes "", so Folder() &amp; "/" &amp; "a.txt" gives "/a.txt" at the root and
    ''' "x/a.txt" in folder "x".
    ''' </summary>
    Private Function Folder() As String
        Return If(RemoteRootFolder = "/", "", RemoteRootFolder)
    End Function

    Private Shared Function FileTable(ByVal names As IEnumerable(Of String)) As System.Data.DataTable
        Dim t As New System.Data.DataTable
        t.Columns.Add("文件名")
        For Each n As String In names
            t.Rows.Add(n)
        Next
        Return t
    End Function

    Private Shared Function Selected(ByVal grid As DataGridView) As String
        ' Returns Nothing when no row is current or the row is not bound to a DataRowView.
        ' Otherwise it returns the first column, the file name put there by FileTable.
        Dim v As DataRowView = If(grid.CurrentRow Is Nothing, Nothing, TryCast(grid.CurrentRow.DataBoundItem, DataRowView))
        Return If(v Is Nothing, Nothing, CStr(v(0)))
    End Function

    Private Sub ShowRemoteFiles()
        C1FlexGrid1.DataSource = FileTable(ftp1.GetFileList(Folder()))
    End Sub

    Private Sub ShowLocalFiles()
        ' A local folder that does not exist shows an empty grid instead of failing.
        C1FlexGrid2.DataSource = FileTable(If(IO.Directory.Exists(txtLocFolder.Text), IO.Directory.GetFiles(txtLocFolder.Text).Select(Function(f) IO.Path.GetFileName(f)), Enumerable.Empty(Of String)()))
    End Sub

    Private Sub btnOpenLocFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenLocFolder.Click
        Using d As New FolderBrowserDialog With {.SelectedPath = txtLocFolder.Text}
            If d.ShowDialog() = DialogResult.OK Then txtLocFolder.Text = d.SelectedPath
        End Using
        ' The local grid is relisted even when the folder dialog is cancelled.
        ShowLocalFiles()
    End Sub

    ''' <summary>
    ''' 上传 the local file chosen into the remote folder, 下载 the remote file chosen into the
    ''' local folder; both continue a partial file.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpload.Click
        Dim name As String = Selected(C1FlexGrid2)
        If name Is Nothing Then Return
        Using f As New frmUploadProcess
            ' The upload runs while frmUploadProcess is shown modally over this form. The remote
            ' grid is relisted once it closes, whatever its result.
            f.Upload(ftp2, IO.Path.Combine(txtLocFolder.Text, name), Folder() & "/" & name, True, Me)
        End Using
        ShowRemoteFiles()
    End Sub

    Private Sub btnDownload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDownload.Click
        Dim name As String = Selected(C1FlexGrid1)
        If name Is Nothing Then Return
        Using f As New frmDownProcess
            ' The local grid is relisted once Download returns, whatever its result.
            f.Download(ftp2, Folder() & "/" & name, IO.Path.Combine(txtLocFolder.Text, name), True, Me)
        End Using
        ShowLocalFiles()
    End Sub

    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRename.Click
        Dim name As String = Selected(C1FlexGrid1)
        ' The rename needs a selected file and a non-blank new name in TextBox1. The grid is
        ' relisted only when the client reports success.
        If name IsNot Nothing AndAlso TextBox1.Text.Trim() <> "" AndAlso ftp1.Rename(Folder() & "/" & name, TextBox1.Text.Trim()) Then ShowRemoteFiles()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim name As String = Selected(C1FlexGrid1)
        If name Is Nothing OrElse MessageBox.Show("删除服务器上的文件 " & name & "?", "删除", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
        If ftp1.DeleteFile(Folder() & "/" & name) Then ShowRemoteFiles()
    End Sub

    Private Sub btnMakeDir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMakeDir.Click
        ' A new folder changes the folder list, so the list is refilled, not just the file grid.
        If TextBox1.Text.Trim() <> "" AndAlso ftp1.MakeDir(Folder() & "/" & TextBox1.Text.Trim()) Then RefreshRemoteFolders(True)
    End Sub

    Private Sub frmFTPDialog_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Setting WithEvents fields to Nothing also detaches their handlers, so the client passed
        ' in stops calling this form.
        ftp1 = Nothing
        ftp2 = Nothing
    End Sub

    Private Sub ftp1_ShowError(ByVal message As String) Handles ftp1.ShowError
        MessageBox.Show(message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub OnKeyDownHandler(ByVal sender As Object, ByVal e As KeyEventArgs)
        e.Handled = True
    End Sub

End Class
