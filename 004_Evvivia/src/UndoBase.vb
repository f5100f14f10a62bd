Option Compare Text

#Region "锁定undo"

''' <summary>
''' 锁定Undo。保存着列的索引和原始状态。
''' </summary>
''' <remarks></remarks>
Partial Public Class LockColUndo
    Implements UndoBase

    ''' <summary>
    ''' These are parallel lists: _states(i) is the lock state saved for _cols(i). The table's
    ''' columns (Col), whose AllowEdit the grid keeps at run time.
    ''' </summary>
    Private _cols As List(Of Col)
    Private _states As List(Of Boolean)

    ''' <summary>
    ''' The record of the columns' locks changed, with each one's state (locked) before.
    ''' </summary>
    Friend Sub New(ByVal cols As List(Of Col))
        _cols = cols
        _states = cols.Select(Function(c) Not c.AllowEdit).ToList()
    End Sub

    ' Swaps each column's lock state (a locked column does not allow editing) with the saved one.
    Public Sub Undo() Implements UndoBase.Undo
        For i As Integer = 0 To _cols.Count - 1
            Dim locked As Boolean = Not _cols(i).AllowEdit
            _cols(i).AllowEdit = Not _states(i)
            _states(i) = locked
        Next
    End Sub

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

    ''' <summary>
    ''' The record of the data rows' locks changed, with each one's state before.
    ''' </summary>
    Friend Sub New(ByVal rows As List(Of System.Data.DataRow), ByVal states As List(Of Object))
        _rows = rows
        _states = states
    End Sub

    ' Swaps the Locked state of the table rows that show these data rows with the saved one.
    Public Sub Undo() Implements UndoBase.Undo
        For i As Integer = 0 To _rows.Count - 1
            For Each r As Row In Tables(_rows(i).Table.TableName)
                If r.BaseDataRow Is _rows(i) Then
                    Dim locked As Boolean = r.Locked
                    r.Locked = _states(i)
                    _states(i) = locked
                End If
            Next
        Next
    End Sub

    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub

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

    ''' <summary>
    ''' The table whose grid edits (Table.AllowEdit) were locked or unlocked, and its state (locked)
    ''' before.
    ''' </summary>
    Private _table As Table
    Private _state As Boolean

    Friend Sub New(ByVal table As Table)
        _table = table
        _state = Not table.AllowEdit
    End Sub

    Public Sub Undo() Implements UndoBase.Undo
        Dim locked As Boolean = Not _table.AllowEdit
        _table.AllowEdit = Not _state
        _state = locked
    End Sub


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

    ' Swaps each grid column's alignment with the saved one, so Redo can run the same code.
    Public Sub Undo() Implements UndoBase.Undo
        For i As Integer = 0 To _columnNames.Count - 1
            Dim column As C1.Win.C1FlexGrid.Column = _table.Grid.Cols(_table.Cols(_columnNames(i)).Index)
            Dim align As C1.Win.C1FlexGrid.TextAlignEnum = column.TextAlign
            column.TextAlign = _alignments(i)
            _alignments(i) = align
        Next
    End Sub

    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return _columnNames.Count
        End Get
    End Property
End Class

#End Region
