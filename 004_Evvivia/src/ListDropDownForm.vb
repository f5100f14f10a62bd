' Exposes the list box's selected value as a read-only value.
Option Compare Text
Partial Friend Class ListDropDownForm

    Private ReadOnly Property Value() As Object
        Get
            Return ListBox.SelectedValue
        End Get
    End Property

End Class
