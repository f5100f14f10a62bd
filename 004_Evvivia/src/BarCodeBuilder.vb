''' <summary>
''' Same name as its base in Evvivia.WinForm. References need the full namespace to tell them
''' apart.
''' </summary>
Public Class BarCodeBuilder
    Inherits Evvivia.WinForm.BarCodeBuilder

    Public Sub New()
    End Sub

End Class
