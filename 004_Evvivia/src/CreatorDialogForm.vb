Option Compare Text

Imports System.Data.Odbc

Partial Friend Class CreatorDialogForm
    Private row As DataRow
    Private connection As OdbcConnection
    ''' <summary>
    ''' Confirmed is the only field here visible outside the form; row and connection stay private.
    ''' </summary>
    Friend Confirmed As Boolean

End Class
