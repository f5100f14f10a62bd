''' <summary>
''' Checked-values filter: a list of values to tick plus one extra check box.
''' </summary>
Friend Class CheckListForm2

    Private ttb As Table
    Private edc As Col

    ''' <summary>
    ''' The values of column c of table t to tick; the check box ticks or clears them all.
    ''' </summary>
    Friend Sub New(ByVal t As Table, ByVal c As Col)
        InitializeComponent()
        ttb = t
        edc = c
        Text = Syscmd.Filter.Title(c) & " 勾选值"
        CheckedListBox1.Items.AddRange(ColumnValues(t, c))
    End Sub

    ''' <summary>
    ''' The different values of the column in the table's rows, in order, without empty cells.
    ''' </summary>
    Friend Shared Function ColumnValues(ByVal t As Table, ByVal c As Col) As Object()
        Dim column As DataColumn = c.DataCol.BaseColumn
        Return t.View.Table.Rows.Cast(Of System.Data.DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso Convert.ToString(r(column)) <> "") _
            .Select(Function(r) r(column)).Distinct().OrderBy(Function(v) v).ToArray()
    End Function

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox1.CheckedChanged
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, CheckBox1.Checked)
        Next
    End Sub

    ''' <summary>
    ''' 确定: keeps the rows whose value is one of those ticked; none ticked is refused.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If CheckedListBox1.CheckedItems.Count = 0 Then
            MessageBox.Show("请勾选筛选的值。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim expr As String = Syscmd.Filter.FieldName(edc) & " IN (" & String.Join(", ", CheckedListBox1.CheckedItems.Cast(Of Object)().Select(AddressOf Syscmd.Filter.Literal)) & ")"
        If Syscmd.Filter.ApplyFilter(ttb, expr) Then DialogResult = DialogResult.OK
    End Sub

End Class
