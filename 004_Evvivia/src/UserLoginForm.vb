Partial Friend Class UserLoginForm
    Private _usersTable As System.Data.DataTable
    Private _extraTable As System.Data.DataTable
    Private _splashState As SplashFormStateEnum
    Friend _currentUser As UserInfo
    Private _names As String()

    Private _gridChanged As Boolean
    Private path As String
    Friend Switch As Boolean

    ''' <summary>
    ''' Only sets the flag and never clears it, so repeated changes are harmless.
    ''' </summary>
    Private Sub Grid_RowColChanged(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        _gridChanged = True
    End Sub

End Class
