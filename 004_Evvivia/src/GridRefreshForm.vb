Friend Class GridRefreshForm

    Private connection As Odbc.OdbcConnection

    ''' <summary>
    ''' The click only delegates. Reloading the grid is done in RefreshData.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshData()
    End Sub

End Class
