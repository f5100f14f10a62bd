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

End Class
