Option Compare Text

Friend Class CheckListForm
    Private _table As Table

#Region "Sub Button2_Click"
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Setting DialogResult closes the modal dialog and makes ShowDialog return Cancel.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
#End Region

    Friend _selectedItems As String

    ''' <summary>
    ''' 设置函数字段 of the table: its columns, those that are function columns checked.
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        _table = table
        Dim functions As List(Of String) = ProjectCode.FunctionColumns(table.DataTable.Name)
        TextBox1.Text = "数据表: " & table.DataTable.Name & "  (勾选的列为函数字段)"
        For Each c As DataColumn In table.DataTable.BaseTable.Columns
            If Not c.ColumnName.StartsWith("_") Then CheckedListBox1.Items.Add(c.ColumnName, functions.Contains(c.ColumnName))
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        _selectedItems = String.Join("|", CheckedListBox1.CheckedItems.Cast(Of String)())
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
