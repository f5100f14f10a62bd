Friend Class NumericFilterForm

    Private ttb As Table
    Private edc As Col
    Private Mode As NumericCompareOperator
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
