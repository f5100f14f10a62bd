Option Compare Text
Imports System.Net.Sockets

Public Class frmDownProcess
    Private oldProcessTitle As String
    Private oldStatusBarTitle As String
    Private DestFile As String
    Private currentBytesRead As Integer
    Private isCanceled As Boolean
    Private startTime As Date
    Private UserDefineFolderPath As String
    Private WithEvents ftp As FTPClient
    ''' <summary>
    ''' When the form is shown modally, setting DialogResult closes it, so completion ends the
    ''' dialog with OK.
    ''' </summary>
    Private Sub ftp_Complete(ByVal Message As String) Handles ftp.Complete
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
    ''' <summary>
    ''' The failure text overwrites DestFile, and this handler leaves the form open.
    ''' </summary>
    Private Sub ftp_Fail(ByVal Message As String) Handles ftp.Fail
        DestFile = Message
    End Sub

    ''' <summary>
    ''' Downloads the remote file to the local one (resume: a partial local file is continued),
    ''' showing the progress; OK once it is done, Cancel when the user stopped it. A failure leaves
    ''' the dialog open with the message.
    ''' </summary>
    Friend Function Download(ByVal client As FTPClient, ByVal remoteFile As String, ByVal localFile As String, ByVal [resume] As Boolean, Optional ByVal owner As IWin32Window = Nothing) As DialogResult
        ftp = client
        DestFile = localFile
        UserDefineFolderPath = remoteFile
        startTime = Now
        AddHandler Shown, Sub() ftp.DownloadAsync(UserDefineFolderPath, DestFile, [resume], Me)
        Return ShowDialog(owner)
    End Function

    Private Sub ftp_DownloadProgressChanged(ByVal file As String, ByVal toSize As Long, ByVal readSize As Long) Handles ftp.DownloadProgressChanged
        currentBytesRead = CInt(readSize)
        ProgressBar1.Value = If(toSize > 0, CInt(readSize * 100 \ toSize), 100)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Label1.Text = DestFile & vbCrLf & Format(currentBytesRead / 1024, "0.0") & " KB, " & Format((Now - startTime).TotalSeconds, "0") & " 秒"
    End Sub

    Private Sub frmDownProcess_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Timer1.Start()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        isCanceled = True
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
