' Lists the tables of a database file already chosen in dlg, previews the selected table in the
' grid, and closes with OK once a table is chosen. The caller reads _filePath and _importData back
' after the dialog returns.
Option Compare Text
Imports C1.Win.C1FlexGrid
Imports System.Data.Odbc
Partial Friend Class ImportTablesForm

    Friend _filePath As String

    Friend _importData As DataSet

    ''' <summary>
    ''' Lists the tables of the database file chosen in dlg.
    ''' </summary>
    Private Sub ImportTablesForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        _filePath = dlg.FileName
        ' The fourth restriction slot filters the ODBC Tables schema by table type, so only
        ' entries of type TABLE are listed and views are left out.
        For Each dr As System.Data.DataRow In service.GetSchema(New OdbcConnection(service.ConnectionString(_filePath)), "Tables", New String() {Nothing, Nothing, Nothing, "TABLE"}).Rows
            lstTables.Items.Add(dr("TABLE_NAME"))
        Next
    End Sub

    ''' <summary>
    ''' Shows the rows of the chosen table.
    ''' </summary>
    Private Sub lstTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstTables.SelectedIndexChanged
        ' A new DataSet on each selection holds only the chosen table, so Tables(0) is the one
        ' bound to the grid and read back by the caller.
        _importData = New DataSet
        _importData.Tables.Add(Importer.ReadSource("Database", _filePath, lstTables.Text, True, Nothing))
        Grid.DataSource = _importData.Tables(0)
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        If lstTables.Text = "" Then
            MessageBox.Show("请选择要导入的表！", "信息", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        DialogResult = DialogResult.OK
    End Sub
End Class
