''' <summary>
''' List of Evvivia.WinForm.Control wrappers with default Item lookups by control name and by
''' position.
''' </summary>
Public Class ChildrenCollection
    Inherits List(Of Evvivia.WinForm.Control)

    Default Public Overloads ReadOnly Property Item(ByVal name As String) As Evvivia.WinForm.Control
        Get
        End Get
    End Property

    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Evvivia.WinForm.Control
        Get
        End Get
    End Property

End Class
