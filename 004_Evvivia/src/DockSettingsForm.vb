''' <summary>
''' Docked panel options: dock area, title, auto open, auto hide, caption and close.
''' </summary>
Friend Class DockSettingsForm

    Private ttb As Table

End Class
