Option Compare Text

Partial Friend Class frmStructure

End Class
