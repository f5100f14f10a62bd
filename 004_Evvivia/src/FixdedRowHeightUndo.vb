Partial Public Class FixdedRowHeightUndo
    Implements UndoBase
    Private m_Table As Table
    Private m_FromHeight, m_ToHeight As Integer
    ''' <summary>
    ''' Redo calls Undo, so whatever Undo does must also serve as the redo step.
    ''' </summary>
    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub
End Class
