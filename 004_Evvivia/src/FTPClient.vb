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

#Region "连接与传输"

    ''' <summary>
    ''' A client of the server host ("name" or "name:port") with the account, the folder all paths
    ''' are taken under and the encoding of names (UTF-8, else the system's).
    ''' </summary>
    Friend Sub New(ByVal host As String, ByVal account As String, ByVal password As String, Optional ByVal rootDir As String = "", Optional ByVal utf8 As Boolean = True)
        Dim parts() As String = If(host, "").Split(":"c)
        mHost = parts(0)
        If parts.Length > 1 Then mPort = CInt(parts(1))
        mAccount = account
        mPassword = password
        mRootDir = If(rootDir, "").Replace("\", "/").Trim("/"c)
        mUTF8 = utf8
        mEncode = If(utf8, Encoding.UTF8, Encoding.Default)
        mTimeout = 30000
        mBuffer = New Byte(32767) {}
    End Sub

    ''' <summary>
    ''' A request for the path (under the root folder) with the method.
    ''' </summary>
    Private Function Request(ByVal remote As String, ByVal method As String, Optional ByVal fromTop As Boolean = False) As FtpWebRequest
        Dim path As String = String.Join("/", {If(fromTop, "", mRootDir), If(remote, "").Replace("\", "/").Trim("/"c)}.Where(Function(x) x <> ""))
        Dim r As FtpWebRequest = CType(WebRequest.Create(New Uri("ftp://" & mHost & ":" & mPort & "/" & path)), FtpWebRequest)
        r.Credentials = New NetworkCredential(mAccount, mPassword)
        r.Method = method
        r.UseBinary = True
        r.UsePassive = True
        r.KeepAlive = False
        r.Timeout = mTimeout
        Return r
    End Function

    ''' <summary>
    ''' Sends the command without data; the server's reply, or Nothing (the error shown) when it fails.
    ''' </summary>
    Private Function Command(ByVal remote As String, ByVal method As String, Optional ByVal renameTo As String = Nothing, Optional ByVal fromTop As Boolean = False) As String
        Try
            Dim r As FtpWebRequest = Request(remote, method, fromTop)
            If renameTo IsNot Nothing Then r.RenameTo = renameTo
            Using resp As FtpWebResponse = CType(r.GetResponse(), FtpWebResponse)
                mResponse = resp.StatusDescription
                Return mResponse
            End Using
        Catch ex As Exception When TypeOf ex Is WebException OrElse TypeOf ex Is IOException OrElse TypeOf ex Is UriFormatException
            Report(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Logs on and lists the root folder; False (ShowError raised with the server's answer, e.g. a
    ''' wrong password) when that fails.
    ''' </summary>
    Friend Function Connect() As Boolean
        mIsConnect = ListDetails("") IsNot Nothing
        If mIsConnect Then
            Raise(Sub() RaiseEvent ServerConnected())
            If ShowConnectMessage Then Raise(Sub() RaiseEvent ShowMessage("已连接到 " & mHost))
        End If
        Return mIsConnect
    End Function

    Friend ReadOnly Property IsConnected() As Boolean
        Get
            Return mIsConnect
        End Get
    End Property

    ''' <summary>
    ''' The lines of LIST for the folder, or Nothing (the error shown).
    ''' </summary>
    Private Function ListDetails(ByVal folder As String, Optional ByVal fromTop As Boolean = False) As List(Of String)
        Try
            Using resp As WebResponse = Request(folder & "/", WebRequestMethods.Ftp.ListDirectoryDetails, fromTop).GetResponse(),
                  reader As New StreamReader(resp.GetResponseStream(), mEncode)
                Return reader.ReadToEnd().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).ToList()
            End Using
        Catch ex As Exception When TypeOf ex Is WebException OrElse TypeOf ex Is IOException OrElse TypeOf ex Is UriFormatException
            Report(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The names of the files (folders: True) in the remote folder, from LIST's Unix lines.
    ''' </summary>
    Friend Function GetFileList(ByVal folder As String, Optional ByVal folders As Boolean = False, Optional ByVal fromTop As Boolean = False) As List(Of String)
        Dim result As New List(Of String)
        For Each line As String In If(ListDetails(folder, fromTop), New List(Of String))
            Dim f() As String = line.Split(New Char() {" "c}, 9, StringSplitOptions.RemoveEmptyEntries)
            If f.Length = 9 AndAlso (f(0).StartsWith("d") = folders) AndAlso f(8) <> "." AndAlso f(8) <> ".." Then result.Add(f(8))
        Next
        Return result
    End Function

    ''' <summary>
    ''' The remote folders under the folder, each as "/" and its path, its own folders after it.
    ''' </summary>
    Friend Function GetFolders(Optional ByVal folder As String = "") As List(Of String)
        Dim result As New List(Of String)
        For Each f As String In GetFileList(folder, True)
            result.Add(folder & "/" & f)
            result.AddRange(GetFolders(folder & "/" & f))
        Next
        Return result
    End Function

    ''' <summary>
    ''' The size of the remote file, -1 when there is none; read from its folder's LIST line (the
    ''' server refuses SIZE before the transfer type is set, which FtpWebRequest sends only with a
    ''' transfer).
    ''' </summary>
    Friend Function GetFileSize(ByVal remote As String) As Long
        Dim name As String = remote.Replace("\", "/").Trim("/"c)
        Dim folder As String = If(name.Contains("/"), name.Substring(0, name.LastIndexOf("/"c)), "")
        name = name.Substring(name.LastIndexOf("/"c) + 1)
        Dim reply As String = mReplyMessage
        Dim lines As List(Of String) = ListDetails(folder)
        mReplyMessage = reply
        For Each line As String In If(lines, New List(Of String))
            Dim f() As String = line.Split(New Char() {" "c}, 9, StringSplitOptions.RemoveEmptyEntries)
            If f.Length = 9 AndAlso Not f(0).StartsWith("d") AndAlso f(8) = name Then Return CLng(f(4))
        Next
        Return -1
    End Function

    Friend Function DeleteFile(ByVal remote As String) As Boolean
        Return Command(remote, WebRequestMethods.Ftp.DeleteFile) IsNot Nothing
    End Function

    Friend Function Rename(ByVal remote As String, ByVal newName As String) As Boolean
        Return Command(remote, WebRequestMethods.Ftp.Rename, newName) IsNot Nothing
    End Function

    ''' <summary>
    ''' Makes the remote folder and the folders above it that are missing (the root folder too).
    ''' </summary>
    Friend Function MakeDir(ByVal remote As String) As Boolean
        Dim path As String = ""
        For Each part As String In (mRootDir & "/" & remote).Replace("\", "/").Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim parent As String = path
            path = If(path = "", part, path & "/" & part)
            If Not GetFileList(parent, True, True).Contains(part) AndAlso Command(path, WebRequestMethods.Ftp.MakeDirectory, Nothing, True) Is Nothing Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Uploads the local file; with resume only what the remote file lacks is sent (appended).
    ''' Progress and the end are raised as events; an error is raised (UploadError, ShowError) and
    ''' gives False. Stops when the form it serves is closed.
    ''' </summary>
    Friend Function Upload(ByVal locFileName As String, ByVal remFileName As String, Optional ByVal [resume] As Boolean = False) As Boolean
        Try
            Dim folder As String = Path.GetDirectoryName(remFileName.Replace("\", "/"))
            If Not String.IsNullOrEmpty(folder) OrElse mRootDir <> "" Then MakeDir(folder)
            Dim offset As Long = If([resume], Math.Max(GetFileSize(remFileName), 0), 0)
            Using local As New FileStream(locFileName, FileMode.Open, FileAccess.Read)
                Dim total As Long = local.Length, written As Long = offset
                local.Seek(offset, SeekOrigin.Begin)
                Dim r As FtpWebRequest = Request(remFileName, If(offset > 0, WebRequestMethods.Ftp.AppendFile, WebRequestMethods.Ftp.UploadFile))
                Using stream As Stream = r.GetRequestStream()
                    Do
                        Dim n As Integer = local.Read(mBuffer, 0, mBuffer.Length)
                        If n = 0 OrElse MainClosed Then Exit Do
                        stream.Write(mBuffer, 0, n)
                        written += n
                        Dim w As Long = written
                        Raise(Sub() RaiseEvent UploadProgressChanged(locFileName, total, w))
                    Loop
                End Using
                r.GetResponse().Close()
                If MainClosed Then Return False
            End Using
            Raise(Sub() RaiseEvent UploadCompleted(locFileName, remFileName))
            Return True
        Catch ex As Exception When TypeOf ex Is WebException OrElse TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            Raise(Sub() RaiseEvent UploadError(ex))
            Report(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Downloads the remote file; with resume a local file that is there is continued from its
    ''' length. Progress and the end are raised as events (DownloadCompleted, Complete); an error is
    ''' raised (DownloadError, Fail, ShowError) and gives False.
    ''' </summary>
    Friend Function Download(ByVal remFileName As String, ByVal locFileName As String, Optional ByVal [resume] As Boolean = False) As Boolean
        Try
            Dim total As Long = GetFileSize(remFileName)
            If total < 0 Then Throw New FtpException("服务器上没有文件 " & remFileName)
            Dim offset As Long = If([resume] AndAlso File.Exists(locFileName), New IO.FileInfo(locFileName).Length, 0)
            If offset > total Then offset = 0
            Dim folder As String = Path.GetDirectoryName(locFileName)
            If folder <> "" Then Directory.CreateDirectory(folder)
            If offset < total OrElse total = 0 Then
                Dim r As FtpWebRequest = Request(remFileName, WebRequestMethods.Ftp.DownloadFile)
                r.ContentOffset = offset
                Using resp As WebResponse = r.GetResponse(), stream As Stream = resp.GetResponseStream(),
                      local As New FileStream(locFileName, If(offset > 0, FileMode.Append, FileMode.Create), FileAccess.Write)
                    Dim read As Long = offset
                    Do
                        Dim n As Integer = stream.Read(mBuffer, 0, mBuffer.Length)
                        If n = 0 OrElse MainClosed Then Exit Do
                        local.Write(mBuffer, 0, n)
                        read += n
                        Dim got As Long = read
                        Raise(Sub() RaiseEvent DownloadProgressChanged(remFileName, total, got))
                    Loop
                End Using
                If MainClosed Then Return False
            End If
            Raise(Sub() RaiseEvent DownloadCompleted(locFileName))
            Raise(Sub() RaiseEvent Complete(locFileName))
            Return True
        Catch ex As Exception When TypeOf ex Is WebException OrElse TypeOf ex Is IOException OrElse TypeOf ex Is FtpException OrElse TypeOf ex Is UnauthorizedAccessException
            Raise(Sub() RaiseEvent DownloadError(ex))
            Raise(Sub() RaiseEvent Fail(ex.Message))
            Report(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Starts the transfer on a thread of its own for the form (the events are raised on the
    ''' form's thread; closing the form stops the transfer).
    ''' </summary>
    Friend Sub DownloadAsync(ByVal remFileName As String, ByVal locFileName As String, ByVal [resume] As Boolean, ByVal form As System.Windows.Forms.Form)
        MainForm = form
        MainClosed = False
        MyThread = New Thread(Sub(o) Download(CType(o, DownLoadAsyncInfo).remFileName, CType(o, DownLoadAsyncInfo).locFileName, CType(o, DownLoadAsyncInfo).Resume)) With {.IsBackground = True}
        MyThread.Start(New DownLoadAsyncInfo With {.remFileName = remFileName, .locFileName = locFileName, .Resume = [resume]})
    End Sub

    Friend Sub UploadAsync(ByVal locFileName As String, ByVal remFileName As String, ByVal [resume] As Boolean, ByVal form As System.Windows.Forms.Form)
        MainForm = form
        MainClosed = False
        MyThread = New Thread(Sub(o) Upload(CType(o, UpLoadAsyncInfo).locFileName, CType(o, UpLoadAsyncInfo).remFileName, CType(o, UpLoadAsyncInfo).Resume)) With {.IsBackground = True}
        MyThread.Start(New UpLoadAsyncInfo With {.locFileName = locFileName, .remFileName = remFileName, .Resume = [resume]})
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MainForm.FormClosed
        MainClosed = True
    End Sub

    ''' <summary>
    ''' Raises an event on the thread of the form served, else at once.
    ''' </summary>
    Private Sub Raise(ByVal raiser As Action)
        Dim f As System.Windows.Forms.Form = MainForm
        If f IsNot Nothing AndAlso f.InvokeRequired Then
            If Not MainClosed AndAlso f.IsHandleCreated Then f.BeginInvoke(raiser)
        Else
            raiser()
        End If
    End Sub

    Private Sub Report(ByVal message As String)
        mReplyMessage = message
        Raise(Sub() RaiseEvent ShowError(message))
    End Sub

    ''' <summary>
    ''' The last error the server or the connection gave.
    ''' </summary>
    Friend ReadOnly Property ReplyMessage() As String
        Get
            Return mReplyMessage
        End Get
    End Property

#End Region
End Class
