Option Compare Text
Partial Public Class RowCollection
    Implements IEnumerable(Of Row)

    ''' <summary>
    ''' The Table this row collection is tied to.
    ''' </summary>
    Private _table As Table

    Friend Sub New(ByVal table As Table)
        _table = table
    End Sub

    ''' <summary>
    ''' The number of data rows of the grid (the fixed rows are not counted).
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Return _table.Grid.Rows.Count - _table.Grid.Rows.Fixed
        End Get
    End Property

    ''' <summary>
    ''' The row at the index, counted from the first data row of the grid.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As Row
        Get
            If index < 0 OrElse index >= Me.Count Then Throw New ArgumentOutOfRangeException("index")
            Return New Row(_table, index + _table.Grid.Rows.Fixed)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of Row) Implements IEnumerable(Of Row).GetEnumerator
        Return New RowEnumerator(_table)
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

End Class
