Friend Class GridRefreshForm

    Private connection As Odbc.OdbcConnection

    ''' <summary>
    ''' The click only delegates. Reloading the grid is done in RefreshData.
    ''' </summary>
    ''' <summary>
    ''' Runs the query in TextBox1 on the connection and shows its result in the grid.
    ''' </summary>
    Private Sub RefreshData()
        Dim result As New System.Data.DataTable
        Using da As New Odbc.OdbcDataAdapter(TextBox1.Text, connection)
            da.Fill(result)
        End Using
        C1FlexGrid1.DataSource = result
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshData()
    End Sub

End Class
