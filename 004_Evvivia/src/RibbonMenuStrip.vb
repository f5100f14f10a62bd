''' <summary>
''' The main form's ribbon with the wrappers user code reaches through GlobalProperties: the
''' application menu, the quick access toolbar and the configuration toolbar.
''' </summary>
Friend Class RibbonMenuStrip
    Inherits C1.Win.C1Ribbon.C1Ribbon

    Friend ReadOnly Property ApplicationMenu As New RibbonMenu.ApplicationMenu
    Friend ReadOnly Property Qat As New RibbonMenu.Qat
    Friend ReadOnly Property ConfigBar As New RibbonMenu.ConfigBar
End Class
