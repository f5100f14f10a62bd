' Stand-in for the ADODB COM library (Microsoft ActiveX Data Objects, not served by any registry): a
' Connection that opens the database file of an Access-style connection string as a SQLite file through
' ODBC (driver SQLite3) and runs commands on it.
Namespace ADODB

    <ComVisible(True), ProgId("ADODB.Connection")>
    Public Class Connection

        Friend Odbc As OdbcConnection

        Public Property ConnectionString As String = ""

        ' 0 closed, 1 open (ADO's ObjectStateEnum).
        Public ReadOnly Property State As Integer
            Get
                Return If(Odbc IsNot Nothing AndAlso Odbc.State = ConnectionState.Open, 1, 0)
            End Get
        End Property

        Public Sub Open(Optional ConnectionString As String = "", Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            Odbc = New OdbcConnection(ToOdbc(Me.ConnectionString))
            Odbc.Open()
        End Sub

        ' Runs a statement; no Recordset is made, RecordsAffected gets the count.
        Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional Options As Integer = -1) As Object
            Using cmd As New OdbcCommand(CommandText, Odbc)
                RecordsAffected = cmd.ExecuteNonQuery()
            End Using
            Return Nothing
        End Function

        Public Sub Close()
            If Odbc IsNot Nothing Then Odbc.Close()
        End Sub

        ' "Provider=...;Data Source=<file>" becomes "Driver=SQLite3;Database=<file>"; an ODBC string is kept.
        Friend Shared Function ToOdbc(connectString As String) As String
            Dim b As New Common.DbConnectionStringBuilder() With {.ConnectionString = connectString}
            If b.ContainsKey("Driver") Then Return connectString
            Dim file = CStr(If(b.ContainsKey("Data Source"), b("Data Source"), b("Database")))
            Return "Driver=SQLite3;Database=" & file.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function

    End Class

End Namespace
