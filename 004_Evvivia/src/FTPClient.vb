Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.IO
''' <summary>
''' FTP transfer client. All events are Friend, so only code in this assembly can subscribe to
''' progress, completion and error notifications.
''' </summary>
Public Class FTPClient

#Region "对象公开属性"

    Public Class FtpException
        Inherits Exception
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>
    ''' State handed to a download. Resume needs brackets because it is a Visual Basic keyword.
    ''' </summary>
    Private Class DownLoadAsyncInfo
        Friend remFileName As String
        Friend locFileName As String
        Friend [Resume] As Boolean
    End Class

    ''' <summary>
    ''' Upload counterpart with local and remote fields in reverse order from DownLoadAsyncInfo, so
    ''' set fields by name, not position.
    ''' </summary>
    Private Class UpLoadAsyncInfo
        Friend locFileName As String
        Friend remFileName As String
        Friend [Resume] As Boolean
    End Class
    Private Class CompareFileInfo
        Friend remFileName As String
        Friend LocFileName As String
    End Class

    Private Class RegistrationCheck
        Private RegisterCode As String
        Private HardwareID As String
        Private [Step] As Integer
        Private Hid As String
        Private Reg As String
        Private Val As Integer
        Private c1 As Integer
        Private hs1 As Integer
        Private c2 As Integer
        Private Regval As Integer
        Private prj As String
        Private Identify As String
        Private Tmp As String
        Private pid As String
        Private func As String
        Private HidVal As Integer
        Private rg As String
        Private seed1 As String
        Private seed2 As String
        Private seed3 As String
        Private seed4 As String
    End Class

#End Region

#Region "FTP常量定义"

    ''' <summary>
    ''' Defaults to 21, the standard FTP control port.
    ''' </summary>
    Private mPort As Integer = 21
    ''' <summary>
    ''' No initializer, so this is Nothing until assigned.
    ''' </summary>
    Private mEncode As System.Text.Encoding

#End Region

#Region "FTP变量定义"


    'ftp主机
    Private mHost As String

    '帐号密码
    Private mAccount As String
    Private mPassword As String
    Private mRemoteDir As String
    Private mCurrentDir As String
    Private mResponse As String

    'ftp服务器IP地址
    Private mIPAddress As IPAddress

    'ftp服务器IP终结点
    Private mServerEndPoint As IPEndPoint

    '数据连接超时时间和控制连接超时时间
    Private mDataTimeout, mControlTimeout As Integer
    Private mTimeout As Integer

    '是否建立连接
    Private mIsConnect As Boolean

    '处于Ascii码而处于2进制模式
    Private mIsBinary As Boolean

    Private mReplyMessage As String
    '数据接收缓冲区
    Private mBuffer As Byte()
    Private mControlSocket As Socket
    Private m_ControlsockReBuffer As Integer

    Private mAsyncReply As AsyncStateEnum

    Private mShowUI As Boolean
    Private mRootDir As String
    Private mLocalDir As String
    Private mUTF8 As Boolean
    Private mUploadEnabled As Boolean
    Private mDownloadEnabled As Boolean
    Private mRenameEnabled As Boolean
    Private mDeleteEnabled As Boolean
    Private mMakerDirEnabled As Boolean
    Private _OpenFileEnanled As Boolean

#End Region

#Region "对象公开事件"

    ''' <summary>
    ''' Sizes are Long so files past 2 GB report progress without overflowing.
    ''' </summary>
    Friend Event DownloadProgressChanged(ByVal file As String, ByVal toSize As Long, ByVal readSize As Long)
    Friend Event DownloadCompleted(ByVal file As String)
    Friend Event DownloadError(ByVal Exception As Exception)

    Friend Event UploadProgressChanged(ByVal file As String, ByVal toSize As Long, ByVal writtenSize As Long)
    Friend Event UploadCompleted(ByVal localFile As String, ByVal remoteFile As String)
    Friend Event UploadError(ByVal Exception As Exception)

    Friend Event ServerConnected()
    Friend Event ShowMessage(ByVal Message As String)
    Friend Event ShowError(ByVal Message As String)
    Friend Event Complete(ByVal Message As String)
    Friend Event Fail(ByVal Message As String)

    Friend Event FileCompared(ByVal LocalFile As String, ByVal RemoteFile As String, ByVal Name As String, ByVal IsSerialNumBehindName As Boolean, ByVal FileExists As Boolean)


#End Region

#Region "公开属性"
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to Elapsed; assigning a new timer rebinds those
    ''' handlers to it.
    ''' </summary>
    Private WithEvents Timer As System.Timers.Timer '检测超时

#End Region

#Region "公开方法"
    Private StartTime As DateTime
#End Region

    Friend ShowConnectMessage As Boolean
    Friend DetailDic As Dictionary(Of String, List(Of String))
#Region "大量文件上传事件"
    Private MyThread As System.Threading.Thread

    Friend BreakFiles As List(Of String)
#End Region

    ''' <summary>
    ''' WithEvents lets Handles clauses react to this form's events; assigning another form moves
    ''' the handlers to it.
    ''' </summary>
    Private WithEvents MainForm As System.Windows.Forms.Form
    Friend MainClosed As Boolean
End Class
