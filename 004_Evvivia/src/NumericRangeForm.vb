''' <summary>
''' Range filter on one column, with one numeric editor for each bound.
''' </summary>
Friend Class NumericRangeForm

    Private ttb As Table
    Private edc As Col
    Private IsBetween As Boolean

    ''' <summary>
    ''' The range filter on column c of table t: between keeps the rows from the first number to
    ''' the last, else the rows outside them.
    ''' </summary>
    Friend Sub New(ByVal t As Table, ByVal c As Col, ByVal between As Boolean)
        InitializeComponent()
        ttb = t
        edc = c
        IsBetween = between
        Text = Syscmd.Filter.Title(c) & If(between, " 介于", " 不介于")
    End Sub

    ''' <summary>
    ''' 确定: filters the table on the numbers given; a missing number or a first one greater than
    ''' the last is refused.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        C1NumericEdit1.UpdateValueWithCurrentText()
        C1NumericEdit2.UpdateValueWithCurrentText()
        If IsDBNull(C1NumericEdit1.Value) OrElse IsDBNull(C1NumericEdit2.Value) Then
            MessageBox.Show("请输入起止数值。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        If CDbl(C1NumericEdit1.Value) > CDbl(C1NumericEdit2.Value) Then
            MessageBox.Show("起始数值不能大于结束数值。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim f As String = Syscmd.Filter.FieldName(edc)
        Dim first As String = Syscmd.Filter.Literal(C1NumericEdit1.Value), last As String = Syscmd.Filter.Literal(C1NumericEdit2.Value)
        Dim expr As String = If(IsBetween, f & " >= " & first & " AND " & f & " <= " & last, f & " < " & first & " OR " & f & " > " & last)
        If Syscmd.Filter.ApplyFilter(ttb, expr) Then DialogResult = DialogResult.OK
    End Sub

End Class
