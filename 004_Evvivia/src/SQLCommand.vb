Imports System.Data.Odbc
Imports System.Text.RegularExpressions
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

    ''' <summary>
    ''' The name of the outside data source to run on; empty runs on the project's own database.
    ''' </summary>
    Public Property ConnectionName() As String
        Get
            Return _connectionName
        End Get
        Set(ByVal value As String)
            _connectionName = value
        End Set
    End Property

    ''' <summary>
    ''' The SQL; a table name in braces, {Users}, is written as [Users], the quoting SQLite takes.
    ''' </summary>
    Public Property CommandText() As String
        Get
            Return _commandText
        End Get
        Set(ByVal value As String)
            _commandText = value
        End Set
    End Property

    ''' <summary>
    ''' The rows the command reads, as a data table.
    ''' </summary>
    Public Function ExecuteReader() As DataTable
        Dim result As New DataTable With {.BaseTable = New System.Data.DataTable()}
        Using command As OdbcCommand = NewCommand(), connection As OdbcConnection = command.Connection
            DataTable.FillTable(command, result.BaseTable)
        End Using
        Return result
    End Function

    ''' <summary>
    ''' The first value the command reads.
    ''' </summary>
    Public Function ExecuteScalar() As Object
        Using command As OdbcCommand = NewCommand(), connection As OdbcConnection = command.Connection
            connection.Open()
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' The values of the command's ? marks, in their order.
    ''' </summary>
    Public ReadOnly Property Parameters As New List(Of Object)

    ''' <summary>
    ''' Runs a command that reads nothing (INSERT, UPDATE, DELETE, ...); the rows it touched.
    ''' </summary>
    Public Function ExecuteNonQuery() As Integer
        Using command As OdbcCommand = NewCommand(), connection As OdbcConnection = command.Connection
            connection.Open()
            Return command.ExecuteNonQuery()
        End Using
    End Function

    Private Function NewCommand() As OdbcCommand
        Dim connection As OdbcConnection = Nothing
        If String.IsNullOrEmpty(_connectionName) Then
            connection = service.NewConnection()
        ElseIf GlobalProperties.Connections IsNot Nothing Then
            For Each c As Connection In GlobalProperties.Connections
                If String.Equals(c.Name, _connectionName, StringComparison.OrdinalIgnoreCase) Then connection = New OdbcConnection(OdbcText(c.ConnectionString))
            Next
        End If
        If connection Is Nothing Then Throw New ArgumentException("没有名为 " & _connectionName & " 的数据源")
        Dim command As New OdbcCommand(Regex.Replace(_commandText, "\{([^{}]+)\}", "[$1]"), connection)
        For Each v As Object In Parameters
            command.Parameters.Add(New OdbcParameter With {.Value = If(v, DBNull.Value)})
        Next
        Return command
    End Function

End Class
