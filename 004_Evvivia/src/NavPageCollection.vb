' Exposes the panels of a C1NavBarPanel as Evvivia NavPage wrappers. NavPageCollection reads
' straight from the panel collection it was given and caches nothing, so Count and the indexers
' follow its current contents. Every indexer read and every Current read builds a new NavPage
' around the panel, so two reads of the same slot give different wrapper objects over one panel.
' Enumeration is index-based: NavPageEnumerator starts before the first panel and MoveNext
' advances one step until the last index.
Imports System.Collections

Public Class NavPageCollection
    Implements System.Collections.Generic.IEnumerable(Of WinForm.NavPage)

    Private _Panels As C1.Win.C1Command.C1NavBarPanel.PanelCollection

    ''' <summary>
    ''' 获取指定索引处的导航页。
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As WinForm.NavPage
        Get
            ' The index is passed to the panel collection, which decides what an out-of-range
            ' index does.
            Return New WinForm.NavPage(_Panels(index))
        End Get
    End Property

    ''' <summary>
    ''' 获取指定名称的导航页。
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As WinForm.NavPage
        Get
            Return New WinForm.NavPage(_Panels(name))
        End Get
    End Property

    ''' <summary>
    ''' 获取集合中 NavPage 控件的数量。
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _Panels.Count
        End Get
    End Property


    Friend Sub New(ByVal C1npc As C1.Win.C1Command.C1NavBarPanel.PanelCollection)
        _Panels = C1npc
    End Sub

    ''' <summary>
    ''' 返回循环访问集合的枚举数。
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of WinForm.NavPage) Implements System.Collections.Generic.IEnumerable(Of WinForm.NavPage).GetEnumerator
        ' Each call returns a fresh enumerator positioned before the first panel, so separate
        ' loops never share a position.
        Return New NavPageEnumerator(_Panels)
    End Function

    Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return New NavPageEnumerator(_Panels)
    End Function
End Class

''' <summary>
''' 提供循环访问非泛型集合的简单方法。
''' </summary>
Public Class NavPageEnumerator
    Implements System.Collections.Generic.IEnumerator(Of WinForm.NavPage)

    Private _Panels As C1.Win.C1Command.C1NavBarPanel.PanelCollection
    Private _Index As Integer
    Friend Sub New(ByVal pc As C1.Win.C1Command.C1NavBarPanel.PanelCollection)

        _Panels = pc
        ' -1 places the cursor before the first panel; Current is meaningful only after MoveNext
        ' has returned True.
        _Index = -1

    End Sub


    ''' <summary>
    ''' 获取当前对象；
    ''' </summary>
    Public ReadOnly Property Current() As WinForm.NavPage Implements System.Collections.Generic.IEnumerator(Of WinForm.NavPage).Current
        Get

            Return New WinForm.NavPage(_Panels(_Index))
        End Get
    End Property

    ''' <summary>
    ''' 释放由 NavPageEnumerator 使用的所有资源。
    ''' </summary>
    Protected Sub Dispose() Implements System.IDisposable.Dispose

    End Sub

    Private Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        ' Stops once the cursor sits on the last index. For an empty collection Count - 1 is -1,
        ' equal to the start value, so the first call already returns False. With three panels the
        ' cursor moves from -1 to 0, 1 and 2, and the fourth call returns False.
        If _Index = _Panels.Count - 1 Then
            Return False
        Else
            _Index += 1
            Return True
        End If
    End Function

    Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        _Index = -1
    End Sub

    Private ReadOnly Property Current1() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return New WinForm.NavPage(_Panels(_Index))
        End Get
    End Property

    Private disposedValue As Boolean
End Class
