''' <summary>
''' Undo of one cell edited in a table's grid: swaps the cell's value with the one it held before,
''' so Redo runs the same swap back.
''' </summary>
Partial Friend Class CellUndo
    Implements UndoBase

    Private ReadOnly _row As System.Data.DataRow
    Private ReadOnly _column As String
    Private _value As Object

    Friend Sub New(ByVal row As System.Data.DataRow, ByVal column As String, ByVal value As Object)
        _row = row
        _column = column
        _value = value
    End Sub

    Public Sub Undo() Implements UndoBase.Undo
        Dim current As Object = _row(_column)
        _row(_column) = _value
        _value = current
    End Sub

    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub
End Class
