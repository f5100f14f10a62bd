Option Compare Text

''' <summary>
''' The files of a file or picture column: the names a cell keeps (split by the column's
''' separator), where each is (a full path; else a name under the project's attachment folder, or
''' on the column's FTP server when the column is remote), adding, opening and deleting them.
''' </summary>
Partial Public Class DataCol

    ''' <summary>
    ''' Between the names a cell keeps: the column's separator, else a line break.
    ''' </summary>
    Private ReadOnly Property FileSeparator() As String
        Get
            Return If(String.IsNullOrEmpty(Separator), vbCrLf, Separator)
        End Get
    End Property

    ''' <summary>
    ''' The names the row's cell of this column keeps.
    ''' </summary>
    Friend Function GetFiles(ByVal row As DataRow) As List(Of String)
        If row Is Nothing Then Return New List(Of String)
        Return CStr(If(row(Name), "")).Split({FileSeparator}, StringSplitOptions.RemoveEmptyEntries).Select(Function(f) f.Trim()).Where(Function(f) f <> "").ToList()
    End Function

    Private Sub SetFiles(ByVal row As DataRow, ByVal files As List(Of String))
        row(Name) = If(files.Count = 0, Nothing, String.Join(FileSeparator, files))
    End Sub

    ''' <summary>
    ''' The client of the column's FTP server (Host, Account, Password, RootDir, UTF8).
    ''' </summary>
    Friend Function GetFTPClient() As FTPClient
        If _FTPClient Is Nothing Then _FTPClient = New FTPClient(Host, Account, Password, RootDir, UTF8)
        Return _FTPClient
    End Function

    ''' <summary>
    ''' Where a name of the cell is on this machine: a full path is itself; another name is under
    ''' the attachment folder (for a remote column: its downloaded copy).
    ''' </summary>
    Friend Function LocalFile(ByVal name As String) As String
        If IO.Path.IsPathRooted(name) Then Return name
        Return IO.Path.Combine(GlobalProperties.AttachPath, name.Replace("/", "\"))
    End Function

    Private Shared Function RemoteName(ByVal name As String) As String
        Return name.Replace("\", "/")
    End Function

    ''' <summary>
    ''' Adds the files to the row's cell. For each: BeforeAttachFile (it may cancel, change the
    ''' subfolder or the name); a remote column uploads it to its server (frmUploadProcess), another
    ''' copies it into the attachment folder when AutoCopyAttachFile says so (CopyOptionsForm asks
    ''' when the column leaves it open), else keeps its full path. A name already there asks
    ''' ConflictChoiceForm: keep that file, or replace it. The names added.
    ''' </summary>
    Friend Function AttachFiles(ByVal row As DataRow, ByVal files As IEnumerable(Of String)) As List(Of String)
        Dim added As New List(Of String)
        Dim copy As BooleanEnum = AutoCopyAttachFile, conflict As Integer = -1
        For Each file As String In files
            Dim e As New BeforeAttachFileEvents(Me, row, DefaultFolder, file)
            ProjectCode.RaiseProjectEvent("BeforeAttachFile", e)
            If e.Cancelled Then Continue For
            Dim name As String = If(String.IsNullOrEmpty(e.SubFolder), e.FileName, e.SubFolder.TrimEnd("\"c, "/"c) & "\" & e.FileName)
            If Not Remote Then
                If copy = BooleanEnum.Default Then
                    Using f As New CopyOptionsForm
                        If f.ShowDialog() <> DialogResult.OK Then Exit For
                        copy = If(f.rdoCopy.Checked, BooleanEnum.True, BooleanEnum.False)
                        If f.chkAuto.Checked Then _Setting.AutoCopyAttachFile = copy
                    End Using
                End If
                If copy = BooleanEnum.False Then
                    added.Add(file)
                    Continue For
                End If
            End If
            If If(Remote, GetFTPClient().GetFileSize(RemoteName(name)) >= 0, IO.File.Exists(LocalFile(name))) Then
                Dim choice As Integer = conflict
                If choice < 0 Then
                    Using f As New ConflictChoiceForm
                        f.Label1.Text = "附件中已有文件 " & name & "，如何处理?"
                        If f.ShowDialog() <> DialogResult.OK Then Exit For
                        choice = If(f.rdoRemain.Checked, 0, 1)
                        If f.chkAuto.Checked Then conflict = choice
                    End Using
                End If
                If choice = 0 Then
                    added.Add(name)
                    Continue For
                End If
            End If
            If Remote Then
                Using f As New frmUploadProcess
                    If f.Upload(GetFTPClient(), file, RemoteName(name), False) <> DialogResult.OK Then Continue For
                End Using
            Else
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(LocalFile(name)))
                IO.File.Copy(file, LocalFile(name), True)
            End If
            added.Add(name)
        Next
        AddFileNames(row, added)
        Return added
    End Function

    ''' <summary>
    ''' Adds the names the cell does not keep yet (files already in place, e.g. on the server).
    ''' </summary>
    Friend Sub AddFileNames(ByVal row As DataRow, ByVal names As IEnumerable(Of String))
        Dim all As List(Of String) = GetFiles(row)
        all.AddRange(names.Where(Function(n) Not all.Contains(n)))
        SetFiles(row, all)
    End Sub

    ''' <summary>
    ''' Takes the name out of the row's cell after BeforeDeleteFile; the file itself is deleted (in
    ''' the attachment folder or on the server, never a full path kept) when the handler asks for
    ''' it, else when AutoDeleteAttachFile is on.
    ''' </summary>
    Friend Function DeleteFile(ByVal row As DataRow, ByVal name As String) As Boolean
        Dim e As New BeforeDeleteFileEventArgs(Me, row, name)
        ProjectCode.RaiseProjectEvent("BeforeDeleteFile", e)
        If e.Cancel Then Return False
        Dim files As List(Of String) = GetFiles(row)
        files.Remove(name)
        SetFiles(row, files)
        If If(e.HaveSetDeleteMode, e.DeleteLocalFile, AutoDeleteAttachFile = BooleanEnum.True) AndAlso Not IO.Path.IsPathRooted(name) Then
            If Remote Then GetFTPClient().DeleteFile(RemoteName(name))
            If IO.File.Exists(LocalFile(name)) Then IO.File.Delete(LocalFile(name))
        End If
        Return True
    End Function

    ''' <summary>
    ''' The file of the name on this machine, after BeforeOpenFile; a remote column's file is
    ''' downloaded (frmDownProcess) when there is no copy yet, or again when the handler or
    ''' AutoUpdate asks. Nothing when cancelled or not had.
    ''' </summary>
    Friend Function GetLocalFile(ByVal row As DataRow, ByVal name As String) As String
        Dim e As New BeforeOpenFileEventArgs(Me, row, name)
        e.AutoUpdate = AutoUpdate
        ProjectCode.RaiseProjectEvent("BeforeOpenFile", e)
        If e.Cancel Then Return Nothing
        Dim file As String = LocalFile(e.FileName)
        If Remote AndAlso Not IO.Path.IsPathRooted(e.FileName) AndAlso (e.UpdateFile OrElse Not IO.File.Exists(file)) Then
            Using f As New frmDownProcess
                If f.Download(GetFTPClient(), RemoteName(e.FileName), file, False) <> DialogResult.OK Then Return Nothing
            End Using
        End If
        Return If(IO.File.Exists(file), file, Nothing)
    End Function

    ''' <summary>
    ''' Opens the file with the program the system gives its kind; without one the error is shown.
    ''' </summary>
    Friend Sub OpenFile(ByVal row As DataRow, ByVal name As String)
        Dim file As String = GetLocalFile(row, name)
        Try
            If file IsNot Nothing Then System.Diagnostics.Process.Start(New ProcessStartInfo(file) With {.UseShellExecute = True})
        Catch ex As System.ComponentModel.Win32Exception
            MessageBox.Show(ex.Message, "打开文件", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
