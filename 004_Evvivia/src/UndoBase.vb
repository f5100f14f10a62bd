Option Compare Text

#Region "锁定undo"

''' <summary>
''' 锁定Undo。保存着列的索引和原始状态。
''' </summary>
''' <remarks></remarks>
Partial Public Class LockColUndo
    Implements UndoBase

    ''' <summary>
    ''' These are parallel lists: _states(i) is the lock state saved for _cols(i).
    ''' </summary>
    Private _cols As List(Of DataCol)
    Private _states As List(Of Boolean)

    ''' <summary>
    ''' Redo reuses Undo, so Undo has to leave the record able to reverse itself again.
    ''' </summary>
    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub


    Public ReadOnly Property Count() As Integer
        Get
            Return _cols.Count
        End Get
    End Property

End Class

''' <summary>
''' 锁定Undo。保存着行的索引和原始状态。
''' </summary>
''' <remarks></remarks>
Partial Public Class LockRowUndo
    Implements UndoBase

    ''' <summary>
    ''' _states(i) belongs to _rows(i), and Count counts rows.
    ''' </summary>
    Private _rows As List(Of System.Data.DataRow)
    Private _states As List(Of Object)

    Public ReadOnly Property Count() As Integer
        Get
            Return _rows.Count
        End Get
    End Property

End Class

''' <summary>
''' 锁定Undo。保存着表的原始状态。
''' </summary>
''' <remarks></remarks>
Partial Public Class LockTableUndo
    Implements UndoBase

    Private _table As DataTable
    Private _state As Boolean


    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub

End Class

#End Region

#Region "设置列对齐方式的Undo"
''' <summary>
''' 设置列对齐方式的Undo。
''' </summary>
''' <remarks></remarks>
Partial Public Class TextAlignUndo
    Implements UndoBase

    ''' <summary>
    ''' _alignments(i) is the saved alignment of the column named _columnNames(i).
    ''' </summary>
    Private _table As Table
    Private _columnNames As List(Of String)
    Private _alignments As List(Of C1.Win.C1FlexGrid.TextAlignEnum)

    Public ReadOnly Property Count() As Integer
        Get
            Return _columnNames.Count
        End Get
    End Property
End Class

#End Region
