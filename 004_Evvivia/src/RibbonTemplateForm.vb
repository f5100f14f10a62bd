' Partial form holding an AppRibbon and a shared instance reference.
Option Compare Text

Partial Friend Class RibbonTemplateForm

    Friend ItemEditor As AppRibbon
    Friend Shared Instance As RibbonTemplateForm

End Class
