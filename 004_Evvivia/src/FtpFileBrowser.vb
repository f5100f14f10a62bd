Option Compare Text

Partial Friend Class FtpFileBrowser
    Inherits System.Windows.Forms.UserControl

#Region " 私有变量 "
    Friend _autoUpdateEnabled As Boolean
    Private _readOnly As BooleanEnum
    Private _fileString As String
    Private _ftpClient As FTPClient
    Private _loaded As Boolean
#End Region

    Private _DoubleClickOpen As Boolean

    ''' <summary>
    ''' Declared WithEvents so the browser can handle events raised by its Binding.
    ''' </summary>
    Private WithEvents bdm As Binding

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
            Return ListBox1.Items.Cast(Of Object).Select(Function(f) CStr(f)).ToList()
        End Get
        Set(ByVal value As List(Of String))
            ListBox1.Items.Clear()
            If value IsNot Nothing Then ListBox1.Items.AddRange(value.ToArray())
        End Set
    End Property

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

End Class
