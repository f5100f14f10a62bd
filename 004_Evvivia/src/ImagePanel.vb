' Fields of the image panel: size mode, image file and size, owning form, loading flags, a
' timestamp, local and remote file names, and an FTP client whose events the class can handle.
Option Compare Text

Partial Class ImagePanel

    Private _sizeMode As ImageSizeMode
    Private _imageFile As String
    Private _autoUpdate As Boolean
    Private _width As Integer
    Private _height As Integer
    Private _form As Evvivia.WinForm.Form
    Private _loading As Boolean
    Private WithEvents _FTPClient As FTPClient
    Private _localFile As String
    Private _remoteFile As String
    Private _NeedCompared As Boolean
    Private _NeedRedown As Boolean
    Private StopLoadImage As Boolean
    Private FirstTime As DateTime

End Class
