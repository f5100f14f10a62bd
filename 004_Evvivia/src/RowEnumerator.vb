' Lets a For Each loop walk a table's Rows by position. The index starts at -1, each MoveNext adds
' one and compares it with Rows.Count at that moment, and Current reads Rows at the index, so rows
' added or removed mid-loop change what is visited. Dispose only sets a flag.
Option Compare Text

''' <summary>
''' 表示Rows集合的枚举器
''' </summary>
''' <remarks></remarks>
Public Class RowEnumerator

    Implements IEnumerator(Of Row)

    Private _table As Table

    Private _index As Integer

    Private disposedValue As Boolean

    Public Sub New(ByVal table As Table)
        Me._table = table
        Me.Reset()
    End Sub

    Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        _index = -1

    End Sub

    Private Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        _index += 1
        ' With no rows, the first MoveNext returns False at index 0, so the loop body never runs.
        Return _index < Me._table.Rows.Count
    End Function

    Private ReadOnly Property Current1() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return Me.Current

        End Get

    End Property

    Public ReadOnly Property Current() As Row Implements System.Collections.Generic.IEnumerator(Of Row).Current
        Get
            ' Valid only after MoveNext returned True; before that the index is still -1.
            Return Me._table.Rows(_index)
        End Get
    End Property

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
