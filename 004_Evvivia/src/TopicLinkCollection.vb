' Read-only view of a C1 topic-link collection as Evvivia TopicLink wrappers. Count and the
' lookups read the C1 collection at call time, and each lookup builds a new wrapper, so the same
' link read twice gives two wrapper objects. Each enumeration call hands out a fresh
' TopicLinkEnumerator with its own position.
Imports System.Collections

Public Class TopicLinkCollection
    Implements System.Collections.Generic.IEnumerable(Of WinForm.TopicLink)

    Private _Links As C1.Win.C1Command.C1TopicLinkCollection

    Friend Sub New(ByVal _lc As C1.Win.C1Command.C1TopicLinkCollection)
        _Links = _lc
    End Sub
    ''' <summary>
    ''' 获取指定索引处的链接
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As WinForm.TopicLink
        Get
            Return New WinForm.TopicLink(_Links(index))
        End Get
    End Property
    ''' <summary>
    ''' 获取指定名称的链接
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As WinForm.TopicLink
        Get
            ' Name lookup is delegated to the C1 collection, which decides what an unknown name
            ' yields.
            Return New WinForm.TopicLink(_Links(name))
        End Get
    End Property
    ''' <summary>
    ''' 获取集合中 TopicLink 控件的数量。
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _Links.Count
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of WinForm.TopicLink) Implements System.Collections.Generic.IEnumerable(Of Evvivia.WinForm.TopicLink).GetEnumerator
        Return New TopicLinkEnumerator(_Links)
    End Function

    Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return New TopicLinkEnumerator(_Links)
    End Function
End Class
