''' <summary>
''' Safe conversions between the plain types and the program's own option types.
''' </summary>
Friend Module CSafe
    Friend Function BoolToBooleanEnum(ByVal value As Boolean) As BooleanEnum
        Return If(value, BooleanEnum.True, BooleanEnum.False)
    End Function
End Module
