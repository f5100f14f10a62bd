''' <summary>
''' Dialog for a user's name, password entered twice, group, role and tag.
''' </summary>
Friend Class UserEditForm
    Private drUser As System.Data.DataRow
    Private Account As UserAccount
    Private dtUsers As System.Data.DataTable
End Class
