Option Compare Text
Public Class frmUploadProcess
    Private WithEvents ftp As FTPClient
    Private locFile As String
    Private remFile As String
    Private msgs As String
    Private per As Integer
    Private ButtonText As String

    ''' <summary>
    ''' Setting DialogResult on a modal form closes it, so the dialog ends with OK once the upload
    ''' finishes.
    ''' </summary>
    Private Sub ftp_UploadCompleted(ByVal local As String, ByVal remote As String) Handles ftp.UploadCompleted
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ftp_ShowMessage(ByVal msg As String) Handles ftp.ShowMessage
        Me.msgs = msg
    End Sub
End Class
