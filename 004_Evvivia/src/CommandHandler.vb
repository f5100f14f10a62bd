Friend Class CommandHandler
    Private _commandHolder As C1.Win.C1Command.C1CommandHolder
    Private _text As String


    ''' <summary>
    ''' Sender and arguments are ignored, so every click runs one action.
    ''' </summary>
    Private Sub Command_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppActions.Execute()
    End Sub
End Class
