Option Compare Text
Imports C1.Win.C1Input
Partial Friend Class TreeDropDownForm

    ''' <summary>
    ''' Holds the source data, field mappings and parsing settings for the tree form. Its owning
    ''' control fills these fields.
    ''' </summary>
    Friend _sourceFields() As String
    Friend _separatorChar As Char
    Friend _quoteChar As Char
    Friend _useHeader As Boolean
    Friend _sourceTable As DataTable
    Friend _valueField As String
    Friend _displayField As String
    Friend _filterText As String
    ''' <summary>
    ''' Set through BuildInDropTree.Row.
    ''' </summary>
    Friend _selectedRow As Row
    Friend _isLoaded As Boolean
    ''' <summary>
    ''' The columns of _sourceTable whose values make the tree's levels (目录树列), and the columns
    ''' of _selectedRow that receive the _sourceFields of the row of a leaf picked (数据接收列).
    ''' </summary>
    Friend _treeFields() As String
    Friend _receiveFields() As String

    ''' <summary>
    ''' Fills the tree once: a level for each tree field, a node for each value the rows of
    ''' _sourceTable that pass _filterText have under their parent's values.
    ''' </summary>
    Friend Sub Fill()
        If _isLoaded Then Return
        _isLoaded = True
        TreeView1.PathSeparator = _separatorChar
        Dim view As New DataView(_sourceTable.BaseTable, _filterText, String.Join(",", _treeFields.Select(Function(f) "[" & f & "]")), DataViewRowState.CurrentRows)
        For Each r As DataRowView In view
            Dim nodes As TreeNodeCollection = TreeView1.Nodes
            For Each f As String In _treeFields
                Dim text As String = Convert.ToString(r(f))
                Dim node As TreeNode = nodes.Cast(Of TreeNode)().FirstOrDefault(Function(n) n.Text = text)
                If node Is Nothing Then node = nodes.Add(text) : node.Tag = r.Row
                nodes = node.Nodes
            Next
        Next
    End Sub

    ''' <summary>
    ''' A leaf picked writes its row's _sourceFields to the _receiveFields of _selectedRow.
    ''' </summary>
    Friend Sub Receive(ByVal node As TreeNode)
        If _selectedRow Is Nothing OrElse _receiveFields Is Nothing OrElse _sourceFields Is Nothing Then Return
        For i As Integer = 0 To Math.Min(_receiveFields.Length, _sourceFields.Length) - 1
            _selectedRow(_receiveFields(i)) = DirectCast(node.Tag, System.Data.DataRow)(_sourceFields(i))
        Next
    End Sub
End Class
