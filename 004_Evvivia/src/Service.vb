''' <summary>
''' Connections to the project's database (a SQLite file, reached through ODBC).
''' </summary>
Friend Module service
    ''' <summary>
    ''' A new, closed connection to the database of the open project; the caller opens and closes it.
    ''' </summary>
    Friend Function NewConnection() As System.Data.Odbc.OdbcConnection
        Return New System.Data.Odbc.OdbcConnection("Driver=SQLite3;Database=" & GlobalProperties.ProjectFile)
    End Function
End Module
