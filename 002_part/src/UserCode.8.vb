' Button handlers that move grid focus one column left and move all nodes between TreeView1 and
' TreeView2, deleting each from its source tree. While a node sits in TreeView2, its name carries
' a '|'-delimited suffix.
Partial Public Module UserCode

    Public Sub Click_3e2e8d43(ByVal e As Evvivia.ControlEventArgs)
        Evvivia.Syscmd.Column.MoveLeft()
    End Sub

    Public Sub Click_40517756(ByVal e As Evvivia.ControlEventArgs)
        Dim sName As String
        Dim objTreeView As Evvivia.WinForm.TreeView
        Dim objNode As Evvivia.WinForm.TreeNode

        Dim objTreeView_lc As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView2")
        For Each objNode In objTreeView_lc.AllNodes
            objTreeView = e.Form.Controls("TreeView1")
            Dim nodeName As String = objNode.Name
            ' Keeps only the text before the first '|', so 'X|80|' goes back into TreeView1 as
            ' 'X'.
            sName = objNode.Name.Substring(0, nodeName.IndexOf("|"))
            ' 将节点文字加入到目标控件上
            objTreeView.Nodes.Add(sName)
            ' 将此节点删除
            objNode.Delete()
        Next
    End Sub

    Public Sub Click_3e33d204(ByVal e As Evvivia.ControlEventArgs)
        Dim objTreeView As Evvivia.WinForm.TreeView
        Dim objNode As Evvivia.WinForm.TreeNode

        Dim objTreeView_lc As Evvivia.WinForm.TreeView = e.Form.Controls("TreeView1")
        For Each objNode In objTreeView_lc.AllNodes
            objTreeView = e.Form.Controls("TreeView2")
            ' Asc("P") is 80, so a node named X is added to TreeView2 as 'X|80|', which the
            ' reverse handlers cut back to X.
            Dim sName As String = objNode.Name & "|" & Asc("P") & "|"

            ' 将节点文字加入到目标控件上
            objTreeView.Nodes.Add(sName)
            ' 将此节点删除
            objNode.Delete()
        Next
    End Sub


End Module
