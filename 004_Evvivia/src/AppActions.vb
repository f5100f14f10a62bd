''' <summary>
''' The action a command stands for: whoever sets up the command puts it here, a click runs it.
''' </summary>
Friend Module AppActions
    Friend Action As System.Action

    Friend Sub Execute()
        If Action IsNot Nothing Then Action()
    End Sub
End Module
