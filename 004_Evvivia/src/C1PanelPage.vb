Option Compare Text
''' <summary>
''' Docking tab page built on the ComponentOne Command C1DockingTabPage.
''' </summary>
Friend Class C1PanelPage
    Inherits C1.Win.C1Command.C1DockingTabPage

End Class
