''' <summary>
''' Holds one private FingerPrintReader reference that only this module's own code can reach.
''' </summary>
Public Module FoxFinger
    Private Reader As FingerPrintReader

End Module
