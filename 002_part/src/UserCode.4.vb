Partial Public Module UserCode

End Module
