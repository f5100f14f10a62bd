''' <summary>
''' Connections to the project's database (a SQLite file, reached through ODBC).
''' </summary>
Friend Module service
    ''' <summary>
    ''' A new, closed connection to the database of the open project; the caller opens and closes it.
    ''' </summary>
    Friend Function NewConnection() As System.Data.Odbc.OdbcConnection
        Return New System.Data.Odbc.OdbcConnection(ConnectionString(GlobalProperties.ProjectFile))
    End Function

    ''' <summary>
    ''' The connection string of a SQLite file, as Mono's ODBC must be given it (see OdbcText).
    ''' </summary>
    Friend Function ConnectionString(ByVal file As String) As String
        Return OdbcText("Driver=SQLite3;Database=" & file)
    End Function

    ''' <summary>
    ''' Mono's ODBC hands a connection string on to the SQLite driver with each character cut to one
    ''' byte, so a file with a non-ASCII name was another file: the database goes as a file: URI.
    ''' </summary>
    Friend Function OdbcText(ByVal connectionString As String) As String
        Dim builder As New System.Data.Odbc.OdbcConnectionStringBuilder(connectionString)
        If builder.Driver.Trim("{"c, "}"c) <> "SQLite3" OrElse Not builder.ContainsKey("Database") Then Return connectionString
        builder("Database") = New Uri(IO.Path.GetFullPath(CStr(builder("Database")))).AbsoluteUri
        Return builder.ConnectionString
    End Function

    ''' <summary>
    ''' What OdbcConnection.GetSchema gives for "Tables" (TABLE_NAME) and "Columns" (COLUMN_NAME of
    ''' the table named by the third restriction) of a SQLite database: Mono's ODBC has no metadata
    ''' for GetSchema and throws (ArgumentNullException xmlStream).
    ''' </summary>
    Friend Function GetSchema(ByVal cn As System.Data.Odbc.OdbcConnection, ByVal collection As String, ByVal restrictions As String()) As System.Data.DataTable
        Dim result As New System.Data.DataTable(collection)
        Dim c As New System.Data.Odbc.OdbcCommand("SELECT name AS TABLE_NAME FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%' ORDER BY name", cn)
        If collection = "Columns" Then
            c.CommandText = "SELECT name AS COLUMN_NAME FROM pragma_table_info(?) ORDER BY cid"
            c.Parameters.Add(New System.Data.Odbc.OdbcParameter With {.Value = restrictions(2)})
        End If
        DataTable.FillTable(c, result)
        Return result
    End Function
End Module
