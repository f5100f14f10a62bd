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
            Label1.Text = value
        End Set
    End Property

    ''' <summary>取消: the work that shows this form stops when it is closed.</summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Cancelled = True
        Close()
    End Sub

End Class
