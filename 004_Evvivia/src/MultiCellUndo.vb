Partial Friend Class MultiCellUndo
    Implements UndoBase
    Private ttb As Table
    Private TableName As String
    Friend ReadOnly Property Count() As Integer
        Get
            ' Counts stored rows, not cells. OriginalValues must be assigned before this is read.
            Return OriginalValues.Count
        End Get
    End Property
    Private OriginalValues As List(Of DataRow)

    Private ColList As List(Of Object)

    ' Rejects the changes made to the stored rows, which brings back their original values.
    Public Sub Undo() Implements UndoBase.Undo
        For Each r As DataRow In OriginalValues
            r.Reject()
        Next
    End Sub

    ''' <summary>
    ''' Redo has no logic of its own. It runs Undo again.
    ''' </summary>
    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub
End Class
