Option Compare Text
''' <summary>
''' Holds an ADOX catalog and an ADODB connection for an Access database file.
''' </summary>
Public Class ADOXBuilder

    Private _catalog As ADOX.Catalog
    Private _connection As ADODB.Connection
    Private _created As Boolean
    Private _fileName As String
    Private _hasvType As Boolean
    Private _connectionString As String

End Class
