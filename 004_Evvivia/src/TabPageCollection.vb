' Exposes the pages of a C1 docking tab control as Evvivia TabPage wrappers. The collection keeps
' only the C1DockingTabPages it was given and reads from it on every call, so Count, the indexers
' and enumeration follow later additions or removals. Each indexer or Current read creates a new
' TabPage wrapper, so identical reads yield distinct wrapper objects around one page.
' TabPageEnumerator walks the pages by index, from before the first one up to the last.
Imports System.Collections

''' <summary>
''' 选项卡页集合
''' </summary>
Public Class TabPageCollection
    Implements System.Collections.Generic.IEnumerable(Of WinForm.TabPage)

    Private _Pages As C1.Win.C1Command.C1DockingTabPages

    ''' <summary>
    ''' 获取指定索引处的选项卡页。
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As WinForm.TabPage
        Get
            ' The index is passed through, and the C1 collection decides what happens when it is
            ' out of range.
            Return New WinForm.TabPage(_Pages(index))
        End Get
    End Property

    ''' <summary>
    ''' 获取指定名称的选项卡页。
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As WinForm.TabPage
        Get
            ' Lookup by name is left to the C1 collection; whatever it returns for the name is
            ' what the new wrapper is built around.
            Return New WinForm.TabPage(_Pages(name))
        End Get
    End Property

    ''' <summary>
    ''' 获取集合中 TabPage 控件的数量。
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _Pages.Count
        End Get
    End Property

    Friend Sub New(ByVal pages As C1.Win.C1Command.C1DockingTabPages)
        _Pages = pages
    End Sub


    ''' <summary>
    ''' 返回循环访问集合的枚举数
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of WinForm.TabPage) Implements System.Collections.Generic.IEnumerable(Of Evvivia.WinForm.TabPage).GetEnumerator
        Return New TabPageEnumerator(_Pages)
    End Function

    Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return New TabPageEnumerator(_Pages)
    End Function
End Class

''' <summary>
''' 提供循环访问泛型集合的简单方法
''' </summary>
Public Class TabPageEnumerator
    Implements System.Collections.Generic.IEnumerator(Of WinForm.TabPage)

    Private _Pages As C1.Win.C1Command.C1DockingTabPages
    Friend Sub New(ByVal pc As C1.Win.C1Command.C1DockingTabPages)
        _Pages = pc
        ' Starts before the first page; Current must not be read until MoveNext has returned True.
        _Index = -1
    End Sub
    Private _Index As Integer


    ''' <summary>
    ''' 获取当前对象
    ''' </summary>
    Public ReadOnly Property Current() As WinForm.TabPage Implements System.Collections.Generic.IEnumerator(Of WinForm.TabPage).Current
        Get
            Return New WinForm.TabPage(_Pages(_Index))
        End Get
    End Property

    ''' <summary>
    ''' 执行与释放、释放或重置非托管资源相关的应用程序定义的任务
    ''' </summary>
    Protected Sub Dispose() Implements System.IDisposable.Dispose

    End Sub

    Private Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        ' Returns False as soon as the cursor is on the last index. With no pages, Count - 1
        ' equals the start value -1, so enumeration ends at once. Two pages give cursor values 0
        ' and 1.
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
            Return New WinForm.TabPage(_Pages(_Index))
        End Get
    End Property

    Private disposedValue As Boolean
End Class
