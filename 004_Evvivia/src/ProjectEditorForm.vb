Partial Friend Class ProjectEditorForm

    Private OldTableName As String
    Private Const TextManager As String = "管理项目"

    ''' <summary>
    ''' Collaboration names first, then OtherTableNames; a name present in both appears twice.
    ''' </summary>
    Friend ReadOnly Property ExistTableNames() As List(Of String)
        Get
            ' The other names are appended to this returned list, not to a new one.
            Dim tls As List(Of String) = Collaboration.TableNames
            For Each tn As String In OtherTableNames
                tls.Add(tn)
            Next
            Return tls
        End Get
    End Property

End Class
