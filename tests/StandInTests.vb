Imports Evvivia

Public Class StandInTests
    ''' <summary>
    ''' The host's TableGrid (a C1FlexGrid) shows the rows of a System.Data.DataTable under the
    ''' fixed header row, and a cell written through the grid reaches the data row.
    ''' </summary>
    <Fact>
    Public Sub TableGridShowsAndEditsDataTableRows()
        Dim dt As New System.Data.DataTable
        dt.Columns.Add("配件", GetType(String))
        dt.Columns.Add("数量", GetType(Integer))
        dt.Rows.Add("压缩机", 2)
        dt.Rows.Add("电容", 5)
        Using g As New TableGrid
            g.DataTable = dt
            g.DataSource = dt
            Assert.Equal(g.Rows.Fixed + 2, g.Rows.Count)
            Assert.Equal("电容", g.Rows(g.Rows.Fixed + 1)(1))
            g.Rows(g.Rows.Fixed)(2) = 7
            Assert.Equal(7, dt.Rows(0)("数量"))
        End Using
    End Sub
End Class
