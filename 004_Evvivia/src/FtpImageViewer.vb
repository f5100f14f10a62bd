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
