Imports System.Data.Odbc

Friend Class ExportColumnsForm2

    ''' <summary>
    ''' Friend, so other code in the assembly can read this separator.
    ''' </summary>
    Friend _exportSeparator As String

End Class
