' Fields of the form: a connection, a table's name and index, and a Changed flag.
Option Compare Text

Imports System.Data.Odbc

Partial Friend Class TableListForm
    Private connection As OdbcConnection
    Private tableName As String
    Private tableIndex As Integer
    Friend Changed As Boolean

End Class
