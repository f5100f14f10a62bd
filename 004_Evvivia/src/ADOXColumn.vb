Option Compare Text
Friend Class ADOXColumn

    ''' <summary>
    ''' The DataRow this column wrapper is tied to.
    ''' </summary>
    Private _Row As System.Data.DataRow

    Friend Sub New(ByVal row As System.Data.DataRow)
        _Row = row
    End Sub

End Class
