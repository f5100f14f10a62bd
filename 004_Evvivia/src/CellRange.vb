Public Class CellRange
    ''' <summary>
    ''' The range keeps a reference to the Table it belongs to.
    ''' </summary>
    Private m_Table As Table
End Class
