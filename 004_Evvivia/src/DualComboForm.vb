Option Compare Text
Imports Microsoft.VisualBasic

Partial Friend Class DualComboForm

End Class
