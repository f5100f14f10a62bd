''' <summary>
''' Tables shared by the whole project.
''' </summary>
Friend Module Collaboration
    ''' <summary>
    ''' A new list with the names of the project's data tables on every read.
    ''' </summary>
    Friend ReadOnly Property TableNames() As List(Of String)
        Get
            If GlobalProperties.DataTables Is Nothing Then Return New List(Of String)
            Return GlobalProperties.DataTables.Select(Function(t) t.Name).ToList()
        End Get
    End Property
End Module
