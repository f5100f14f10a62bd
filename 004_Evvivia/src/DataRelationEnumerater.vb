' Steps through the relations by index without holding a reference to them. MoveNext and Current
' each build a new DataRelationCollection, which reads the shared relation data, so the count and
' the item are taken fresh at every step. Reset puts the index at -1 so the first MoveNext lands
' on 0. Dispose only sets a flag.
Option Compare Text

''' <summary>
''' 表示DataRelationCollection类型的枚举器
''' </summary>
''' <remarks></remarks>
Public Class DataRelationEnumerater

    Implements IEnumerator(Of Relation)

    Private _index As Integer

    Private disposedValue As Boolean

    Public Sub New()
        Me.Reset()
    End Sub

    Public Sub Reset() Implements System.Collections.IEnumerator.Reset
        '注意枚举器从-1开始遍历
        _index = -1
    End Sub

    Private Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
        Dim relations As New DataRelationCollection()
        _index += 1
        ' With two relations, MoveNext returns True at indexes 0 and 1 and False at 2.
        Return _index < relations.Count
    End Function

    Private ReadOnly Property Current1() As Object Implements System.Collections.IEnumerator.Current
        Get
            Return Me.Current
        End Get

    End Property

    Public ReadOnly Property Current() As Relation Implements System.Collections.Generic.IEnumerator(Of Relation).Current
        Get
            Dim relations As New DataRelationCollection()
            ' Reads through the collection's integer indexer at the current index; valid only
            ' after MoveNext returned True.
            Return relations(_index)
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
