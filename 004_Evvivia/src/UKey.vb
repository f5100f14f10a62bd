Public Module UKey
    ''' <summary>
    ''' Private to this module; it stays Nothing until assigned.
    ''' </summary>
    Private DevicePath As String

    ''' <summary>
    ''' Name the key was issued to; "" when no key is attached.
    ''' </summary>
    Friend Function IssueName() As String
        DevicePath = UsbKey.KeyDevice.Find(&H3689, &H8762)
        If DevicePath Is Nothing Then Return ""
        Return UsbKey.KeyDevice.ReadName(DevicePath)
    End Function

End Module
