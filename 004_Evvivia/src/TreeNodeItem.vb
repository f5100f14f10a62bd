' Undo entry for a tree node's caption: Undo writes the saved _text back to _node.
Partial Friend Class TreeNodeItem
    Implements IUndoBase

    Private _node As TreeNode
    Private _panel As ControlPanel
    Private _text As String

    Public Sub Undo() Implements IUndoBase.Undo
        _node.Text = _text
    End Sub

    Public ReadOnly Property NodeText() As String
        Get
        End Get
    End Property

End Class
