' Helpers of the ComponentOne stand-ins (not types of the library): the collection bases that the stand-in
' collections of C1Command and C1Ribbon share.
Imports System.Collections.ObjectModel

Namespace C1.Win

    ' A Collection(Of T) that calls OnInsert for each new item and OnChange after every change, so that its owner
    ' can show the change.
    Public Class NotifyingCollection(Of T)
        Inherits Collection(Of T)

        Friend OnInsert As Action(Of T)
        Friend OnChange As Action

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            OnInsert?.Invoke(item)
            OnChange?.Invoke()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            OnChange?.Invoke()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            OnChange?.Invoke()
        End Sub
    End Class

    ' A NotifyingCollection whose items are also found by their Name.
    Public Class NamedCollection(Of T)
        Inherits NotifyingCollection(Of T)

        Private ReadOnly _name As Func(Of T, String)

        Friend Sub New(name As Func(Of T, String))
            _name = name
        End Sub

        ' The item with the given Name, or Nothing.
        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                Return Me.FirstOrDefault(Function(i) _name(i) = name)
            End Get
        End Property
    End Class

    ' The child controls of type T of an owner control, in the order they were added, found by index or Name.
    Public Class ChildControlCollection(Of T As Control)
        Implements IEnumerable

        Friend ReadOnly Inner As New List(Of T)

        Friend Sub New()
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return Inner(index)
            End Get
        End Property

        ' The child with the given Name, or Nothing.
        Default Public ReadOnly Property Item(name As String) As T
            Get
                Return Inner.FirstOrDefault(Function(p) p.Name = name)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Inner.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Inner.GetEnumerator()
        End Function

        ' Takes a control just added to the owner; False when it is not a T.
        Friend Function Added(c As Control) As Boolean
            Dim child = TryCast(c, T)
            If child IsNot Nothing Then Inner.Add(child)
            Return child IsNot Nothing
        End Function

        ' Lets go of a control just removed from the owner: its former index, or -1 when it was not a child here.
        Friend Function Removed(c As Control) As Integer
            Dim i = Inner.IndexOf(TryCast(c, T))
            If i >= 0 Then Inner.RemoveAt(i)
            Return i
        End Function

        ' Shows the child at index (none for -1) and hides the others.
        Friend Sub ShowOnly(index As Integer)
            For i = 0 To Inner.Count - 1
                Inner(i).Visible = i = index
            Next
        End Sub

        ' Gives every child the same bounds.
        Friend Sub SetBounds(r As Rectangle)
            For Each p In Inner
                If p.Bounds <> r Then p.Bounds = r
            Next
        End Sub
    End Class

End Namespace
