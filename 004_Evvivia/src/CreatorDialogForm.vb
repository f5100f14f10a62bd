Option Compare Text

Imports System.Data.OleDb

Partial Friend Class CreatorDialogForm
    Private row As DataRow
    Private connection As OleDbConnection
    ''' <summary>
    ''' Confirmed is the only field here visible outside the form; row and connection stay private.
    ''' </summary>
    Friend Confirmed As Boolean

End Class
