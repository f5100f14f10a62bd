''' <summary>
''' Where the program keeps its own files.
''' </summary>
Friend Module Setup
    ''' <summary>
    ''' The program's folder under the user's application data, without a trailing separator.
    ''' </summary>
    Friend ReadOnly Property ApplicationDataPath() As String
        Get
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.ProductName)
        End Get
    End Property
End Module
