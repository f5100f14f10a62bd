Imports System.Collections.Generic

Partial Public Class HideColUndo
    Implements UndoBase
    Private t As Table
    Private Cols As List(Of String)
    ''' <summary>
    ''' Redo runs the same code as Undo, so any change to Undo changes Redo too.
    ''' </summary>
    Public Sub Redo() Implements UndoBase.Redo
        Me.Undo()
    End Sub
End Class
