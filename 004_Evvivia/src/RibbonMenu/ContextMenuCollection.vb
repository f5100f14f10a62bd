' Exposes the project's context menus, held by name in the shared ProjectGlobals.C1ContextMenus
' dictionary, as a read-only collection. Each indexer wraps the C1ContextMenu it finds in a new
' ContextMenu, and enumeration goes through ContextMenuEnumerator.
Option Compare Text
Imports C1.Win.C1Command
Namespace RibbonMenu
    Partial Public Class ContextMenuCollection
        Inherits System.Object
        Implements System.Collections.IEnumerable

        Private ht As System.Collections.Generic.Dictionary(Of String, C1ContextMenu)

        ''' <summary>
        ''' The project's context menus by name (ProjectLoader builds them from SysRibbon).
        ''' </summary>
        Friend Sub New()
            ' The dictionary reference is shared, so menus added to it later show in Count and the
            ' indexers.
            ht = ProjectGlobals.C1ContextMenus
        End Sub

        Default Public ReadOnly Property Items(ByVal index As Integer) As ContextMenu
            Get
                ' Each call copies the Values into an array of Count entries, so positions follow
                ' the dictionary's value order, and an index outside 0 to Count-1 fails on the
                ' array.
                Dim array(Me.Count - 1) As C1ContextMenu
                ht.Values.CopyTo(array, 0)
                Return New ContextMenu(array(index))
            End Get
        End Property

        Default Public ReadOnly Property Items(ByVal contextMenuName As String) As ContextMenu
            Get
                ' A name not in the dictionary raises KeyNotFoundException.
                Return New ContextMenu(ht.Item(contextMenuName))
            End Get

        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return ht.Count
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return New ContextMenuEnumerator(Me)
        End Function

    End Class
End Namespace
