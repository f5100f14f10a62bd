' Wraps an FtpFileBrowser in an application Control. The constructor creates the browser and
' attaches it under the given name, and most properties forward straight to it: binding field,
' read-only state, command labels, file list, selection, FTP client and auto-update. Remote, Host,
' Account, Password, UTF8 and RootDir are kept only in this wrapper's own fields. SetindField, the
' DynaBnd entry, sets BindingField, so binding through that interface reaches the browser.
Option Compare Text

Namespace WinForm
''' <summary>
''' 表示文件管理控件
''' </summary>
''' <remarks></remarks>
Public Class FileManager
    Inherits Control
    Implements DynaBnd

    ''' <summary>
    ''' Assigned only in the constructor, so every forwarding member works on the same browser.
    ''' </summary>
    Private _browser As FtpFileBrowser
    Private _remote As Boolean
    Private _host As String
    Private _account As String
    Private _password As String
    Private _rootDir As String
    Private _utf8 As Boolean

    Friend Sub New(ByVal name As String)
        Me._browser = New FtpFileBrowser()
        ' The browser exists before Attach is called with it.
        Attach(name, Me._browser)
    End Sub

    Public Overrides Property BindingField() As String
        Get
            ' Nothing is stored in the wrapper; the binding field lives in the browser.
            Return Me._browser.BindingField
        End Get
        Set(ByVal value As String)
            Me._browser.BindingField = value
        End Set
    End Property

    Public Overrides Property [ReadOnly]() As BooleanEnum
        Get
            ' The BooleanEnum value passes to and from the browser unchanged.
            Return Me._browser.ReadOnly
        End Get
        Set(ByVal value As BooleanEnum)
            Me._browser.ReadOnly = value
        End Set
    End Property

    Public Property CommandVisible() As Boolean
        Get
            ' Forwards to the browser's CommandVisible; the wrapper keeps no copy.
            Return Me._browser.CommandVisible
        End Get
        Set(ByVal value As Boolean)
            Me._browser.CommandVisible = value
        End Set
    End Property

    Public Property OpenEnabled() As Boolean
        Get
            ' Forwards to the browser's OpenEnabled.
            Return Me._browser.OpenEnabled
        End Get
        Set(ByVal value As Boolean)
            Me._browser.OpenEnabled = value
        End Set
    End Property

    Public Property DoubleClickOpen() As Boolean
        Get
            ' Forwards to the browser's DoubleClickOpen.
            Return Me._browser.DoubleClickOpen
        End Get
        Set(ByVal value As Boolean)
            Me._browser.DoubleClickOpen = value
        End Set
    End Property

    Public Property SelectedItem() As String
        Get
            ' The selection is read from and written to the browser.
            Return Me._browser.SelectedItem
        End Get
        Set(ByVal value As String)
            Me._browser.SelectedItem = value
        End Set
    End Property

    Public Property Files() As List(Of String)
        Get
            ' Returns whatever list the browser's Files gives; a new list is set on the browser as
            ' given.
            Return Me._browser.Files
        End Get
        Set(ByVal value As List(Of String))
            Me._browser.Files = value
        End Set
    End Property

    ''' <summary>
    ''' The command labels are read-only here: the label cannot be replaced through the wrapper,
    ''' only the object returned can be used.
    ''' </summary>
    Public ReadOnly Property AddCommand() As System.Windows.Forms.Label
        Get
            Return Me._browser.AddCommand
        End Get
    End Property

    Public ReadOnly Property AddFolderCommand() As System.Windows.Forms.Label
        Get
            Return Me._browser.AddFolderCommand
        End Get
    End Property

    Public ReadOnly Property ClearCommand() As System.Windows.Forms.Label
        Get
            Return Me._browser.ClearCommand
        End Get
    End Property

    Public ReadOnly Property DeleteCommand() As System.Windows.Forms.Label
        Get
            Return Me._browser.DeleteCommand
        End Get
    End Property

    Public ReadOnly Property OpenCommand() As System.Windows.Forms.Label
        Get
            Return Me._browser.OpenCommand
        End Get
    End Property

    Public ReadOnly Property ManagerCommand() As System.Windows.Forms.Label
        Get
            Return Me._browser.ManagerCommand
        End Get
    End Property

    Public ReadOnly Property SaveAsCommand() As System.Windows.Forms.Label
        Get
            Return Me._browser.SaveAsCommand
        End Get
    End Property

    Public ReadOnly Property FullViewCommand() As System.Windows.Forms.Label
        Get
            Return Me._browser.FullViewCommand
        End Get
    End Property

    Public ReadOnly Property ConnectCommand() As System.Windows.Forms.Label
        Get
            Return Me._browser.ConnectCommand
        End Get
    End Property

    Public Property FTPClient() As FTPClient
        Get
            ' The FTP client is set on the browser, not kept in the wrapper.
            Return Me._browser.FTPClient
        End Get
        Set(ByVal value As FTPClient)
            Me._browser.FTPClient = value
        End Set
    End Property

    Public Property AutoUpdate() As Boolean
        Get
            ' Forwards to the browser's AutoUpdate.
            Return Me._browser.AutoUpdate
        End Get
        Set(ByVal value As Boolean)
            Me._browser.AutoUpdate = value
        End Set
    End Property

    Public Property Remote() As Boolean
        Get
            ' Remote and the connection fields below are stored only in this wrapper; no member of
            ' this class passes them to the browser.
            Return Me._remote
        End Get
        Set(ByVal value As Boolean)
            Me._remote = value
        End Set
    End Property

    Public Property Host() As String
        Get
            Return Me._host
        End Get
        Set(ByVal value As String)
            Me._host = value
        End Set
    End Property

    Public Property Account() As String
        Get
            Return Me._account
        End Get
        Set(ByVal value As String)
            Me._account = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return Me._password
        End Get
        Set(ByVal value As String)
            Me._password = value
        End Set
    End Property

    Public Property UTF8() As Boolean
        Get
            Return Me._utf8
        End Get
        Set(ByVal value As Boolean)
            Me._utf8 = value
        End Set
    End Property

    Public WriteOnly Property RootDir() As String
        Set(ByVal value As String)
            ' RootDir can be set but not read back through this class.
            Me._rootDir = value
        End Set
    End Property

    Private Sub SetindField(ByVal fieldName As String) Implements DynaBnd.SetindField
        ' A private implementation of the interface member, reachable only through DynaBnd; it
        ' goes through BindingField, so the value ends up on the browser.
        Me.BindingField = fieldName
    End Sub

End Class
End Namespace
