' A Friend subclass of C1DockingTab that adds no members of its own.
Option Compare Text

Friend Class FoxDockingTab
    Inherits C1.Win.C1Command.C1DockingTab

End Class
