Friend Class CommandHandler
    Private _commandHolder As C1.Win.C1Command.C1CommandHolder
    Private _text As String

    ''' <summary>
    ''' A click of the ribbon item runs the command's action.
    ''' </summary>
    Friend Sub New(ByVal item As C1.Win.C1Ribbon.RibbonItem)
        _text = item.Text
        AddHandler item.Click, AddressOf Command_Click
    End Sub

    ''' <summary>
    ''' A click of the context menu's command runs the command's action.
    ''' </summary>
    Friend Sub New(ByVal command As C1.Win.C1Command.C1Command)
        _text = command.Text
        AddHandler command.Click, AddressOf Command_Click
    End Sub


    ''' <summary>
    ''' Sender and arguments are ignored, so every click runs one action.
    ''' </summary>
    Private Sub Command_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppActions.Execute()
    End Sub
End Class
