' Enumerates a C1 topic page collection by index and returns a new TopicPage wrapper from each
' Current read. The cursor starts before the first page, MoveNext advances it one step until the
' last index, and Reset returns it to the start.
Imports System.Collections

''' <summary>
''' 提供循环访问泛型集合的简单方法
''' </summary>
Public Class TopicPageEnumerator
    Implements System.Collections.Generic.IEnumerator(Of WinForm.TopicPage)

    Private _Pages As C1.Win.C1Command.C1TopicPageCollection
    Friend Sub New(ByVal _pc As C1.Win.C1Command.C1TopicPageCollection)
        _Pages = _pc
        _Index = -1
    End Sub
    Private _Index As Integer

    ''' <summary>
    ''' 获取集合的当前元素
    ''' </summary>
    Public ReadOnly Property Current() As WinForm.TopicPage Implements System.Collections.Generic.IEnumerator(Of Evvivia.WinForm.TopicPage).Current
        Get
            ' Valid only after MoveNext has returned True; before that the cursor is -1.
            Return New WinForm.TopicPage(_Pages(_Index))
        End Get
    End Property

    ''' <summary>
    ''' 执行与释放、释放或重置非托管资源相关的应用程序定义的任务
    ''' </summary>
    Protected Sub Dispose() Implements System.IDisposable.Dispose
    End Sub

    Private Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        ' Stops on the last index, and an empty collection stops at once since Count - 1 is then
        ' -1, the starting cursor. Three pages yield cursor values 0, 1 and 2.
        If _Index = _Pages.Count - 1 Then
            Return False
        Else
            _Index += 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' 将枚举数设置为其初始位置，即位于集合中第一个项目之前。
    ''' </summary>
    Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        _Index = -1
    End Sub

    Private ReadOnly Property Current1() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return New WinForm.TopicPage(_Pages(_Index))
        End Get
    End Property

    Private disposedValue As Boolean
End Class
