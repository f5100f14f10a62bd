Option Compare Text

Imports System.Data.Odbc

''' <summary>
''' Module members are shared and can be called without qualification inside the namespace.
''' </summary>
Public Module ProjectConfig

    ''' <summary>
    ''' The value saved under the key in the project's settings (the Name and Config columns of the
    ''' system table ProjectConfigTableName in the project's database), or defaultValue when there is none.
    ''' </summary>
    Public Function GetConfigValue(ByVal key As String, ByVal defaultValue As String) As String
        Using connection As OdbcConnection = OpenProjectDatabase(), command As New OdbcCommand("SELECT Config FROM [" & ProjectConfigTableName & "] WHERE Name = ?", connection)
            command.Parameters.AddWithValue("@Name", key)
            Dim value As Object = command.ExecuteScalar()
            Return If(value Is Nothing OrElse IsDBNull(value), defaultValue, value.ToString())
        End Using
    End Function

    ''' <summary>
    ''' Saves the value under the key in the project's settings, in place of the value saved there before.
    ''' </summary>
    Public Sub SaveConfigValue(ByVal key As String, ByVal value As String)
        Using connection As OdbcConnection = OpenProjectDatabase(), command As New OdbcCommand("INSERT OR REPLACE INTO [" & ProjectConfigTableName & "] (Name, Config) VALUES (?, ?)", connection)
            command.Parameters.AddWithValue("@Name", key)
            command.Parameters.AddWithValue("@Config", If(value, ""))
            command.ExecuteNonQuery()
        End Using
    End Sub

    Private Function OpenProjectDatabase() As OdbcConnection
        Dim connection As OdbcConnection = service.NewConnection()
        connection.Open()
        Return connection
    End Function

End Module

Public Module ConfigFunctions

End Module
