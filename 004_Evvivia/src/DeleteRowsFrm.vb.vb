Friend Class TextFilterForm

    Private ttb As Table
    Private edc As Col
    Private Mode As TextCompareOperator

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
