Option Compare Text

Imports C1.Win.C1Command


Partial Friend Class frmMdi

    Friend _isLoaded As Boolean


    ''' <summary>
    ''' Holds a single undo step only; any property grid change discards it.
    ''' </summary>
    Private _undoRecord As IUndoBase
    Private _removeOnUndo As Boolean

    Private Sub Command_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        OOlO()
    End Sub


    ''' <summary>
    ''' Undoes the one recorded step; it is then gone.
    ''' </summary>
    Private Sub OOlO()
        If _undoRecord Is Nothing Then Return
        _undoRecord.Undo()
        _undoRecord = Nothing
    End Sub

    Private Sub ControlPropertyGrid_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        _undoRecord = Nothing '有新操作记录时，都应删除以前的
    End Sub


End Class
