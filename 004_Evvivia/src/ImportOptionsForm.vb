' Keeps the path of the file to import for the caller.
Option Compare Text
Imports C1.Win.C1FlexGrid
Partial Friend Class ImportOptionsForm

    Friend _filePath As String

End Class
