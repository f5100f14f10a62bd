''' <summary>
''' Range filter on one column, with one date editor for each bound.
''' </summary>
Friend Class DateRangeForm

    Private ttb As Table
    Private edc As Col
    Private IsBetween As Boolean

    ''' <summary>
    ''' The range filter on column c of table t: between keeps the rows from the first day to the
    ''' last, else the rows outside them.
    ''' </summary>
    Friend Sub New(ByVal t As Table, ByVal c As Col, ByVal between As Boolean)
        InitializeComponent()
        ttb = t
        edc = c
        IsBetween = between
        Text = Syscmd.Filter.Title(c) & If(between, " 介于", " 不介于")
    End Sub

    ''' <summary>
    ''' 确定: filters the table on the days given; a missing date or a first day after the last is
    ''' refused.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        C1DateEdit1.UpdateValueWithCurrentText()
        C1DateEdit2.UpdateValueWithCurrentText()
        If Not TypeOf C1DateEdit1.Value Is Date OrElse Not TypeOf C1DateEdit2.Value Is Date Then
            MessageBox.Show("请输入起止日期。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim first As Date = CDate(C1DateEdit1.Value).Date, last As Date = CDate(C1DateEdit2.Value).Date.AddDays(1)
        If first >= last Then
            MessageBox.Show("起始日期不能晚于结束日期。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim f As String = Syscmd.Filter.FieldName(edc)
        Dim expr As String = If(IsBetween, f & " >= " & Syscmd.Filter.Literal(first) & " AND " & f & " < " & Syscmd.Filter.Literal(last),
                                f & " < " & Syscmd.Filter.Literal(first) & " OR " & f & " >= " & Syscmd.Filter.Literal(last))
        If Syscmd.Filter.ApplyFilter(ttb, expr) Then DialogResult = DialogResult.OK
    End Sub

End Class
