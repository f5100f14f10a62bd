' Lets a For Each loop walk a table's Cols by position. The index starts at -1, each MoveNext adds
' one and compares it with Cols.Count as it stands at that moment, and Current reads Cols at the
' index. Columns added or removed during the loop therefore change what is visited. Dispose only
' sets a flag.
Option Compare Text

''' <summary>
''' 表示Col集合支持foreach循环的枚举器
''' </summary>
''' <remarks></remarks>
Public Class ColEnumerator

    Implements IEnumerator(Of Col)

    Private _table As Table

    Private _index As Integer

    Private disposedValue As Boolean

    Public Sub New(ByVal table As Table)
        Me._table = table
        Me.Reset()
    End Sub

    Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        '注意，枚举器从-1开始遍历
        _index = -1
    End Sub

    Private Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        _index += 1
        ' With three columns, MoveNext returns True at indexes 0, 1 and 2 and False at 3; Current
        ' is valid only after a True result.
        Return _index < Me._table.Cols.Count
    End Function

    Private ReadOnly Property Current1() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return Me.Current
        End Get

    End Property

    Public ReadOnly Property Current() As Col Implements System.Collections.Generic.IEnumerator(Of Col).Current
        Get
            Return Me._table.Cols(_index)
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
