Partial Class BarCodeGeneratorForm

    Private _printPageProperty As PrintPageProperty
    ''' <summary>
    ''' Plain fields, not WithEvents; each stays Nothing until assigned.
    ''' </summary>
    Private _mobileCard As MobileCard
    Private _mobileEmail As MobileEmail
    Private _mobilePhone As MobilePhone
    Private _mobileSMS As MobileSMS
    Private _mobileText As MobileText
    Private _mobileURL As MobileURL

End Class
