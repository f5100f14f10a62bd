Option Compare Text

Partial Friend Class frmSymbol

End Class
