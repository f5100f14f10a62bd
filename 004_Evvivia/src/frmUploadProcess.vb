' Show the progress of one FTP upload in a modal dialog, which closes with OK when the client
' reports completion. Upload stores the client and both paths and starts UploadAsync once the form
' is shown. The client's events only store a percentage and a message in fields, and on each tick
' Timer1 copies them to the progress bar and the label.
Option Compare Text
Public Class frmUploadProcess
    Private WithEvents ftp As FTPClient
    Private locFile As String
    Private remFile As String
    Private msgs As String
    Private per As Integer
    Private ButtonText As String

    Private Sub ftp_UploadCompleted(ByVal local As String, ByVal remote As String) Handles ftp.UploadCompleted
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ftp_ShowMessage(ByVal msg As String) Handles ftp.ShowMessage
        Me.msgs = msg
    End Sub

    ''' <summary>
    ''' Uploads the local file to the remote one (resume: only what the server lacks is sent),
    ''' showing the progress; OK once it is done, Cancel when the user stopped it.
    ''' </summary>
    Friend Function Upload(ByVal client As FTPClient, ByVal localFile As String, ByVal remoteFile As String, ByVal [resume] As Boolean, Optional ByVal owner As IWin32Window = Nothing) As DialogResult
        ftp = client
        locFile = localFile
        remFile = remoteFile
        msgs = localFile
        ' The upload starts from Shown, so the form exists before any progress or completion event
        ' sets its state.
        AddHandler Shown, Sub() ftp.UploadAsync(locFile, remFile, [resume], Me)
        Return ShowDialog(owner)
    End Function

    Private Sub ftp_UploadProgressChanged(ByVal file As String, ByVal toSize As Long, ByVal writtenSize As Long) Handles ftp.UploadProgressChanged
        ' Integer division: for example, 512 of 2048 bytes gives 25. A zero or negative total
        ' counts as 100.
        per = If(toSize > 0, CInt(writtenSize * 100 \ toSize), 100)
    End Sub

    Private Sub ftp_ShowError(ByVal msg As String) Handles ftp.ShowError
        ' An error shows its message and relabels the button, which still closes the dialog with
        ' Cancel.
        Me.msgs = msg
        Button1.Text = "关闭"
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ProgressBar1.Value = per
        Label1.Text = msgs
    End Sub

    Private Sub frmUploadProcess_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Timer1.Start()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
