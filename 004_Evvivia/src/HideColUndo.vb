Imports System.Collections.Generic

Partial Public Class HideColUndo
    Implements UndoBase
    Private t As Table
    Private Cols As List(Of String)

    ''' <summary>
    ''' The record of the named columns of the table shown or hidden.
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal names As List(Of String))
        t = table
        Cols = names
    End Sub
    ' Flips the visibility of the stored columns: hidden columns show again, and Redo hides them.
    Public Sub Undo() Implements UndoBase.Undo
        For Each name As String In Cols
            t.Cols(name).Visible = Not t.Cols(name).Visible
        Next
    End Sub
    ''' <summary>
    ''' Redo runs the same code as Undo, so any change to Undo changes Redo too.
    ''' </summary>
    Public Sub Redo() Implements UndoBase.Redo
        Me.Undo()
    End Sub
End Class
