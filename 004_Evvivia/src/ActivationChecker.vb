Option Compare Text
''' <summary>
''' Start with a file instead of "fox": the file is installed (copied) into the program's folder
''' by Main.Import, and no window opens.
''' </summary>
Friend Module ActivationChecker

    Friend ReadOnly Property HandedFile() As String
        Get
            If My.Application.CommandLineArgs.Count <> 1 Then Return ""
            Return My.Application.CommandLineArgs(0)
        End Get
    End Property

    Friend Function FileInstalled() As Boolean
        Return HandedFile <> "" AndAlso FileSys.FileExists(HandedFile)
    End Function
End Module

Partial Public Module Main
    Private Sub Import()
        FileSys.CopyFile(ActivationChecker.HandedFile, System.IO.Path.Combine(ApplicationPath, System.IO.Path.GetFileName(ActivationChecker.HandedFile)), True)
    End Sub
End Module
