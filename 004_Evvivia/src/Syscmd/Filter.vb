Option Compare Text

Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid

Namespace Syscmd

    ''' <summary>
    ''' 筛选命令集合。
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Module Filter

#Region "类似命令"

        ''' <summary>
        ''' 开头是。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub StartsWith()
            ' Each text command only picks the operator; FilterString does the filtering.
            FilterString(TextFilterForm.TextCompareOperator.开头是)
        End Sub

        ''' <summary>
        ''' 开头不是。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub NotStartsWith()
            FilterString(TextFilterForm.TextCompareOperator.开头不是)
        End Sub

        ''' <summary>
        ''' 结尾是。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub EndsWith()
            FilterString(TextFilterForm.TextCompareOperator.结尾是)
        End Sub

        ''' <summary>
        ''' 结尾不是。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub NotEndsWith()
            FilterString(TextFilterForm.TextCompareOperator.结尾不是)
        End Sub

        ''' <summary>
        ''' 包含。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Contains()
            FilterString(TextFilterForm.TextCompareOperator.包含)
        End Sub

        ''' <summary>
        ''' 不包含。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub NotContains()
            FilterString(TextFilterForm.TextCompareOperator.不包含)
        End Sub

        ''' <summary>
        ''' 类似。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub [Like]()
            ' The brackets are required because Like is a Visual Basic keyword.
            FilterString(TextFilterForm.TextCompareOperator.类似)
        End Sub

#End Region

#Region "重复值和唯一值"


        ''' <summary>
        ''' 隐藏重复值。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub HideSameValues()
            ' Mode 0 hides repeated values and 1 shows them; these numbers must stay in step with
            ' SameValuesFilter.
            SameValuesFilter(0)
        End Sub

        ''' <summary>
        ''' 显示重复值。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ShowRedundantValues()
            SameValuesFilter(1)
        End Sub

#End Region

#Region "Null和非Null"


        ''' <summary>
        ''' 为空。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub [Null]()
            ' True keeps the empty values and False keeps the rest.
            NullFilter(True)
        End Sub

        ''' <summary>
        ''' 非空。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub NotNull()
            NullFilter(False)
        End Sub

#End Region

    End Module

End Namespace
