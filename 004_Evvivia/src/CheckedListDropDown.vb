Imports C1.Win.C1Input

''' <summary>
''' A C1Input drop-down form; its buttons and checked list are declared in the designer file.
''' </summary>
Friend Class CheckedListDropDown

End Class
