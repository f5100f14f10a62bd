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
    ''' Fills the folder list with the remote root folder; without force a list that was filled
    ''' before stays. Listing the server's folders needs the FTP client's commands.
    ''' </summary>
    Private Sub RefreshRemoteFolders(ByVal force As Boolean)
        If RefreshOK AndAlso Not force Then Return
        cmbFTPPath.Items.Clear()
        If Not String.IsNullOrEmpty(RemoteRootFolder) Then cmbFTPPath.Items.Add(RemoteRootFolder)
        RefreshOK = True
        LastRefreshTime = Now
    End Sub

    ''' <summary>
    ''' Makes the folder chosen in the list the remote folder, and refreshes the list when asked.
    ''' </summary>
    Private Sub OpenRemoteFolder(ByVal refresh As Boolean)
        If cmbFTPPath.Text <> "" Then RemoteRootFolder = cmbFTPPath.Text
        If refresh Then RefreshRemoteFolders(True)
    End Sub

    ''' <summary>
    ''' Marks every key as handled, so the control this is attached to never processes a key press
    ''' itself.
    ''' </summary>
    Private Sub OnKeyDownHandler(ByVal sender As Object, ByVal e As KeyEventArgs)
        e.Handled = True
    End Sub

End Class
