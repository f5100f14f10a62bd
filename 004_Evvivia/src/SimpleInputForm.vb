''' <summary>
''' Holds a user type, a data table and one of its rows.
''' </summary>
Friend Class SimpleInputForm
    Private UserType As UserTypeEnum
    Private dtData As System.Data.DataTable
    Private drData As System.Data.DataRow
End Class
