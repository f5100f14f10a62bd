' Read-only view of a C1 topic page collection that wraps each page in an Evvivia TopicPage. The
' indexers, Count and enumeration all read the C1 collection when called. Each returned page is a
' new wrapper, so per-wrapper state such as the cached Links collection is not shared between two
' reads of one page.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class TopicPageCollection
    Implements IEnumerable(Of WinForm.TopicPage)

    Private _Pages As C1.Win.C1Command.C1TopicPageCollection
    Private _TopicBar As C1.Win.C1Command.C1TopicBar

    Friend Sub New(ByVal _pc As C1.Win.C1Command.C1TopicPageCollection)
        _Pages = _pc
    End Sub

    ''' <summary>
    ''' 获取指定索引处的主题页。
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As WinForm.TopicPage
        Get
            Return New WinForm.TopicPage(_Pages(index))
        End Get
    End Property

    ''' <summary>
    ''' 获取指定名称的主题页。
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As WinForm.TopicPage
        Get
            ' Name lookup is left to the C1 collection.
            Return New WinForm.TopicPage(_Pages(name))
        End Get
    End Property

    ''' <summary>
    ''' 获取集合中 TopicPage 的数量。
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _Pages.Count
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of WinForm.TopicPage) Implements System.Collections.Generic.IEnumerable(Of Evvivia.WinForm.TopicPage).GetEnumerator
        Return New TopicPageEnumerator(_Pages)
    End Function

    Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return New TopicPageEnumerator(_Pages)
    End Function
End Class
