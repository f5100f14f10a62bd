Option Compare Text

Namespace WinForm
''' <summary>
''' 表示一个树形控件
''' </summary>
''' <remarks></remarks>
Public Class TreeView
    Inherits Control

    ''' <summary>
    ''' Every forwarding property uses this inner WinForms tree, so it must exist before any of them
    ''' is read or written.
    ''' </summary>
    Private tr As System.Windows.Forms.TreeView

    Friend Sub New(ByVal name As String)
        tr = New System.Windows.Forms.TreeView()
        Attach(name, tr)
    End Sub

    ''' <summary>
    ''' The image file paths are only stored here. No image is loaded when they are set.
    ''' </summary>
    Private _ImageFile As String
    Private _SelectedImageFile As String

    ''' <summary>
    ''' 获取或设置一个值，该值指示当用户选中节点时，节点前是否显示复选框
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CheckBoxes() As Boolean
        Get
            Return Me.tr.CheckBoxes
        End Get
        Set(ByVal value As Boolean)
            Me.tr.CheckBoxes = value
        End Set
    End Property

    Public Property ShowPlusMinus() As Boolean
        Get
            Return Me.tr.ShowPlusMinus
        End Get
        Set(ByVal value As Boolean)
            Me.tr.ShowPlusMinus = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置树形视图中两个根节点之间连线的状态
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ShowLines() As Boolean
        Get
            Return Me.tr.ShowLines
        End Get
        Set(ByVal value As Boolean)
            Me.tr.ShowLines = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置所有树节点的项高度值。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ItemHeight() As Integer
        Get
            Return Me.tr.ItemHeight
        End Get
        Set(ByVal value As Integer)
            ' Zero or any negative height is rejected with the resource message before the inner
            ' tree sees it. The smallest accepted value is 1.
            If value < 1 Then
                Throw New Exception(My.Resources.Forms_Treeview_ItemHeightError)
            End If
            Me.tr.ItemHeight = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置控件的默认图像文件
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ImageFile() As String

        Get
            Return Me._ImageFile
        End Get
        Set(ByVal value As String)
            Me._ImageFile = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置默认选中图像文件
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property SelectedImageFile() As String

        Get
            Return Me._SelectedImageFile
        End Get
        Set(ByVal value As String)
            Me._SelectedImageFile = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件的所有层级
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property NodesSettingString() As String
        Get
            ' Reading serializes the current nodes to an XML string. Writing rebuilds them from
            ' XML through TreeNodes.FromXmlString.
            Return Me.Nodes.ToXmlString()
        End Get
        Set(ByVal value As String)
            TreeNodes.FromXmlString(Me, value)
        End Set
    End Property

    ''' <summary>
    ''' 获取控件的层级
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Nodes() As TreeNodes
        Get
            ' A Static local in an instance member keeps one TreeNodes per TreeView, created on
            ' the first read and returned on every later read.
            Static nodeList As TreeNodes = New TreeNodes(Me.tr.Nodes)
            Return nodeList
        End Get
    End Property

    ''' <summary>
    ''' 获取或设置当前选中的节点
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property SelectedNode() As TreeNode
        Get
            ' Each WinForms node's Tag holds its wrapper TreeNode, which is how the selection maps
            ' back. With no selection, Nothing is returned.
            If Me.tr.SelectedNode Is Nothing Then
                Return Nothing
            End If
            Return CType(Me.tr.SelectedNode.Tag, TreeNode)
        End Get
        Set(ByVal value As TreeNode)
            ' Assigning Nothing clears the selection instead of reading BaseNode from a null
            ' value.
            If value Is Nothing Then
                Me.tr.SelectedNode = Nothing
            Else
                Me.tr.SelectedNode = value.BaseNode
            End If
        End Set
    End Property

    ''' <summary>
    ''' 从字符串加载控件的层级
    ''' </summary>
    ''' <param name="xmlString"></param>
    ''' <remarks></remarks>
    Public Sub LoadFromString(ByVal xmlString As String)
        ' Has the same effect as assigning NodesSettingString.
        Me.NodesSettingString = xmlString
    End Sub

    ''' <summary>
    ''' 获取所有节点的列表
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property AllNodes() As List(Of TreeNode)
        Get
            ' Calls GetAllNodes on every read. Nothing is cached here.
            Return Me.Nodes.GetAllNodes()
        End Get

    End Property

    ''' <summary>
    ''' 根据数据表生成目录树: levels names the columns of the levels ("一类|二类|三类"); each
    ''' distinct value becomes a node (Name and Text) under the node of the level above, in the
    ''' order of sort. A row ends at its first empty column. The old nodes are removed first.
    ''' </summary>
    Public Sub BuildTree(ByVal tableName As String, ByVal levels As String, Optional ByVal filter As String = "", Optional ByVal sort As String = "")
        tr.Nodes.Clear()
        Dim cols() As String = levels.Split("|"c)
        For Each row As System.Data.DataRow In DataTables(tableName).BaseTable.Select(filter, sort)
            Dim nodes As System.Windows.Forms.TreeNodeCollection = tr.Nodes
            For Each col As String In cols
                If row.IsNull(col) OrElse CStr(row(col)) = "" Then Exit For
                Dim v As String = CStr(row(col))
                Dim node As System.Windows.Forms.TreeNode = nodes(v)
                If node Is Nothing Then node = (New TreeNode(nodes.Add(v, v)) With {._row = row}).BaseNode
                nodes = node.Nodes
            Next
        Next
    End Sub

End Class
End Namespace
