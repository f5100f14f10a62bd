Friend Class NumericFilterForm

    Private ttb As Table
    Private edc As Col
    Private Mode As NumericCompareOperator

    ''' <summary>
    ''' The number filter of the operator on column c of table t.
    ''' </summary>
    Friend Sub New(ByVal t As Table, ByVal c As Col, ByVal op As NumericCompareOperator)
        InitializeComponent()
        ttb = t
        edc = c
        Mode = op
        Label1.Text = Syscmd.Filter.Title(c) & " " & op.ToString() & ":"
    End Sub

    ''' <summary>
    ''' 确定: filters the table comparing the column with the number given (a missing one is
    ''' refused); 不等于 also keeps empty cells.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        C1NumericEdit1.UpdateValueWithCurrentText()
        If IsDBNull(C1NumericEdit1.Value) Then
            MessageBox.Show("请输入数值。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim f As String = Syscmd.Filter.FieldName(edc)
        Dim expr As String = f & " " & {"=", "<>", ">", "<=", "<", ">="}(Mode) & " " & Syscmd.Filter.Literal(C1NumericEdit1.Value)
        If Mode = NumericCompareOperator.不等于 Then expr &= " OR " & f & " IS NULL"
        If Syscmd.Filter.ApplyFilter(ttb, expr) Then DialogResult = DialogResult.OK
    End Sub
    ''' <summary>
    ''' Member order sets the values, 等于 = 0 through 不小于 = 5. Reordering changes what Mode holds.
    ''' </summary>
    Friend Enum NumericCompareOperator
        等于
        不等于
        大于
        不大于
        小于
        不小于
    End Enum


End Class
