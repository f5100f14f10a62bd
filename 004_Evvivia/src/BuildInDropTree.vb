Option Compare Text
Imports C1.Win.C1Input
''' <summary>
''' A drop-down tree editor whose list is shown by a TreeDropDownForm.
''' </summary>
Public Class BuildInDropTree
    Inherits C1DropDownControl
    Friend frm As TreeDropDownForm
    Private _allowEditValue As Boolean
    Friend WriteOnly Property Row() As Row
        Set(ByVal value As Row)
            ' Writes straight into the form's fields, so frm must be assigned before Row is set.
            Me.frm._selectedRow = value
        End Set
    End Property
    Public WriteOnly Property AllowEditValue() As Boolean
        Set(ByVal value As Boolean)
            ' The value is only stored; this class has no getter for it.
            _allowEditValue = value
        End Set
    End Property

End Class
