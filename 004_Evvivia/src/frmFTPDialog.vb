Option Compare Text
Friend Class frmFTPDialog
    Private WithEvents ftp1 As FTPClient
    Private WithEvents ftp2 As FTPClient
    Dim RemoteRootFolder As String
    Dim RefreshOK As Boolean
    Dim LastRefreshTime As Date

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        RefreshRemoteFolders(True)
    End Sub

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click
        OpenRemoteFolder(True)
    End Sub

    ''' <summary>
    ''' Marks every key as handled, so the control this is attached to never processes a key press
    ''' itself.
    ''' </summary>
    Private Sub OnKeyDownHandler(ByVal sender As Object, ByVal e As KeyEventArgs)
        e.Handled = True
    End Sub

End Class
