Option Compare Text
Partial Friend Class ReadOnlyTextBox
    Inherits C1.Win.C1Input.C1TextBox
    Implements SetReadOnlyInterFace

    ''' <summary>
    ''' Held as a BooleanEnum rather than a Boolean; the class implements SetReadOnlyInterFace.
    ''' </summary>
    Private _readOnly As BooleanEnum

    Public Sub SetReadOnlyProperty() Implements SetReadOnlyInterFace.SetReadOnlyProperty
        MyBase.ReadOnly = (_readOnly = BooleanEnum.True)
    End Sub
End Class
