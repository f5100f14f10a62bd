Imports System.Drawing.Drawing2D
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Processing
''' <summary>
''' Fingerprint enrolment dialog with picture, prompt, quality labels and a timer.
''' </summary>
Friend Class frmEnroll

    Friend count As Integer

    ''' <summary>
    ''' The samples an enrolment takes.
    ''' </summary>
    Private Const Samples As Integer = 4

    ''' <summary>
    ''' Asks for the finger when a reader is attached; without one the prompt says so.
    ''' </summary>
    Private Sub frmEnroll_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If New ReadersCollection().Count = 0 Then
            Prompt.Text = "没有找到指纹采集器。"
            Return
        End If
        Prompt.Text = "请将手指放在指纹采集器上。"
        Label4.Text = "还需采集" & (Samples - count) & "次"
    End Sub

End Class
