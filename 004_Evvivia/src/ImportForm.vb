Option Compare Text

Friend Class ImportForm
    ''' <summary>
    ''' Each form keeps its own separate OdbcConnection in this field.
    ''' </summary>
    Private Cn As System.Data.Odbc.OdbcConnection
End Class
