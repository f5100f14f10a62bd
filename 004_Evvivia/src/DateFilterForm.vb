Friend Class DateFilterForm
    Private ttb As Table
    Private edc As Col
    Private DateMode As DateCompareOperator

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
