' Stand-in for the ADODB COM library (Microsoft ActiveX Data Objects, not served by any registry): a
' connection and a command over ODBC (the host gives an ODBC connection string; here a SQLite file).
' Only the members the host calls.
Namespace ADODB

    <ComVisible(True), ProgId("ADODB.Connection")>
    Public Class Connection
        Friend Odbc As System.Data.Odbc.OdbcConnection

        Public Sub Open(ByVal connectionString As String)
            Odbc = New System.Data.Odbc.OdbcConnection(connectionString)
            Odbc.Open()
        End Sub

        ''' <summary>Runs the SQL; the number of rows it changed.</summary>
        Public Function Execute(ByVal commandText As String) As Integer
            Using command As New System.Data.Odbc.OdbcCommand(commandText, Odbc)
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Sub Close()
            Odbc.Close()
        End Sub
    End Class

    <ComVisible(True), ProgId("ADODB.Command")>
    Public Class Command
        Public Property ActiveConnection As Object
        Public Property CommandText As String

        ''' <summary>Runs CommandText with the values of parameters for its ? marks, in order.</summary>
        Public Function Execute(ByRef recordsAffected As Object, ByVal parameters As Object) As Object
            Using command As New System.Data.Odbc.OdbcCommand(CommandText, DirectCast(ActiveConnection, Connection).Odbc)
                For Each value As Object In DirectCast(parameters, Object())
                    command.Parameters.AddWithValue("?", If(value, DBNull.Value))
                Next
                recordsAffected = command.ExecuteNonQuery()
            End Using
            Return Nothing
        End Function
    End Class

End Namespace
