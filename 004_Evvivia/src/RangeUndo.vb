Partial Friend Class RangeUndo
    Implements UndoBase
    Private m_Table As Table
    Private m_Value As String
    ' Puts the saved text back into the selected grid range and keeps the replaced text for the
    ' next call.
    Public Sub Undo() Implements UndoBase.Undo
        Dim current As String = m_Table.Grid.Clip
        m_Table.Grid.Clip = m_Value
        m_Value = current
    End Sub
    ''' <summary>
    ''' Redo calls Undo, so whatever Undo does must also serve as the redo step.
    ''' </summary>
    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub
End Class
