Option Compare Text
''' <summary>
''' Topic bar built on the ComponentOne Command C1TopicBar control.
''' </summary>
Friend Class C1TopicBar
    Inherits C1.Win.C1Command.C1TopicBar

    Private WithEvents US As VisualStyleClass

End Class
