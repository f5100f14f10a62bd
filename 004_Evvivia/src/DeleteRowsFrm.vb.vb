Friend Class TextFilterForm

    Private ttb As Table
    Private edc As Col
    Private Mode As TextCompareOperator

    ''' <summary>
    ''' The text filter of the operator on column c of table t; the box holds value first.
    ''' </summary>
    Friend Sub New(ByVal t As Table, ByVal c As Col, ByVal op As TextCompareOperator, ByVal value As String)
        InitializeComponent()
        ttb = t
        edc = c
        Mode = op
        Label1.Text = Syscmd.Filter.Title(c) & " " & op.ToString() & ":"
        TextBox1.Text = value
    End Sub

    ''' <summary>
    ''' 确定: filters the table with the text (an empty one is refused); the dialog closes when the
    ''' filter is applied.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If TextBox1.Text = "" Then
            MessageBox.Show("请输入筛选内容。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        If Syscmd.Filter.ApplyFilter(ttb, Syscmd.Filter.TextFilter(edc, Mode, TextBox1.Text)) Then DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Member order sets the values, 等于 = 0 through 不类似 = 9. Reordering changes what Mode holds.
    ''' </summary>
    Public Enum TextCompareOperator
        等于
        不等于
        开头是
        结尾是
        包含
        开头不是
        结尾不是
        不包含
        类似
        不类似
    End Enum

End Class
