Partial Public Class FixdedRowHeightUndo
    Implements UndoBase
    Private m_Table As Table
    Private m_FromHeight, m_ToHeight As Integer

    ''' <summary>
    ''' The record of the table's fixed rows set from one height to another.
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal fromHeight As Integer, ByVal toHeight As Integer)
        m_Table = table
        m_FromHeight = fromHeight
        m_ToHeight = toHeight
    End Sub
    ' Gives the fixed rows their earlier height and swaps the two heights for the next call.
    Public Sub Undo() Implements UndoBase.Undo
        For i As Integer = 0 To m_Table.Grid.Rows.Fixed - 1
            m_Table.Grid.Rows(i).Height = m_FromHeight
        Next
        Dim h As Integer = m_FromHeight
        m_FromHeight = m_ToHeight
        m_ToHeight = h
    End Sub
    ''' <summary>
    ''' Redo calls Undo, so whatever Undo does must also serve as the redo step.
    ''' </summary>
    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub
End Class
