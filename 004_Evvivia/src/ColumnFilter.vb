Namespace DataSource
    ''' <summary>
    ''' Values that filter expressions take from the variable table (rows of Name and Value).
    ''' </summary>
    Friend Module ColumnFilter
        ''' <summary>
        ''' The value of the variable, or Nothing when the table has no such variable.
        ''' </summary>
        Friend Function GetVarValue(ByVal table As DataTable, ByVal name As String) As Object
            If table Is Nothing OrElse table.BaseTable Is Nothing OrElse table.BaseTable.Columns.Count = 0 Then Return Nothing
            Dim row As System.Data.DataRow = table.BaseTable.Rows.Find(name)
            Return If(row Is Nothing, Nothing, row("Value"))
        End Function
    End Module
End Namespace
