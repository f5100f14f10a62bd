''' <summary>
''' Reads what the program keeps in the project's database.
''' </summary>
Friend Module Engine
    ''' <summary>
    ''' The users of the project (table Users, one row per Username), read anew on every call.
    ''' </summary>
    Friend Function GetUserView() As DataView
        Dim users As New System.Data.DataTable("Users")
        Using cn As System.Data.Odbc.OdbcConnection = service.NewConnection(), da As New System.Data.Odbc.OdbcDataAdapter("SELECT * FROM Users", cn)
            da.Fill(users)
        End Using
        Return users.DefaultView
    End Function
End Module
