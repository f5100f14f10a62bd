Partial Friend Class ProjectEditorForm

    Private OldTableName As String
    Private Const TextManager As String = "管理项目"

    ''' <summary>
    ''' Collaboration names first, then OtherTableNames; a name present in both appears twice.
    ''' </summary>
    ''' <summary>
    ''' The tables this editor has pages for, by page caption.
    ''' </summary>
    Private ReadOnly Property OtherTableNames() As List(Of String)
        Get
            Dim names As New List(Of String)
            For Each page As C1.Win.C1Command.C1DockingTabPage In TablePages.TabPages
                names.Add(page.Text)
            Next
            Return names
        End Get
    End Property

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
