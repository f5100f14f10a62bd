Imports System.Drawing.Drawing2D
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Processing
''' <summary>
''' Fingerprint enrolment dialog with picture, prompt, quality labels and a timer.
''' </summary>
Friend Class frmEnroll

    Friend count As Integer

End Class
