Option Compare Text
''' <summary>
''' Navigation bar built on the ComponentOne Command C1NavBar control.
''' </summary>
Friend Class C1NavBar
    Inherits C1.Win.C1Command.C1NavBar

    Private WithEvents US As VisualStyleClass

End Class
