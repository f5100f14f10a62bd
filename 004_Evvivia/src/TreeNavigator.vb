Option Compare Text

''' <summary>
''' The navigation tree beside a table's grid: under 全部, a node for each value of the first of its
''' columns, under each one for each value of the next column among those rows, and so on. Selecting
''' a node filters the table to its rows; the buttons go to the first, previous, next and last node.
''' </summary>
Partial Friend Class TreeNavigator


    Private _table As Table

    Private _items As List(Of String)

    Private _dataTable As System.Data.DataTable

    ''' <summary>
    ''' _position and _count share one declaration, and both start at zero.
    ''' </summary>
    Private _position, _count As Integer

    ''' <summary>
    ''' The tree of the table over the columns, "a|b" (the settings of frmSetFilterTree).
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal columns As String)
        InitializeComponent()
        _table = table
        _dataTable = table.DataTable.BaseTable
        _items = columns.Split("|"c).Select(Function(c) c.Trim()).Where(Function(c) c <> "").ToList()
        Fill()
    End Sub

    ''' <summary>
    ''' The columns the tree is built over, "a|b".
    ''' </summary>
    Friend ReadOnly Property Columns() As String
        Get
            Return String.Join("|", _items)
        End Get
    End Property

    ''' <summary>
    ''' Builds the tree again from the data table's current rows.
    ''' </summary>
    Friend Sub Fill()
        Tree.Nodes.Clear()
        Dim root As TreeNode = Tree.Nodes.Add("全部")
        root.Tag = ""
        AddLevel(root.Nodes, _dataTable.Select(), 0, "")
        root.Expand()
        _count = Nodes().Count
        _position = 0
        TextBox1.Text = ""
    End Sub

    Private Sub AddLevel(ByVal nodes As TreeNodeCollection, ByVal rows As System.Data.DataRow(), ByVal level As Integer, ByVal filter As String)
        If level >= _items.Count Then Return
        Dim name As String = _items(level)
        For Each g As IGrouping(Of Object, System.Data.DataRow) In rows.GroupBy(Function(r) r(name)).OrderBy(Function(x) Convert.ToString(x.Key))
            Dim f As String = If(filter = "", "", filter & " AND ") & "[" & name.Replace("\", "\\").Replace("]", "\]") & "]" &
                If(IsDBNull(g.Key), " IS NULL", " = " & Syscmd.Filter.Literal(g.Key))
            Dim node As TreeNode = nodes.Add(If(Convert.ToString(g.Key) = "", "(空)", Convert.ToString(g.Key)))
            node.Tag = f
            AddLevel(node.Nodes, g.ToArray(), level + 1, f)
        Next
    End Sub

    ''' <summary>
    ''' The nodes in the order they show, expanded or not.
    ''' </summary>
    Private Function Nodes() As List(Of TreeNode)
        Dim list As New List(Of TreeNode)
        Dim walk As Action(Of TreeNodeCollection) = Sub(c)
                                                        For Each n As TreeNode In c
                                                            list.Add(n)
                                                            walk(n.Nodes)
                                                        Next
                                                    End Sub
        walk(Tree.Nodes)
        Return list
    End Function

    Private Sub Tree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Tree.AfterSelect
        Syscmd.Filter.ApplyFilter(_table, CStr(e.Node.Tag))
        _position = Nodes().IndexOf(e.Node)
        TextBox1.Text = (_position + 1) & "/" & _count
    End Sub

    Private Sub ShowNode(ByVal position As Integer)
        Dim list As List(Of TreeNode) = Nodes()
        If list.Count = 0 Then Return
        Tree.SelectedNode = list(Math.Max(0, Math.Min(position, list.Count - 1)))
    End Sub

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFirst.Click
        ShowNode(0)
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrev.Click
        ShowNode(_position - 1)
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        ShowNode(If(Tree.SelectedNode Is Nothing, 0, _position + 1))
    End Sub

    Private Sub btnLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLast.Click
        ShowNode(_count - 1)
    End Sub

End Class
