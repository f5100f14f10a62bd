''' <summary>
''' The arguments of a table event about one cell: its table, row and column. Setting Cancel stops
''' what the event comes before (PrepareEdit: the editing of the cell).
''' </summary>
Public Class RowColEventArgs

    Friend Sub New(ByVal table As Table, ByVal row As Row, ByVal col As Col)
        Me.Table = table
        Me.Row = row
        Me.Col = col
    End Sub

    Public ReadOnly Property Table As Table
    Public ReadOnly Property Row As Row
    Public ReadOnly Property Col As Col
    Public Property Cancel As Boolean

End Class
