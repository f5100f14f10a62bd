''' <summary>
''' Relations dialog: lists relations beside add, edit, delete, rename and close buttons.
''' </summary>
Friend Class RelationsForm

End Class
