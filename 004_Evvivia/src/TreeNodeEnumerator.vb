' Walks a WinForms TreeNodeCollection by index and hands out each node wrapped in a new
' WinForm.TreeNode. Unlike TreeNodes.GetAllNodes, it does not reuse a wrapper kept in the node's
' Tag, so each Current read gives a distinct wrapper. Only the collection's own level is visited;
' children are not.
Imports System
Imports System.Collections.Generic
Imports System.Collections
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' 提供循环访问泛型集合的简单方法
''' </summary>
Public Class TreeNodeEnumerator
    Implements IEnumerator(Of WinForm.TreeNode)

    Private _Nodes As System.Windows.Forms.TreeNodeCollection
    Friend Sub New(ByVal node As System.Windows.Forms.TreeNodeCollection)
        _Nodes = node
        _Index = -1
    End Sub
    Private _Index As Integer

    ''' <summary>
    ''' 获取集合中的当前元素
    ''' </summary>
    Public ReadOnly Property Current() As Evvivia.WinForm.TreeNode Implements System.Collections.Generic.IEnumerator(Of Evvivia.WinForm.TreeNode).Current
        Get
            Return New WinForm.TreeNode(_Nodes(_Index))
        End Get
    End Property

    ''' <summary>
    ''' 执行与释放、释放或重置非托管资源相关的应用程序定义的任务
    ''' </summary>
    Protected Sub Dispose() Implements System.IDisposable.Dispose
    End Sub

    Private Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        ' Ends on the last index, and an empty collection ends on the first call because Count - 1
        ' is -1. Two nodes give cursor values 0 and 1.
        If _Index = _Nodes.Count - 1 Then
            Return False
        Else
            _Index += 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' 将枚举数设置为其初始位置，即位于集合中第一个项目之前
    ''' </summary>
    Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        _Index = -1
    End Sub

    Private ReadOnly Property Current1() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return New WinForm.TreeNode(_Nodes(_Index))
        End Get
    End Property

    Private disposedValue As Boolean
End Class
