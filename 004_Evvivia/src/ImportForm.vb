Option Compare Text

Friend Class ImportForm
    ''' <summary>
    ''' Each form keeps its own separate OleDbConnection in this field.
    ''' </summary>
    Private Cn As System.Data.OleDb.OleDbConnection
End Class
