''' <summary>
''' Barcode engine control whose shared constructor sets the library's license owner and key once,
''' before the first instance of the class is built.
''' </summary>
Friend Class BarcodeEngine
    Inherits Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional

    Shared Sub New()
        Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Example Owner-Ultimate Edition-Developer License"
        Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseKey = "YOUR_LICENSE_KEY"
    End Sub

End Class
