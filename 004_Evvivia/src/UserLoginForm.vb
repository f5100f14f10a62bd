' Lists the usernames of the Users table when the form loads. On OK it filters that table by the
' chosen name and compares the stored password with the typed one. A match sets the current user,
' GlobalProperties.User and an OK dialog result. A miss shows a message and leaves the dialog
' open.
Partial Friend Class UserLoginForm
    Private _usersTable As System.Data.DataTable
    Private _extraTable As System.Data.DataTable
    Private _splashState As SplashFormStateEnum
    Friend _currentUser As UserInfo
    Private _names As String()

    Private _gridChanged As Boolean
    Private path As String
    Friend Switch As Boolean

    Private Sub Grid_RowColChanged(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        _gridChanged = True
    End Sub

    ''' <summary>
    ''' Lists the users of the project's Users table.
    ''' </summary>
    Private Sub UserLoginForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        _usersTable = Engine.GetUserView().Table
        lstUsers.Items.AddRange(_usersTable.Rows.Cast(Of System.Data.DataRow)().Select(Function(r) r("Username").ToString()).ToArray())
        ' Selecting the first name gives lstUsers.Text a value before OK, unless the table has no
        ' rows.
        If lstUsers.Items.Count > 0 Then lstUsers.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The chosen user with the right password logs in: GlobalProperties.User is that user.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' Single quotes are doubled so that a name like O'Neil stays one string literal in the
        ' RowFilter expression.
        Dim view As New DataView(_usersTable) With {.RowFilter = "Username = '" & lstUsers.Text.Replace("'", "''") & "'"}
        ' A name with no matching row is rejected the same way as a wrong password, with one
        ' message for both.
        If view.Count = 0 OrElse view(0)("Password").ToString() <> txtPassWord.Text Then
            logtip.Text = "用户名或密码错误"
            Return
        End If
        _currentUser = New UserInfo(view(0))
        GlobalProperties.User = _currentUser
        DialogResult = DialogResult.OK
    End Sub

End Class
