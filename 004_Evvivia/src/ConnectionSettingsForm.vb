' Keeps a private text field and an event handler that does nothing.
Option Compare Text

Partial Friend Class ConnectionSettingsForm

    Private settingText As String

    Private Sub IgnoreEvent(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
End Class
