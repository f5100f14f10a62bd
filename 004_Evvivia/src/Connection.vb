Option Compare Text
''' <summary>
''' Pairs a connection name with its connection string.
''' </summary>
Public Class Connection
    Private _name As String
    Private _connectionstring As String
End Class
