' A RibbonItem3 subclass that carries category and help-ID attributes.
Option Compare Text

<CodeCategory("RibbonToolBar"), HelpID("1126")>
Friend Class RibbonToolBarControl
    Inherits RibbonItem3

End Class
