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
End Class
