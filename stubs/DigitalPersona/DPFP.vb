' Stand-in for the DigitalPersona One Touch fingerprint SDK (DPFP, not served by any registry): a device, so
' only the types the host names; no reader is attached, so no sample is ever captured.
Namespace DPFP

    ' A captured fingerprint sample; without a reader there is none with image data.
    Public Class Sample
    End Class

End Namespace

Namespace DPFP.Capture

    ' Receives the reader's events; with no reader attached none is raised.
    Public Interface EventHandler
        Sub OnReaderConnect(sender As Object, readerSerialNumber As String)
        Sub OnReaderDisconnect(sender As Object, readerSerialNumber As String)
        Sub OnSampleQuality(sender As Object, readerSerialNumber As String, captureFeedback As CaptureFeedback)
    End Interface

    Public Enum CaptureFeedback
        Good
        None
    End Enum

    Public Class Capture
    End Class

    ' The readers attached: none.
    Public Class ReadersCollection
        Public ReadOnly Property Count As Integer
            Get
                Return 0
            End Get
        End Property
    End Class

    Public Class ReaderDescription
    End Class

    Public Class SampleConversion
        ' A stand-in sample holds no image, so the picture is left as Nothing.
        Public Sub ConvertToPicture(sample As DPFP.Sample, ByRef picture As Bitmap)
            picture = Nothing
        End Sub
    End Class

End Namespace

Namespace DPFP.Processing
    Public Class Enrollment
    End Class
End Namespace

Namespace DPFP.Verification
    Public Class Verification
    End Class
End Namespace
