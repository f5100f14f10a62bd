''' <summary>
''' Expression builder with column and function lists beside a panel of buttons.
''' </summary>
Friend Class ExpressionBuilderForm2

    Private ttb As Table

    ''' <summary>
    ''' The builder over the columns of the table, starting from the expression given: a double
    ''' click on a column or function, or an operator button, puts it at the caret.
    ''' </summary>
    Friend Sub New(ByVal table As DataTable, ByVal expression As String)
        InitializeComponent()
        ttb = GlobalProperties.Tables(table.Name)
        ColumnList.Items.AddRange(table.BaseTable.Columns.Cast(Of System.Data.DataColumn)().Select(Function(c) c.ColumnName).ToArray())
        FunctionList.Items.AddRange({"IIF(, , )", "ISNULL(, )", "LEN()", "TRIM()", "SUBSTRING(, , )", "CONVERT(, 'System.String')", "Sum(Child.)", "Count(Child.)", "Parent."})
        txtExpression.Text = expression
        For Each b As Button In Controls.OfType(Of Button)().Where(Function(x) x IsNot Button1 AndAlso x IsNot Button2)
            AddHandler b.Click, Sub(s, e) Put(" " & DirectCast(s, Button).Text & " ")
        Next
    End Sub

    Private Sub Put(ByVal text As String)
        txtExpression.SelectedText = text
        txtExpression.Focus()
    End Sub

    Private Sub ColumnList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ColumnList.DoubleClick
        If ColumnList.SelectedItem IsNot Nothing Then Put("[" & ColumnList.SelectedItem.ToString() & "]")
    End Sub

    Private Sub FunctionList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles FunctionList.DoubleClick
        If FunctionList.SelectedItem IsNot Nothing Then Put(FunctionList.SelectedItem.ToString())
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        DialogResult = DialogResult.OK
    End Sub

End Class
