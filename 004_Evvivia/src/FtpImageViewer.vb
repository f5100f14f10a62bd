Option Compare Text
Option Strict Off
Imports C1.C1Zip
Imports C1.Win.C1Input
Imports System.Runtime.Serialization.Formatters.Binary
Imports C1.Win.C1FlexGrid
Partial Friend Class FtpImageViewer

    ''' <summary>
    ''' Snapshot of the column's file names taken by the last ShowFiles. SelectedItem, the
    ''' thumbnails and Clear_Click all work from it, not from the column.
    ''' </summary>
    Private _fileList As List(Of String)
    Private _readOnly As BooleanEnum
    Private _imageFiles As String
    ''' <summary>
    ''' When False, LoadImage shows nothing for a remote picture that has no cached local copy,
    ''' instead of fetching it.
    ''' </summary>
    Private _autoDownLoad As Boolean
    ''' <summary>
    ''' Can be -1 after ShowFiles on an empty list; SelectedItem treats that as no selection.
    ''' </summary>
    Private _selectedIndex As Integer
    Private _loadedCount As Integer
    ''' <summary>
    ''' Equal to _fileList.Count after each ShowFiles; the navigation bounds checks use it.
    ''' </summary>
    Private _totalCount As Integer
    Private _loading As Boolean
    Friend _autoUpdate As Boolean
    Private _lastUpdate As DateTime
    ''' <summary>
    ''' Result of the last Connect made by lblConnect_Click.
    ''' </summary>
    Private _connected As Boolean
    ''' <summary>
    ''' WithEvents lets the viewer handle events raised by its FTP client.
    ''' </summary>
    Private WithEvents _FTPClient As FTPClient
    Private _downloading As Boolean
    Private _stopped As Boolean
    Private _pending As Boolean
    Private _Filedownloading As String
    Private _updating As Boolean
    Private WithEvents bdm As Binding
    Private WithEvents Box As PictureBox

    ''' <summary>
    ''' Raised by ShowImage after every reload, even when the index stayed the same.
    ''' </summary>
    Public Event SelectedItemChanged(ByVal sender As Object, ByVal e As EventArgs)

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
    ''' True disables the commands that change the images.
    ''' </summary>
    Public Property [ReadOnly]() As BooleanEnum
        Get
            Return _readOnly
        End Get
        Set(ByVal value As BooleanEnum)
            _readOnly = value
            ' Only Add, Delete and Clear change the pictures; the other commands stay enabled.
            For Each l As Label In New Label() {Add, Delete, Clear}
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
            ' Shows or hides all ten command labels together, without touching their enabled
            ' states.
            For Each l As Label In New Label() {Add, Delete, Clear, Open, Full, Manager, Stretch, SaveAs, lblConnect, lblUpdate}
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
            Open.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' The file of the image shown, or Nothing when there is none.
    ''' </summary>
    Public ReadOnly Property SelectedItem() As String
        Get
            ' Guards both ends of the index, so -1 on an empty list returns Nothing.
            If _fileList Is Nothing OrElse _selectedIndex < 0 OrElse _selectedIndex >= _fileList.Count Then Return Nothing
            Return _fileList(_selectedIndex)
        End Get
    End Property

    Public ReadOnly Property AddCommand() As Label
        Get
            Return Add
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
    Public ReadOnly Property FullViewCommand() As Label
        Get
            Return Full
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
    Public ReadOnly Property StretchCommand() As Label
        Get
            Return Stretch
        End Get
    End Property
    Public ReadOnly Property ConnectCommand() As Label
        Get
            Return lblConnect
        End Get
    End Property
    Public ReadOnly Property UpdateCommand() As Label
        Get
            Return lblUpdate
        End Get
    End Property

    Public Property AutoDownload() As Boolean
        Get
            Return _autoDownLoad
        End Get
        Set(ByVal value As Boolean)
            _autoDownLoad = value
        End Set
    End Property

    Public Property AutoUpdate() As Boolean
        Get
            Return _autoUpdate
        End Get
        Set(ByVal value As Boolean)
            _autoUpdate = value
        End Set
    End Property

    Public Property FTPClient() As FTPClient
        Get
            Return _FTPClient
        End Get
        Set(ByVal value As FTPClient)
            _FTPClient = value
        End Set
    End Property

    ''' <summary>
    ''' Thumbnail box that keeps its own download flags and state alongside the image.
    ''' </summary>
    Friend Class MyPictureBox
        Inherits PictureBox

        Private _Completed As Boolean
        Private _Canceled As Boolean
        Private _Loading As Boolean
        Private _DownLoadState As FtpImageViewer.DownLoadStateEnum
        Private _Compared As Boolean
        Private _Redownload As Boolean

        Public Sub New()
        End Sub
    End Class

    Friend Class MyLabel
        Inherits Label

        Private piv As FtpImageViewer
    End Class

    ''' <summary>
    ''' Download state of one thumbnail, kept in MyPictureBox._DownLoadState. Waiting is 0, so a
    ''' field that is never assigned reads as Waiting.
    ''' </summary>
    Friend Enum DownLoadStateEnum As Integer
        Waiting = 0
        DownLoading = 1
        DownLoaded = 2
        Canceled = 3
        DownLoadByOther = 4
    End Enum

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The column (BindingField: table.column) and the table's current row the pictures belong to.
    ''' </summary>
    Private Function Column() As DataCol
        ' Same parsing as the file browser: exactly "table.column" is needed, else Nothing.
        Dim parts() As String = If(_bindingField, "").Split("."c)
        Dim t As Table = If(parts.Length = 2, GlobalProperties.Tables(parts(0)), Nothing)
        Return If(t Is Nothing, Nothing, t.DataTable.DataCols(parts(1)))
    End Function

    Private Function Row() As DataRow
        ' Uses the table name before the first '.', and returns Nothing when the table has no
        ' current row.
        Dim t As Table = GlobalProperties.Tables(_bindingField.Split("."c)(0))
        Return If(t.Current Is Nothing, Nothing, t.Current.DataRow)
    End Function

    ''' <summary>
    ''' Shows the pictures of the current row's cell, from the one at index.
    ''' </summary>
    Friend Sub ShowFiles(Optional ByVal index As Integer = 0)
        ' Without a column, an empty list is used, so _totalCount is 0 and nothing is shown.
        _fileList = If(Column() Is Nothing, New List(Of String), Column().GetFiles(Row()))
        _totalCount = _fileList.Count
        ' Clamps the index to the last picture, e.g. index 5 with 3 files gives 2. An empty list
        ' gives -1, and an index of -1 passed in stays -1, so no picture is selected.
        _selectedIndex = Math.Min(index, _totalCount - 1)
        ShowImage()
    End Sub

    ''' <summary>
    ''' A picture read into memory (the file stays free); Nothing when it is not had.
    ''' </summary>
    Private Function LoadImage(ByVal name As String) As Image
        ' For a remote column with AutoDownload off, a picture whose cached copy at LocalFile is
        ' missing returns Nothing, so no download starts just to show it.
        If Not _autoDownLoad AndAlso Column().Remote AndAlso Not IO.File.Exists(Column().LocalFile(name)) Then Return Nothing
        Dim file As String = Column().GetLocalFile(Row(), name)
        If file Is Nothing Then Return Nothing
        Try
            ' The bytes are read fully and wrapped in a MemoryStream. The stream is not disposed
            ' because an Image built by FromStream needs its stream for as long as the image is
            ' used.
            Return Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(file)))
        Catch ex As ArgumentException
            Return Nothing
        End Try
    End Function

    Private Sub ShowImage()
        C1PictureBox1.Image = If(SelectedItem Is Nothing, Nothing, LoadImage(SelectedItem))
        ' The second box previews the picture after the selected one. At the last index it is
        ' cleared, e.g. with 3 files and index 2, 3 < 3 fails.
        C1PictureBox2.Image = If(_selectedIndex + 1 < _totalCount, LoadImage(_fileList(_selectedIndex + 1)), Nothing)
        _loadedCount = _totalCount
        RaiseEvent SelectedItemChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub FtpImageViewer_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        ' Math.Max turns the -1 left by an empty list back into 0 before reloading.
        If Visible Then ShowFiles(Math.Max(_selectedIndex, 0))
    End Sub

    Private Sub PrevRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrevRecord.Click
        ' Moving back re-reads the file list, so pictures added or removed elsewhere show up.
        If _selectedIndex > 0 Then ShowFiles(_selectedIndex - 1)
    End Sub

    Private Sub NextRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextRecord.Click
        ' Stops at the last picture; stepping forward also reloads the list from the column.
        If _selectedIndex + 1 < _totalCount Then ShowFiles(_selectedIndex + 1)
    End Sub

    ''' <summary>
    ''' Adds pictures after BeforeAddFile and attaches them to the row; the first added is shown.
    ''' </summary>
    Private Sub Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Add.Click
        Dim c As DataCol = Column(), r As DataRow = Row()
        If _readOnly = BooleanEnum.True OrElse c Is Nothing OrElse r Is Nothing Then Return
        ' Unlike the file browser, an empty FileFilter falls back to a picture filter, not to the
        ' dialog's default.
        Using d As New OpenFileDialog With {.Multiselect = True, .Filter = If(String.IsNullOrEmpty(c.FileFilter), "图片|*.bmp;*.jpg;*.jpeg;*.gif;*.png|所有文件|*.*", c.FileFilter), .InitialDirectory = If(c.SourceFolder, "")}
            If d.ShowDialog() <> DialogResult.OK Then Return
            Dim files As New List(Of String)
            For Each p As String In d.FileNames
                Dim args As New BeforeAddFileEventArgs(c, r, p, False)
                ProjectCode.RaiseProjectEvent("BeforeAddFile", args)
                ' Cancelled files are skipped; a handler may change args.Path, and the new path is
                ' attached.
                If Not args.Cancel Then files.Add(args.Path)
            Next
            Dim added As List(Of String) = c.AttachFiles(r, files)
            ' AttachFiles returns the names it added. The first one is looked up in a fresh
            ' GetFiles to select it. When nothing was added, the current index is kept.
            ShowFiles(If(added.Count = 0, _selectedIndex, c.GetFiles(r).IndexOf(added(0))))
        End Using
    End Sub

    Private Sub Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Delete.Click
        If _readOnly = BooleanEnum.True OrElse SelectedItem Is Nothing Then Return
        Column().DeleteFile(Row(), SelectedItem)
        ' Steps back one picture after deleting, e.g. deleting index 3 shows index 2. Deleting
        ' index 0 stays at 0, which is now the next picture.
        ShowFiles(Math.Max(_selectedIndex - 1, 0))
    End Sub

    Private Sub Clear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Clear.Click
        If _readOnly = BooleanEnum.True OrElse Column() Is Nothing Then Return
        ' Loops over the _fileList snapshot, so deleting through the column does not alter the
        ' list being enumerated.
        For Each f As String In _fileList
            Column().DeleteFile(Row(), f)
        Next
        ShowFiles()
    End Sub

    Private Sub Open_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Open.Click
        ' Opening needs OpenEnabled and a selection; ReadOnly does not block it.
        If _openEnabled AndAlso SelectedItem IsNot Nothing Then Column().OpenFile(Row(), SelectedItem)
    End Sub

    Private Sub SaveAs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAs.Click
        If SelectedItem Is Nothing Then Return
        Dim file As String = Column().GetLocalFile(Row(), SelectedItem)
        If file Is Nothing Then Return
        Using d As New SaveFileDialog With {.FileName = IO.Path.GetFileName(file)}
            If d.ShowDialog() = DialogResult.OK Then IO.File.Copy(file, d.FileName, True)
        End Using
    End Sub

    ''' <summary>
    ''' 全屏: the row's pictures in ImageViewerForm, from the one shown.
    ''' </summary>
    Private Sub Full_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Full.Click
        ' The dialog's viewer shares the binding and ReadOnly setting. It always downloads, starts
        ' at the current index (its VisibleChanged reload uses _selectedIndex), and hides its own
        ' Full label so it cannot open another full view.
        Using f As New ImageViewerForm
            f.PictureViewer1.BindingField = _bindingField
            f.PictureViewer1.ReadOnly = _readOnly
            f.PictureViewer1.AutoDownload = True
            f.PictureViewer1._selectedIndex = _selectedIndex
            f.PictureViewer1.Full.Visible = False
            f.ShowDialog()
        End Using
        ' Reloads afterwards at the same index, since pictures may have been added or deleted in
        ' the full view.
        ShowFiles(Math.Max(_selectedIndex, 0))
    End Sub

    Private Sub Stretch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Stretch.Click
        ' Toggles between Zoom and CenterImage; any other size mode switches to Zoom.
        C1PictureBox1.SizeMode = If(C1PictureBox1.SizeMode = PictureBoxSizeMode.Zoom, PictureBoxSizeMode.CenterImage, PictureBoxSizeMode.Zoom)
    End Sub

    Private Sub lblConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblConnect.Click
        If Column() Is Nothing OrElse Not Column().Remote Then Return
        ' The client built by the column replaces any client assigned through the FTPClient
        ' property.
        _FTPClient = Column().GetFTPClient()
        _connected = _FTPClient.Connect()
        If Not _connected Then MessageBox.Show(_FTPClient.ReplyMessage, "连接", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' 更新: the picture shown is read again (downloaded again when remote).
    ''' </summary>
    Private Sub lblUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblUpdate.Click
        If SelectedItem Is Nothing Then Return
        ' Deleting the cached copy stops LoadImage from reusing it. Whether the picture is fetched
        ' again then follows LoadImage's AutoDownload check. Local columns keep their file and
        ' simply reload it.
        If Column().Remote AndAlso IO.File.Exists(Column().LocalFile(SelectedItem)) Then IO.File.Delete(Column().LocalFile(SelectedItem))
        ShowImage()
    End Sub

End Class
