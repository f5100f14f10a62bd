Friend Class frmPrintProcess
    Private Cancelled As Boolean
    ''' <summary>
    ''' Write-only, so callers can set the flag but never read it back.
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            Cancelled = value
        End Set
    End Property

    Friend WriteOnly Property Message() As String
        Set(ByVal value As String)
        End Set
    End Property

End Class
