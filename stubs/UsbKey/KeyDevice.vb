' Stand-in for the USB key (HID device reached through HID.dll, SetupApi.dll and Evvivia.core.dll,
' none of which exists here): the device is never attached, so no key is ever found.
Namespace UsbKey
    Public Module KeyDevice
        ''' <summary>
        ''' Path of the attached key with this vendor and product id; Nothing: no key is attached.
        ''' </summary>
        Public Function Find(ByVal vendorId As Integer, ByVal productId As Integer) As String
            Return Nothing
        End Function

        ''' <summary>
        ''' Name stored in the key at this path; "": nothing can be read from a key that isn't there.
        ''' </summary>
        Public Function ReadName(ByVal path As String) As String
            Return ""
        End Function
    End Module
End Namespace
