' TreeNodes presents one level of a WinForms TreeNodeCollection as Evvivia TreeNode wrappers and
' adds operations over the whole subtree. The indexers and enumeration wrap nodes on demand. Add
' builds a node through the TreeNode(TreeNodes) constructor and writes its name and text onto the
' underlying WinForms node. GetAllNodes and ToXmlString recurse into child collections and use the
' wrapper a node keeps in its Tag, when there is one, for the values only that wrapper holds.
' FromXmlString reverses ToXmlString: it clears a tree and rebuilds it from the Node elements.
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

        Private _Nodes As System.Windows.Forms.TreeNodeCollection

        ''' <summary>
        ''' 获取指定索引处的节点
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Evvivia.WinForm.TreeNode
            Get
                ' Builds a new wrapper on each read; the WinForms collection checks the index and
                ' throws ArgumentOutOfRangeException when it is out of range.
                Return New TreeNode(_Nodes(index))
            End Get
        End Property

        ''' <summary>
        ''' 获取指定键的节点
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal key As String) As Evvivia.WinForm.TreeNode
            Get
                ' The WinForms key lookup ignores case and returns Nothing for an unknown key.
                ' That Nothing is returned without building a wrapper.
                Dim node As System.Windows.Forms.TreeNode = _Nodes(key)
                If node Is Nothing Then Return Nothing
                Return New TreeNode(node)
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
            ' Enumerates only this level; GetAllNodes includes descendants.
            Return New TreeNodeEnumerator(_Nodes)
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return New TreeNodeEnumerator(_Nodes)
        End Function

        ''' <summary>
        ''' 添加节点: name is its Name, text (name when omitted) the text shown.
        ''' </summary>
        Public Function Add(ByVal name As String, Optional ByVal text As String = Nothing) As TreeNode
            Dim node As New TreeNode(Me)
            node.Name = name
            ' If replaces only Nothing, so Add("a") shows "a" while Add("a", "") keeps an empty
            ' text.
            node.Text = If(text, name)
            ' The values are also written to the WinForms node directly, so the node the tree
            ' displays carries them.
            node.BaseNode.Name = node.Name
            node.BaseNode.Text = node.Text
            Return node
        End Function

        Friend ReadOnly Property BaseNodes() As System.Windows.Forms.TreeNodeCollection
            Get
                Return _Nodes
            End Get
        End Property

        ''' <summary>
        ''' 获取所有节点（含各级子节点）的列表
        ''' </summary>
        Public Function GetAllNodes() As List(Of TreeNode)
            Dim list As New List(Of TreeNode)
            For Each n As System.Windows.Forms.TreeNode In _Nodes
                ' Prefers the wrapper stored in the node's Tag, so callers get the object that
                ' carries the node's extra values; a node without one gets a new wrapper.
                list.Add(If(TryCast(n.Tag, TreeNode), New TreeNode(n)))
                ' Descendants follow their parent before the next sibling: for A with children A1
                ' and A2, followed by B, the list is A, A1, A2, B.
                list.AddRange(New TreeNodes(n.Nodes).GetAllNodes())
            Next
            Return list
        End Function

        ''' <summary>
        ''' The nodes as XML: &lt;Nodes&gt; holding one &lt;Node&gt; per node, with its children inside.
        ''' </summary>
        Public Function ToXmlString() As String
            Return ToXml(_Nodes, New XElement("Nodes")).ToString()
        End Function

        ''' <summary>
        ''' Builds one Node element per node and fills in its children by recursion first, then adds
        ''' it to parent. parent is returned so the top call can start from an empty Nodes root.
        ''' </summary>
        Private Shared Function ToXml(ByVal nodes As System.Windows.Forms.TreeNodeCollection, ByVal parent As XElement) As XElement
            For Each n As System.Windows.Forms.TreeNode In nodes
                Dim w As TreeNode = TryCast(n.Tag, TreeNode)
                ' Checked is written as "true" or "false". Colours go through
                ' ColorTranslator.ToHtml, which gives a name such as "Red" for a known colour,
                ' "#RRGGBB" otherwise, and "" for an unset colour. ImageFile, SelectedImageFile
                ' and Tag come from the Tag wrapper and fall back to "", because an XAttribute
                ' cannot take Nothing as its value.
                parent.Add(ToXml(n.Nodes, New XElement("Node", New XAttribute("Name", n.Name), New XAttribute("Text", n.Text),
                    New XAttribute("Tooltip", n.ToolTipText), New XAttribute("Checked", n.Checked),
                    New XAttribute("BackColor", ColorTranslator.ToHtml(n.BackColor)), New XAttribute("ForeColor", ColorTranslator.ToHtml(n.ForeColor)),
                    New XAttribute("ImageFile", If(w Is Nothing, "", If(w.ImageFile, ""))), New XAttribute("SelectedImageFile", If(w Is Nothing, "", If(w.NodeSelectedImageFile, ""))),
                    New XAttribute("Tag", If(w Is Nothing, "", If(w.Tag, ""))))))
            Next
            Return parent
        End Function

        ''' <summary>
        ''' Replaces the nodes of the tree with those of a ToXmlString text.
        ''' </summary>
        Friend Shared Sub FromXmlString(ByVal tree As TreeView, ByVal xml As String)
            ' The old nodes are cleared before the text is parsed. Nothing or "" therefore leaves
            ' the tree empty, and malformed XML makes XElement.Parse throw after the tree has been
            ' emptied.
            tree.Nodes.BaseNodes.Clear()
            ' Only the Node children of the root are read; the root's own element name is not
            ' checked.
            If Not String.IsNullOrEmpty(xml) Then FromXml(tree.Nodes, XElement.Parse(xml))
        End Sub

        Private Shared Sub FromXml(ByVal nodes As TreeNodes, ByVal parent As XElement)
            For Each x As XElement In parent.Elements("Node")
                Dim w As New TreeNode(nodes)
                ' A missing attribute reads as Nothing. Checked is then False, since only the
                ' exact text "true" counts.
                w.Name = x.@Name : w.Text = x.@Text : w.Tooltip = x.@Tooltip : w.Checked = (x.@Checked = "true")
                ' FromHtml turns "" or Nothing back into an unset colour, matching what ToXml
                ' writes for one.
                w.Backcolor = ColorTranslator.FromHtml(x.@BackColor) : w.ForeColor = ColorTranslator.FromHtml(x.@ForeColor)
                w.ImageFile = x.@ImageFile : w.NodeSelectedImageFile = x.@SelectedImageFile : w.Tag = x.@Tag
                ' The displayed values are written to the WinForms node as well as to the wrapper,
                ' in the same way as Add.
                With w.BaseNode
                    .Name = w.Name : .Text = w.Text : .ToolTipText = w.Tooltip : .Checked = w.Checked
                    .BackColor = w.Backcolor : .ForeColor = w.ForeColor
                End With
                ' Children of this element go into the new node's own collection, so the hierarchy
                ' is rebuilt depth-first.
                FromXml(w.Nodes, x)
            Next
        End Sub

    End Class
End Namespace
