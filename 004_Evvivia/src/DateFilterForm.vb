Friend Class DateFilterForm
    Private ttb As Table
    Private edc As Col
    Private DateMode As DateCompareOperator

    ''' <summary>
    ''' The date filter of the operator on column c of table t.
    ''' </summary>
    Friend Sub New(ByVal t As Table, ByVal c As Col, ByVal op As DateCompareOperator)
        InitializeComponent()
        ttb = t
        edc = c
        DateMode = op
        Label1.Text = Syscmd.Filter.Title(c) & " " & op.ToString() & ":"
    End Sub

    ''' <summary>
    ''' 确定: filters the table on the day given (a missing or wrong date is refused): 等于 keeps the
    ''' rows of that day, 早于 those before it, 晚于 those after it; 不等于 also keeps empty cells.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        C1DateEdit1.UpdateValueWithCurrentText()
        If Not TypeOf C1DateEdit1.Value Is Date Then
            MessageBox.Show("请输入日期。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim d As Date = CDate(C1DateEdit1.Value).Date
        Dim f As String = Syscmd.Filter.FieldName(edc)
        Dim from As String = f & " >= " & Syscmd.Filter.Literal(d), upTo As String = f & " < " & Syscmd.Filter.Literal(d.AddDays(1))
        Dim expr As String = {from & " AND " & upTo, f & " < " & Syscmd.Filter.Literal(d) & " OR " & f & " >= " & Syscmd.Filter.Literal(d.AddDays(1)) & " OR " & f & " IS NULL",
                              f & " < " & Syscmd.Filter.Literal(d), from, f & " >= " & Syscmd.Filter.Literal(d.AddDays(1)), upTo}(DateMode)
        If Syscmd.Filter.ApplyFilter(ttb, expr) Then DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Member order sets the values, 等于 = 0 through 不晚于 = 5. Reordering changes what DateMode
    ''' holds.
    ''' </summary>
    Friend Enum DateCompareOperator
        等于
        不等于
        早于
        不早于
        晚于
        不晚于

    End Enum

End Class
