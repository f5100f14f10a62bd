''' <summary>
''' Adds or edits one row of the users DataTable the caller passes in. The constructor fills the
''' fields from the row, or sets defaults when the row is Nothing, and lists the group names already
''' in use. OK checks the input, passes the values through a UserAccount and writes them into the
''' row. A new row is appended only after the checks pass, and only the in-memory table changes.
''' </summary>
Friend Class UserEditForm
    Private drUser As System.Data.DataRow
    Private Account As UserAccount
    Private dtUsers As System.Data.DataTable

    ''' <summary>
    ''' Edits the user of the row of the users table (table Users: 用户名, 用户组名, 密码, 用户类型),
    ''' or with no row a new user.
    ''' </summary>
    Friend Sub New(ByVal users As System.Data.DataTable, ByVal row As System.Data.DataRow)
        Me.New()
        dtUsers = users
        drUser = row
        Account = New UserAccount
        ' Deleted rows are skipped because reading their fields throws. Null groups are skipped
        ' too, and Distinct drops repeated names.
        cmbGroups.Items.AddRange(users.Rows.Cast(Of System.Data.DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso Not r.IsNull("用户组名")).Select(Function(r) r("用户组名").ToString()).Distinct().ToArray())
        If row Is Nothing Then
            Text = "增加用户"
            ' SelectedIndex is set to the enum value, so the combo's items must be in UserTypeEnum
            ' order.
            cmbRoles.SelectedIndex = UserTypeEnum.User
            Return
        End If
        Text = "修改用户"
        txtName.Text = row("用户名").ToString()
        txtPassword1.Text = row("密码").ToString()
        txtPassword2.Text = txtPassword1.Text
        cmbGroups.Text = row("用户组名").ToString()
        ' A null type falls back to User, the same default a new user gets.
        cmbRoles.SelectedIndex = If(row.IsNull("用户类型"), UserTypeEnum.User, CInt(row("用户类型")))
        txtTag.Text = row("附加数据").ToString()
    End Sub

    ''' <summary>
    ''' The tag in a larger box (InputDialog), several lines.
    ''' </summary>
    Private Sub btnTag_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTag.Click
        Using f As New InputDialog
            f.Text = Label7.Text.TrimEnd(":"c)
            f.TextBox1.Text = txtTag.Text
            If f.ShowDialog(Me) = DialogResult.OK Then txtTag.Text = f.TextBox1.Text
        End Using
    End Sub

    ''' <summary>
    ''' A name no other user has and the same password twice: the user is kept in the table.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Dim name As String = txtName.Text.Trim()
        Dim message As String = Nothing
        If name = "" Then
            message = "请输入用户名。"
        ElseIf dtUsers.Rows.Cast(Of System.Data.DataRow)().Any(Function(r) r IsNot drUser AndAlso r.RowState <> DataRowState.Deleted AndAlso r("用户名").ToString() = name) Then
            message = "已经有名为" & name & "的用户。"
        ElseIf txtPassword1.Text <> txtPassword2.Text Then
            message = "两次输入的密码不一致。"
        End If
        If message IsNot Nothing Then
            MessageBox.Show(message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Account.PassWord = txtPassword1.Text
        Account.Group = cmbGroups.Text
        Account.Type = CType(cmbRoles.SelectedIndex, UserTypeEnum)
        Account.Tag = txtTag.Text
        If drUser Is Nothing Then
            drUser = dtUsers.NewRow()
            ' Count is taken before the add, so with 3 rows the new row gets 4. Rows marked
            ' deleted still count.
            drUser("排序列") = dtUsers.Rows.Count + 1
            dtUsers.Rows.Add(drUser)
        End If
        drUser("用户名") = name
        drUser("密码") = Account.PassWord
        drUser("用户组名") = Account.Group
        drUser("用户类型") = CInt(Account.Type)
        drUser("附加数据") = Account._Tag
        DialogResult = DialogResult.OK
    End Sub
End Class
