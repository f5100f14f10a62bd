Friend Class DataSourceListForm

    ''' <summary>
    ''' Starts False; Friend, so other code in the assembly can read or set it.
    ''' </summary>
    Friend _hasChanges As Boolean

End Class
