' A C1Input drop-down form with one flag for its expanded state.
Option Compare Text
Partial Friend Class TreeDropDownForm2
    Inherits C1.Win.C1Input.DropDownForm

    Friend _isExpanded As Boolean
End Class
