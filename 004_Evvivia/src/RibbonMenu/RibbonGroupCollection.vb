' A read-only view of a C1 ribbon group collection. It wraps each group, found by position or by
' name, in a new Group, and enumerates through RibbonGroupEnumerator.
Option Compare Text

Namespace RibbonMenu
    Partial Public Class RibbonGroupCollection
        Inherits System.Object
        Implements System.Collections.IEnumerable

        Private groups As C1.Win.C1Ribbon.RibbonGroupCollection

        ''' <summary>
        ''' Each read builds a new Group, so two reads of the same index give different wrapper
        ''' objects.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Group
            Get
                Return New Group(groups(index))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal groupName As String) As Group
            Get
                Return New Group(groups(groupName))
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return groups.Count
            End Get
        End Property

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return New RibbonGroupEnumerator(Me)
        End Function

    End Class
End Namespace
