' Wraps a ribbon text box by handing it to the TextBox base.
Option Compare Text

Namespace RibbonMenu
    Public Class EditBox
        Inherits TextBox

        Friend Sub New(ByVal edit As C1.Win.C1Ribbon.RibbonTextBox)
            MyBase.New(edit)
        End Sub
    End Class
End Namespace
