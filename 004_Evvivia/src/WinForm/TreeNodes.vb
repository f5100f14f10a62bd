Imports System
Imports System.Collections.Generic
Imports System.Collections
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace WinForm
    ''' <summary>
    ''' 树节点子集合
    ''' </summary>
    Public Class TreeNodes
        Implements IEnumerable(Of TreeNode)

        ''' <summary>
        ''' Refers to the live WinForms node collection; nodes added or removed later show up here.
        ''' </summary>
        Private _Nodes As System.Windows.Forms.TreeNodeCollection

        ''' <summary>
        ''' 获取指定索引处的节点
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Evvivia.WinForm.TreeNode
            Get
                ' Builds a new TreeNode wrapper per access. The WinForms indexer throws
                ' ArgumentOutOfRangeException for a bad index.
                Return New TreeNode(_Nodes(index))
            End Get
        End Property

        ''' <summary>
        ''' 获取指定键的节点
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal key As String) As Evvivia.WinForm.TreeNode
            Get
                ' The WinForms key lookup ignores case and returns Nothing for an unknown key.
                ' That Nothing is passed on to the wrapper.
                Return New TreeNode(_Nodes(key))
            End Get
        End Property

        ''' <summary>
        ''' 获取集合中节点的数量
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return _Nodes.Count()
            End Get
        End Property

        Friend Sub New(ByVal nodes As System.Windows.Forms.TreeNodeCollection)
            _Nodes = nodes
        End Sub


        ''' <summary>
        ''' 返回循环访问集合的枚举数
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Evvivia.WinForm.TreeNode) Implements System.Collections.Generic.IEnumerable(Of Evvivia.WinForm.TreeNode).GetEnumerator
            ' Each call returns a new enumerator starting before the first node.
            Return New TreeNodeEnumerator(_Nodes)
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return New TreeNodeEnumerator(_Nodes)
        End Function

    End Class
End Namespace
