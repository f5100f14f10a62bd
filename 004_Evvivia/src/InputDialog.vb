Option Compare Text

Partial Friend Class InputDialog

End Class
