' Implements the DPFP capture library's event handler interface, so a capture object can report
' reader attach, detach and sample-quality events to this class. Its fields hold the DPFP capture,
' enrollment and verification objects, a reader description, flags for capture and verify mode,
' and an enrollment form.
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Processing
Imports DPFP.Verification

Class FingerPrintReader
    Implements DPFP.Capture.EventHandler

    ''' <summary>
    ''' The DPFP capture library calls this when a reader is attached, passing that reader's serial
    ''' number.
    ''' </summary>
    Public Sub OnReaderConnect(ByVal sender As Object, ByVal readerSerialNumber As String) Implements DPFP.Capture.EventHandler.OnReaderConnect

    End Sub

    Public Sub OnReaderDisconnect(ByVal sender As Object, ByVal readerSerialNumber As String) Implements DPFP.Capture.EventHandler.OnReaderDisconnect

    End Sub


    ''' <summary>
    ''' Receives the library's feedback on how good a captured sample is, for the reader named by
    ''' the serial number.
    ''' </summary>
    Public Sub OnSampleQuality(ByVal sender As Object, ByVal readerSerialNumber As String, ByVal captureFeedback As DPFP.Capture.CaptureFeedback) Implements DPFP.Capture.EventHandler.OnSampleQuality


    End Sub

    Private Class ValidateFinger


        Dim i1, i2, i3, i4, r1, r2, r3, r4 As Integer
        Dim s1, s2, s3, s4, s5, s7, s10 As String
        Dim s6 As Char()
        Dim s8, s9 As Integer

    End Class

    Private captureEnabled As Boolean

    Private capturer As DPFP.Capture.Capture
    Private description As DPFP.Capture.ReaderDescription
    Private enroller As DPFP.Processing.Enrollment
    Private verificator As DPFP.Verification.Verification
    Private verifyMode As Boolean
    Private enrollForm As frmEnroll


End Class
