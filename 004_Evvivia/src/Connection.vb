Option Compare Text
''' <summary>
''' Pairs a connection name with its connection string.
''' </summary>
Public Class Connection
    Private _name As String
    Private _connectionstring As String

    Friend Sub New(ByVal name As String, ByVal connectionString As String)
        _name = name
        _connectionstring = connectionString
    End Sub
End Class
