Option Compare Text
Namespace RibbonMenu
Public Class StatusBar
    Private Shared _DefaultMessage As String

    ''' <summary>
    ''' DoEvents runs queued messages, including paints and clicks, which can re-enter handlers.
    ''' </summary>
    Public Shared Sub Refresh()
        Application.DoEvents()
    End Sub

    Public Class ProgressBar

    End Class
End Class
End Namespace
