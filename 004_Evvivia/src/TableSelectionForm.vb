Option Compare Text
Partial Friend Class TableSelectionForm

End Class
