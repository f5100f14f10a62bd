Imports System.Data.SqlClient
Imports Evvivia.Data
Public Class SQLCommand

    Private _connectionName As String
    Private _commandText As String
    Private _storedProcedure As Boolean
    ''' <summary>
    ''' SqlCommand.CommandTimeout is measured in seconds, and zero there means wait without limit.
    ''' </summary>
    Private _commandTimeOut As Integer

End Class
