Option Compare Text
Imports C1.Win.C1FlexGrid
Imports System.Data.Odbc

Partial Friend Class TableImportForm

    ''' <summary>
    ''' Nothing until set; check before opening the file.
    ''' </summary>
    Friend _filePath As String
    ''' <summary>
    ''' No DataSet is created here, so it stays Nothing until assigned.
    ''' </summary>
    Friend _importData As DataSet
End Class
