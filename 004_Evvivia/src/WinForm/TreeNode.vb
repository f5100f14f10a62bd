' Wraps a WinForms TreeNode, the base node, and adds the stored settings of
' CustomTreeNodeProperty. Each wrapper puts itself in its base node's Tag, which is how ParentNode
' goes from a base node back to its wrapper. The public constructor makes a new base node and adds
' it to a TreeNodes collection; the Friend one wraps an existing node, taking over its Tag and
' copying its Name and Text. Level, index, path, expanded and selected state are read live from
' the base node.
Option Compare Text

Namespace WinForm
Public Class TreeNode
    Inherits CustomTreeNodeProperty

#Region "构造函数"

    ''' <summary>
    ''' 在树节点集合中初始化 TreeNode 类的新实例。
    ''' </summary>
    ''' <param name="nodes"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal nodes As TreeNodes)
        Me._baseNode = New System.Windows.Forms.TreeNode
        ' The back-reference in Tag is what lets code holding only a base node, such as the parent
        ' of another node, find this wrapper.
        Me._baseNode.Tag = Me
        nodes.BaseNodes.Add(Me._baseNode)
    End Sub

    Private _baseNode As System.Windows.Forms.TreeNode

    Friend Sub New(ByVal node As System.Windows.Forms.TreeNode)
        ' Wraps an existing node and overwrites its Tag, keeping the row of the wrapper it had.
        Me._baseNode = node
        ' If the node already had a wrapper, its data row carries over to this one; otherwise _row
        ' stays Nothing.
        _row = TryCast(node.Tag, TreeNode)?._row
        node.Tag = Me
        ' Name and Text are copied once; later changes on either side are not mirrored, since the
        ' inherited properties are plain fields.
        Me.Name = node.Name
        Me.Text = node.Text
    End Sub

#End Region

#Region "属性"

    Public ReadOnly Property Nodes() As TreeNodes
        Get
            If Me._baseNode Is Nothing Then
                Return Nothing
            End If
            ' A Static local in an instance property is kept per instance, so the TreeNodes over
            ' this base node's children is built on the first read and the same object is returned
            ' afterwards.
            Static childNodes As TreeNodes = New TreeNodes(Me._baseNode.Nodes)
            Return childNodes
        End Get
    End Property

    Public ReadOnly Property ParentNode() As TreeNode
        Get
            If Me._baseNode.Parent Is Nothing Then
                Return Nothing
            End If
            ' The parent's Tag must hold a TreeNode wrapper: Nothing gives Nothing, and any other
            ' object makes CType throw InvalidCastException.
            Return CType(Me._baseNode.Parent.Tag, TreeNode)
        End Get

    End Property

    Public ReadOnly Property HasChdren() As Boolean
        Get
            ' True as soon as the base node has one child, whether or not it is expanded.
            Return Me._baseNode.Nodes.Count > 0
        End Get
    End Property

    Public ReadOnly Property FullPath() As String
        Get
            Return Me._baseNode.FullPath
        End Get
    End Property

    Public ReadOnly Property FullName() As String
        Get
            ' The base node's FullPath uses the tree's path separator, "\" by default, so "A\B\C"
            ' becomes "A.B.C"; a backslash inside a node's text becomes a dot as well.
            Return Me._baseNode.FullPath.Replace("\", ".")
        End Get
    End Property
    ''' <summary>
    ''' 获取一个值，该值指示当前节点是否为展开节点
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property IsExpanded() As Boolean
        Get
            Return Me._baseNode.IsExpanded
        End Get
    End Property

    ''' <summary>
    ''' 获取一个值，该值指示当前节点是否为选中节点
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property IsSelected() As Boolean
        Get
            Return Me._baseNode.IsSelected
        End Get
    End Property

    ''' <summary>
    ''' 获取或设置节点图像文件名
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property IconFile() As String
        Get
            ' IconFile and the inherited ImageFile are the same value under two names.
            Return Me.ImageFile
        End Get
        Set(ByVal value As String)
            Me.ImageFile = value
        End Set
    End Property

    Public ReadOnly Property Level() As Integer
        Get
            Return Me._baseNode.Level
        End Get
    End Property

    Friend ReadOnly Property BaseNode() As System.Windows.Forms.TreeNode
        Get
            Return Me._baseNode
        End Get
    End Property

    Public ReadOnly Property Index() As Integer
        Get
            Return Me._baseNode.Index
        End Get
    End Property

    Public ReadOnly Property AllNodes() As List(Of TreeNode)
        Get
            ' Goes through Nodes, so it lists the descendants of this node.
            Return Me.Nodes.GetAllNodes
        End Get
    End Property

    ''' <summary>
    ''' The row of the table a tree built from a table (TreeView.BuildTree) made this node for: the
    ''' first row with the node's values.
    ''' </summary>
    Friend _row As System.Data.DataRow

    Public ReadOnly Property DataRow() As DataRow
        Get
            ' Each read wraps the stored row in a new DataRow; Nothing when this node has no row.
            Return If(_row Is Nothing, Nothing, New DataRow(_row))
        End Get
    End Property

#End Region

    ''' <summary>
    ''' 删除此节点（连同其子节点）
    ''' </summary>
    Public Sub Delete()
        ' The base node leaves its tree together with its children; this wrapper object still
        ' exists, but it is no longer attached.
        Me._baseNode.Remove()
    End Sub

End Class
End Namespace
