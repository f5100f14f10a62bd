Option Compare Text
Option Strict Off
Imports C1.C1Zip
Imports C1.Win.C1Input
Imports System.Runtime.Serialization.Formatters.Binary
Imports C1.Win.C1FlexGrid
Partial Friend Class FtpImageViewer

    Private _fileList As List(Of String)
    Private _readOnly As BooleanEnum
    Private _imageFiles As String
    Private _autoDownLoad As Boolean
    Private _selectedIndex As Integer
    Private _loadedCount As Integer
    Private _totalCount As Integer
    Private _loading As Boolean
    Friend _autoUpdate As Boolean
    Private _lastUpdate As DateTime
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
End Class
