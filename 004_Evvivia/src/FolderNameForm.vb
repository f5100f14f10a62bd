Option Compare Text

''' <summary>
''' Option Compare Text makes = and Like comparisons in this file ignore case.
''' </summary>
Friend Class FolderNameForm

    Private folderPath As String
    Private Const DefaultName As String = "管理项目"

End Class
