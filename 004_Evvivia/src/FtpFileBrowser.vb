Option Compare Text

Partial Friend Class FtpFileBrowser
    Inherits System.Windows.Forms.UserControl

#Region " 私有变量 "
    ''' <summary>
    ''' Friend, so other code in the assembly can read it directly as well as through AutoUpdate.
    ''' </summary>
    Friend _autoUpdateEnabled As Boolean
    ''' <summary>
    ''' The command handlers check this too, not only the label states, so a command raised without
    ''' the label being enabled is still refused when the value is True.
    ''' </summary>
    Private _readOnly As BooleanEnum
    Private _fileString As String
    ''' <summary>
    ''' Set through the FTPClient property and replaced by Connect_Click with a client built by the
    ''' bound column.
    ''' </summary>
    Private _ftpClient As FTPClient
    ''' <summary>
    ''' Set to True by each ShowFiles call.
    ''' </summary>
    Private _loaded As Boolean
#End Region

    ''' <summary>
    ''' Checked by ListBox1_DoubleClick; when False, a double-click on a file does nothing.
    ''' </summary>
    Private _DoubleClickOpen As Boolean

    ''' <summary>
    ''' Declared WithEvents so the browser can handle events raised by its Binding.
    ''' </summary>
    Private WithEvents bdm As Binding

    ''' <summary>
    ''' Expected in the form "table.column". Column() returns Nothing unless a split on '.' gives
    ''' exactly two parts.
    ''' </summary>
    Private _bindingField As String
    Private _commandVisible As Boolean = True
    Private _openEnabled As Boolean = True

    Public Property BindingField() As String
        Get
            Return _bindingField
        End Get
        Set(ByVal value As String)
            _bindingField = value
        End Set
    End Property

    ''' <summary>
    ''' True disables the commands that change the file list.
    ''' </summary>
    Public Property [ReadOnly]() As BooleanEnum
        Get
            Return _readOnly
        End Get
        Set(ByVal value As BooleanEnum)
            _readOnly = value
            ' Only the four commands that change the attached files are disabled. Open, SaveAs,
            ' Manager, FullView and Connect stay usable on a read-only browser.
            For Each l As Label In New Label() {Add, Folder, Delete, Clear}
                l.Enabled = (value <> BooleanEnum.True)
            Next
        End Set
    End Property

    Public Property CommandVisible() As Boolean
        Get
            Return _commandVisible
        End Get
        Set(ByVal value As Boolean)
            _commandVisible = value
            ' Shows or hides all nine command labels together. Enabled states set by ReadOnly and
            ' OpenEnabled are left as they are.
            For Each l As Label In New Label() {Add, Folder, Clear, Delete, Open, Manager, SaveAs, FullView, Connect}
                l.Visible = value
            Next
        End Set
    End Property

    Public Property OpenEnabled() As Boolean
        Get
            Return _openEnabled
        End Get
        Set(ByVal value As Boolean)
            _openEnabled = value
            ' Open_Click also checks _openEnabled, so the flag still holds if the label is clicked
            ' while enabled.
            Open.Enabled = value
        End Set
    End Property

    Public Property DoubleClickOpen() As Boolean
        Get
            Return _DoubleClickOpen
        End Get
        Set(ByVal value As Boolean)
            _DoubleClickOpen = value
        End Set
    End Property

    Public Property SelectedItem() As String
        Get
            ' With no selection, CStr(Nothing) gives Nothing, so callers get Nothing rather than
            ' an empty string.
            Return CStr(ListBox1.SelectedItem)
        End Get
        Set(ByVal value As String)
            ListBox1.SelectedItem = value
        End Set
    End Property

    ''' <summary>
    ''' The files in the list, in their order.
    ''' </summary>
    Public Property Files() As List(Of String)
        Get
            ' Builds a new list on each read, so changes made to the returned list do not reach
            ' the ListBox; assign Files to change the displayed items.
            Return ListBox1.Items.Cast(Of Object).Select(Function(f) CStr(f)).ToList()
        End Get
        Set(ByVal value As List(Of String))
            ' Assigning Nothing just empties the list, which is how ShowFiles shows "no column".
            ListBox1.Items.Clear()
            If value IsNot Nothing Then ListBox1.Items.AddRange(value.ToArray())
        End Set
    End Property

    ''' <summary>
    ''' The command accessors hand out the labels themselves, so a host can change their text, style
    ''' or visibility one by one.
    ''' </summary>
    Public ReadOnly Property AddCommand() As Label
        Get
            Return Add
        End Get
    End Property
    Public ReadOnly Property AddFolderCommand() As Label
        Get
            Return Folder
        End Get
    End Property
    Public ReadOnly Property ClearCommand() As Label
        Get
            Return Clear
        End Get
    End Property
    Public ReadOnly Property DeleteCommand() As Label
        Get
            Return Delete
        End Get
    End Property
    Public ReadOnly Property OpenCommand() As Label
        Get
            Return Open
        End Get
    End Property
    Public ReadOnly Property ManagerCommand() As Label
        Get
            Return Manager
        End Get
    End Property
    Public ReadOnly Property SaveAsCommand() As Label
        Get
            Return SaveAs
        End Get
    End Property
    Public ReadOnly Property FullViewCommand() As Label
        Get
            Return FullView
        End Get
    End Property
    Public ReadOnly Property ConnectCommand() As Label
        Get
            Return Connect
        End Get
    End Property

    Public Property FTPClient() As FTPClient
        Get
            Return _ftpClient
        End Get
        Set(ByVal value As FTPClient)
            _ftpClient = value
        End Set
    End Property

    Public Property AutoUpdate() As Boolean
        Get
            Return _autoUpdateEnabled
        End Get
        Set(ByVal value As Boolean)
            _autoUpdateEnabled = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The column (BindingField: table.column) and the table's current row the files belong to.
    ''' </summary>
    Private Function Column() As DataCol
        ' If() turns a Nothing binding into "", which splits to one part and yields Nothing. For
        ' example, "Orders.Attach" gives {"Orders", "Attach"}, while "Orders" or "a.b.c" give no
        ' column.
        Dim parts() As String = If(_bindingField, "").Split("."c)
        Dim t As Table = If(parts.Length = 2, GlobalProperties.Tables(parts(0)), Nothing)
        Return If(t Is Nothing, Nothing, t.DataTable.DataCols(parts(1)))
    End Function

    Private Function Row() As DataRow
        ' Only the table name before the first '.' is used, e.g. "Orders" from "Orders.Attach".
        ' The result is Nothing when that table has no current row.
        Dim t As Table = GlobalProperties.Tables(_bindingField.Split("."c)(0))
        Return If(t.Current Is Nothing, Nothing, t.Current.DataRow)
    End Function

    ''' <summary>
    ''' Lists the files of the current row's cell.
    ''' </summary>
    Friend Sub ShowFiles()
        Dim c As DataCol = Column()
        ' The file names come from the column for the current row. Without a column, the list is
        ' cleared.
        Files = If(c Is Nothing, Nothing, c.GetFiles(Row()))
        _loaded = True
    End Sub

    Private Sub FtpFileBrowser_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        ' Reloads every time the control becomes visible, so the list follows whatever row is
        ' current at that moment.
        If Visible Then ShowFiles()
    End Sub

    ''' <summary>
    ''' Adds the files after BeforeAddFile (a folder: its files), then attaches them to the row.
    ''' </summary>
    Private Sub AddFiles(ByVal paths As IEnumerable(Of String), ByVal isDir As Boolean)
        Dim c As DataCol = Column(), r As DataRow = Row()
        ' Both a column and a current row are needed to attach anything. Otherwise the selected
        ' paths are dropped silently.
        If c Is Nothing OrElse r Is Nothing Then Return
        Dim files As New List(Of String)
        For Each p As String In paths
            ' Each path goes through the project's BeforeAddFile event on its own. A handler can
            ' cancel it or replace e.Path, and the replaced path is the one used.
            Dim e As New BeforeAddFileEventArgs(c, r, p, isDir)
            ProjectCode.RaiseProjectEvent("BeforeAddFile", e)
            If e.Cancel Then Continue For
            ' A folder contributes only the files directly inside e.Path, because GetFiles without
            ' a search option does not recurse. A single file becomes a one-element array.
            files.AddRange(If(isDir, IO.Directory.GetFiles(e.Path), {e.Path}))
        Next
        ' All accepted files are attached in one call, then the list is reloaded from the column
        ' so it shows what was actually stored.
        c.AttachFiles(r, files)
        ShowFiles()
    End Sub

    Private Sub Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Add.Click
        If _readOnly = BooleanEnum.True OrElse Column() Is Nothing Then Return
        ' Column() is evaluated again for each setting. A Nothing filter or source folder becomes
        ' "", leaving the dialog's defaults in place.
        Using d As New OpenFileDialog With {.Multiselect = True, .Filter = If(Column().FileFilter, ""), .InitialDirectory = If(Column().SourceFolder, "")}
            If d.ShowDialog() = DialogResult.OK Then AddFiles(d.FileNames, False)
        End Using
    End Sub

    Private Sub Folder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Folder.Click
        If _readOnly = BooleanEnum.True OrElse Column() Is Nothing Then Return
        Using d As New FolderBrowserDialog
            ' The chosen folder is passed as a one-element list with isDir True, so AddFiles
            ' expands it into its files after BeforeAddFile.
            If d.ShowDialog() = DialogResult.OK Then AddFiles({d.SelectedPath}, True)
        End Using
    End Sub

    Private Sub Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Delete.Click
        If _readOnly = BooleanEnum.True OrElse ListBox1.SelectedItem Is Nothing Then Return
        ' The deletion is keyed by the displayed name for the current row, and the list is
        ' reloaded afterwards.
        Column().DeleteFile(Row(), CStr(ListBox1.SelectedItem))
        ShowFiles()
    End Sub

    Private Sub Clear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Clear.Click
        If _readOnly = BooleanEnum.True OrElse Column() Is Nothing Then Return
        ' Files returns a copy, so deleting through the column while looping does not change the
        ' collection being enumerated.
        For Each f As String In Files
            Column().DeleteFile(Row(), f)
        Next
        ShowFiles()
    End Sub

    Private Sub Open_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Open.Click
        ' Opening depends only on OpenEnabled and a selection; ReadOnly does not block it.
        If _openEnabled AndAlso ListBox1.SelectedItem IsNot Nothing Then Column().OpenFile(Row(), CStr(ListBox1.SelectedItem))
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox1.DoubleClick
        ' Routes through Open_Click, so the OpenEnabled and selection checks apply to
        ' double-clicks as well.
        If _DoubleClickOpen Then Open_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Copies the selected file (downloaded first when remote) to a file the user names.
    ''' </summary>
    Private Sub SaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAs.Click
        If ListBox1.SelectedItem Is Nothing Then Return
        ' GetLocalFile supplies a path on disk for the selected name. When it returns Nothing,
        ' nothing is offered for saving.
        Dim file As String = Column().GetLocalFile(Row(), CStr(ListBox1.SelectedItem))
        If file Is Nothing Then Return
        ' The suggested name is the local file's name without its folder.
        Using d As New SaveFileDialog With {.FileName = IO.Path.GetFileName(file)}
            ' The overwrite flag lets the copy replace a file the user chose to overwrite in the
            ' dialog.
            If d.ShowDialog() = DialogResult.OK Then IO.File.Copy(file, d.FileName, True)
        End Using
    End Sub

    ''' <summary>
    ''' 连接: logs on to the column's server; 管理: the server's files in the FTP dialog.
    ''' </summary>
    Private Sub Connect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Connect.Click
        ' Only remote columns have a server to connect to; otherwise the click is ignored.
        If Column() Is Nothing OrElse Not Column().Remote Then Return
        _ftpClient = Column().GetFTPClient()
        ' On failure, the client's ReplyMessage is shown as the error text.
        If Not _ftpClient.Connect() Then MessageBox.Show(_ftpClient.ReplyMessage, "连接", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub Manager_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Manager.Click
        If Column() Is Nothing OrElse Not Column().Remote Then Return
        Using f As New frmFTPDialog
            ' The dialog receives its own client from the column and GlobalProperties.AttachPath,
            ' not _ftpClient.
            f.ShowDialog(Column().GetFTPClient(), GlobalProperties.AttachPath)
        End Using
        ' Reloads after the dialog closes, since files may have been changed there.
        ShowFiles()
    End Sub

End Class
