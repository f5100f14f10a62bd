' Picks an ODBC connection by name and takes the SELECT to run on it. Preview passes both to
' GridRefreshForm and takes back the edited SQL. OK stores them in Query and closes the dialog.
Imports System.Data.Odbc

''' <summary>
''' An outside query: the data source and the SELECT run on it, previewed in GridRefreshForm.
''' </summary>
Partial Class SqlQueryForm

    Private currentRow As DataRow

    ''' <summary>The query confirmed with 确定 (its source and SQL); Nothing when cancelled.</summary>
    Friend Query As QueryBuilder

    ''' <summary>
    ''' With a query given, its connection and SQL are shown; without one, the first connection is
    ''' selected.
    ''' </summary>
    Friend Sub New(ByVal query As QueryBuilder)
        InitializeComponent()
        Text = "外部查询"
        For Each c As Connection In GlobalProperties.Connections
            cmbDataSource.Items.Add(c.Name)
        Next
        If query IsNot Nothing Then
            cmbDataSource.SelectedItem = query.ConnectionName
            txtSql.Text = query.SelectString
        ElseIf cmbDataSource.Items.Count > 0 Then
            cmbDataSource.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreview.Click
        If cmbDataSource.SelectedItem Is Nothing Then Return
        ' The SQL is copied back after the preview closes, so edits made there are kept however it
        ' was closed.
        Using f As New GridRefreshForm(Syscmd.Table.OuterConnection(CStr(cmbDataSource.SelectedItem)), txtSql.Text)
            f.ShowDialog(Me)
            txtSql.Text = f.TextBox1.Text
        End Using
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        ' SQL that is only whitespace is refused; accepted SQL is stored trimmed.
        If cmbDataSource.SelectedItem Is Nothing OrElse txtSql.Text.Trim() = "" Then
            MessageBox.Show("请选择数据源并输入查询语句。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Query = New QueryBuilder With {.ConnectionName = CStr(cmbDataSource.SelectedItem), .SelectString = txtSql.Text.Trim()}
        ' Setting DialogResult closes the modal form.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
