Friend Class GridRefreshForm

    Private connection As Odbc.OdbcConnection

    Friend Sub New(ByVal connection As Odbc.OdbcConnection, ByVal sql As String)
        InitializeComponent()
        Me.connection = connection
        TextBox1.Text = sql
        RefreshData()
    End Sub

    ''' <summary>
    ''' The click only delegates. Reloading the grid is done in RefreshData.
    ''' </summary>
    ''' <summary>
    ''' Runs the query in TextBox1 on the connection and shows its result in the grid; a query that
    ''' fails is told in the title.
    ''' </summary>
    Private Sub RefreshData()
        Dim result As New System.Data.DataTable
        Try
            DataTable.FillTable(New Odbc.OdbcCommand(TextBox1.Text, connection), result)
        Catch ex As Exception
            Text = "预览：" & ex.Message
            Return
        End Try
        C1FlexGrid1.DataSource = result
        Text = "预览 (" & result.Rows.Count & " 行)"
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshData()
    End Sub

End Class
