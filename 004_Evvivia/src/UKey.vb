Public Module UKey
    ''' <summary>
    ''' Private to this module; it stays Nothing until assigned.
    ''' </summary>
    Private DevicePath As String

End Module
