' Wraps an FtpImageViewer in an application Control. The constructor creates the viewer and
' attaches it under the given name, and most properties forward straight to it: binding field,
' read-only state, command labels, size and colour, selection, FTP client and the download and
' update switches. Remote, Host, Account, Password, UTF8 and RootDir are kept only in this
' wrapper's own fields. SetindField, the DynaBnd entry, sets BindingField, so binding through that
' interface reaches the viewer.
Option Compare Text

Namespace WinForm
''' <summary>
''' 表示图片浏览控件
''' </summary>
''' <remarks></remarks>
Public Class PictureViewer
    Inherits Control
    Implements DynaBnd

    ''' <summary>
    ''' Assigned only in the constructor, so every forwarding member works on the same viewer.
    ''' </summary>
    Private _viewer As FtpImageViewer
    Private _remote As Boolean
    Private _host As String
    Private _account As String
    Private _password As String
    Private _rootDir As String
    Private _utf8 As Boolean

    Friend Sub New(ByVal name As String)
        Me._viewer = New FtpImageViewer()
        ' The viewer exists before Attach is called with it.
        Attach(name, Me._viewer)
    End Sub

    Public Overrides Property BindingField() As String
        Get
            ' Nothing is stored in the wrapper; the binding field lives in the viewer.
            Return Me._viewer.BindingField
        End Get
        Set(ByVal value As String)
            Me._viewer.BindingField = value
        End Set
    End Property

    Public Overrides Property [ReadOnly]() As BooleanEnum
        Get
            ' The BooleanEnum value passes to and from the viewer unchanged.
            Return Me._viewer.ReadOnly
        End Get
        Set(ByVal value As BooleanEnum)
            Me._viewer.ReadOnly = value
        End Set
    End Property

    Public Property CommandVisible() As Boolean
        Get
            ' Forwards to the viewer's CommandVisible.
            Return Me._viewer.CommandVisible
        End Get
        Set(ByVal value As Boolean)
            Me._viewer.CommandVisible = value
        End Set
    End Property

    Public Property OpenEnabled() As Boolean
        Get
            ' Forwards to the viewer's OpenEnabled.
            Return Me._viewer.OpenEnabled
        End Get
        Set(ByVal value As Boolean)
            Me._viewer.OpenEnabled = value
        End Set
    End Property

    Public Property AutoSize() As Boolean
        Get
            ' AutoSize reads and writes the viewer's setting, not the wrapper's.
            Return Me._viewer.AutoSize
        End Get
        Set(ByVal value As Boolean)
            Me._viewer.AutoSize = value
        End Set
    End Property

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            ' Overrides the base colour so that reading and writing go to the viewer's BackColor.
            Return Me._viewer.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me._viewer.BackColor = value
        End Set
    End Property

    Public ReadOnly Property SelectedItem() As String
        Get
            ' Read-only here, unlike FileManager's SelectedItem: the selection can be read but not
            ' set through this wrapper.
            Return Me._viewer.SelectedItem
        End Get
    End Property

    Public ReadOnly Property AddCommand() As System.Windows.Forms.Label
        Get
            ' The command labels are read-only here; each read returns the viewer's property.
            Return Me._viewer.AddCommand
        End Get
    End Property

    Public ReadOnly Property ClearCommand() As System.Windows.Forms.Label
        Get
            Return Me._viewer.ClearCommand
        End Get
    End Property

    Public ReadOnly Property DeleteCommand() As System.Windows.Forms.Label
        Get
            Return Me._viewer.DeleteCommand
        End Get
    End Property

    Public ReadOnly Property OpenCommand() As System.Windows.Forms.Label
        Get
            Return Me._viewer.OpenCommand
        End Get
    End Property

    Public ReadOnly Property FullViewCommand() As System.Windows.Forms.Label
        Get
            Return Me._viewer.FullViewCommand
        End Get
    End Property

    Public ReadOnly Property ManagerCommand() As System.Windows.Forms.Label
        Get
            Return Me._viewer.ManagerCommand
        End Get
    End Property

    Public ReadOnly Property SaveAsCommand() As System.Windows.Forms.Label
        Get
            Return Me._viewer.SaveAsCommand
        End Get
    End Property

    Public ReadOnly Property StretchCommand() As System.Windows.Forms.Label
        Get
            ' StretchCommand and UpdateCommand are the viewer's own labels; FileManager has no
            ' counterparts to them.
            Return Me._viewer.StretchCommand
        End Get
    End Property

    Public ReadOnly Property ConnectCommand() As System.Windows.Forms.Label
        Get
            Return Me._viewer.ConnectCommand
        End Get
    End Property

    Public ReadOnly Property UpdateCommand() As System.Windows.Forms.Label
        Get
            Return Me._viewer.UpdateCommand
        End Get
    End Property

    Public Property AutoDownload() As Boolean
        Get
            ' Forwards to the viewer's AutoDownload.
            Return Me._viewer.AutoDownload
        End Get
        Set(ByVal value As Boolean)
            Me._viewer.AutoDownload = value
        End Set
    End Property

    Public Property AutoUpdate() As Boolean
        Get
            ' Forwards to the viewer's AutoUpdate.
            Return Me._viewer.AutoUpdate
        End Get
        Set(ByVal value As Boolean)
            Me._viewer.AutoUpdate = value
        End Set
    End Property

    Public Property FTPClient() As FTPClient
        Get
            ' The FTP client is set on the viewer, not kept in the wrapper.
            Return Me._viewer.FTPClient
        End Get
        Set(ByVal value As FTPClient)
            Me._viewer.FTPClient = value
        End Set
    End Property

    Public Property Remote() As Boolean
        Get
            ' Remote and the connection fields below are stored only in this wrapper; no member of
            ' this class passes them to the viewer.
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
        ' goes through BindingField, so the value ends up on the viewer.
        Me.BindingField = fieldName
    End Sub

End Class
End Namespace
