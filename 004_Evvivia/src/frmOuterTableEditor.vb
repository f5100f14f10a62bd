Option Compare Text

Imports System.Data.Odbc

Partial Friend Class frmOuterTableEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both fields are private, so only members of this form can reach the connection and the
    ''' DataRow.
    ''' </summary>
    Private connection As OdbcConnection
    Private row As DataRow

End Class
