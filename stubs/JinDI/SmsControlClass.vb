' Stand-in for the JinDI SMS modem COM control (JinDI_SmsComLib, not served by any registry): a device, so a
' plain stand-in: the port speed is kept, and with no modem attached the SIM holds no message and has no room.
Namespace JinDI_SmsComLib

    Public Class SmsControlClass

        ' Speed of the modem's serial port.
        Public Property baud As Integer = 9600

        ' Messages waiting on the SIM: none without a modem.
        Public Function sim_getMsgsCount() As Integer
            Return 0
        End Function

        ' Messages the phone can hold: none without a modem.
        Public Function sim_getPhoneMsgsCapacity() As Integer
            Return 0
        End Function

    End Class

End Namespace
