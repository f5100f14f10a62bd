Option Compare Text

Friend Class CheckListForm
    Private _table As Table

    ''' <summary>
    ''' The values of the current column of table t to pick from; those ticked are written in the
    ''' text box, where values can also be typed, split by ",".
    ''' </summary>
    Friend Sub New(ByVal t As Table)
        InitializeComponent()
        _table = t
        Dim c As Col = Syscmd.Filter.CurrentCol(t)
        Text = Syscmd.Filter.Title(c) & " 选择值"
        CheckedListBox1.Items.AddRange(CheckListForm2.ColumnValues(t, c).Select(Function(v) CObj(Convert.ToString(v))).Distinct().ToArray())
    End Sub

    Private Sub CheckedListBox1_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListBox1.ItemCheck
        Dim picked As New List(Of String)
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            If If(i = e.Index, e.NewValue = System.Windows.Forms.CheckState.Checked, CheckedListBox1.GetItemChecked(i)) Then picked.Add(CStr(CheckedListBox1.Items(i)))
        Next
        TextBox1.Text = String.Join(",", picked)
    End Sub

    ''' <summary>
    ''' 确定: keeps the rows whose value (as text) is one of the values in the text box; none is
    ''' refused.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        _selectedItems = TextBox1.Text
        Dim values As String() = _selectedItems.Split(","c).Select(Function(v) v.Trim()).Where(Function(v) v <> "").ToArray()
        If values.Length = 0 Then
            MessageBox.Show("请选择或输入筛选的值。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim expr As String = "Convert(" & Syscmd.Filter.FieldName(Syscmd.Filter.CurrentCol(_table)) & ", 'System.String') IN (" & String.Join(", ", values.Select(AddressOf Syscmd.Filter.Literal)) & ")"
        If Syscmd.Filter.ApplyFilter(_table, expr) Then DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

#Region "Sub Button2_Click"
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Setting DialogResult closes the modal dialog and makes ShowDialog return Cancel.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
#End Region

    Friend _selectedItems As String

End Class
