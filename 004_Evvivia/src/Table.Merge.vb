''' <summary>
''' A table's merging of equal cells and its undo list for changes of the grid's layout.
''' </summary>
Partial Public Class Table

    ''' <summary>
    ''' How the MergeCols merge their equal cells down the rows: None not at all, All each column on
    ''' its own (free), Selected within the merged blocks of the merge columns left of it (standard).
    ''' </summary>
    Public Property MergeMode() As MergeModeEnum
        Get
            Return _mergeMode
        End Get
        Set(ByVal value As MergeModeEnum)
            _mergeMode = value
        End Set
    End Property

    ''' <summary>
    ''' The columns whose equal cells merge.
    ''' </summary>
    Public ReadOnly Property MergeCols() As List(Of String)
        Get
            If _mergeCols Is Nothing Then _mergeCols = New List(Of String)
            Return _mergeCols
        End Get
    End Property

    ''' <summary>
    ''' The sort the view had before the merge sorted it on the MergeCols.
    ''' </summary>
    Friend Property MergeSort() As String
        Get
            Return _mergeSort
        End Get
        Set(ByVal value As String)
            _mergeSort = value
        End Set
    End Property

    ''' <summary>
    ''' Gives the grid the merging of MergeMode and MergeCols.
    ''' </summary>
    Public Sub ApplyMerge()
        Dim merging As Boolean = _mergeMode <> MergeModeEnum.None AndAlso MergeCols.Count > 0
        Grid.AllowMerging = If(Not merging, C1.Win.C1FlexGrid.AllowMergingEnum.None,
                               If(_mergeMode = MergeModeEnum.All, C1.Win.C1FlexGrid.AllowMergingEnum.Free, C1.Win.C1FlexGrid.AllowMergingEnum.RestrictCols))
        For i As Integer = Grid.Cols.Fixed To Grid.Cols.Count - 1
            Grid.Cols(i).AllowMerging = merging AndAlso MergeCols.Contains(Grid.Columns(i).DataPropertyName)
        Next
    End Sub

    ''' <summary>
    ''' Puts the record of a change on the undo list (Syscmd.Edit.Undo takes it back).
    ''' </summary>
    Friend Sub AddUndo(ByVal undo As UndoBase)
        If _undoList Is Nothing Then _undoList = New List(Of UndoBase)
        _undoList.Add(undo)
    End Sub

End Class

''' <summary>
''' Undo of a change of a table's layout (widths, frozen columns, row heights, merging, subtotals, a
''' view applied): made before the change, it keeps the layout then; Undo swaps the table's layout
''' with the one kept, so Redo runs the same swap back.
''' </summary>
Friend Class TableViewUndo
    Implements UndoBase

    Private ReadOnly _table As Table
    Private _settings As TableViewSettings

    Friend Sub New(ByVal table As Table)
        _table = table
        _settings = TableViewSettings.Capture(table)
    End Sub

    Public Sub Undo() Implements UndoBase.Undo
        Dim now As TableViewSettings = TableViewSettings.Capture(_table)
        _settings.Apply()
        _settings = now
    End Sub

    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub
End Class
