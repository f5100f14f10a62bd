' Event data for a finished fingerprint capture: the captured features as text, plus the DPFP
' sample from which an image is made on request.
Option Compare Text

''' <summary>
''' 表示指纹录入完成事件的事件数据
''' </summary>
''' <remarks></remarks>
Public Class FingerCaptureEventArgs

    Private _Features As String
    ''' <summary>
    ''' 获取录取的指纹特征信息
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Features() As String
        Get
            Return Me._Features
        End Get
    End Property

    Private _Sample As DPFP.Sample
    ''' <summary>
    ''' 获取指纹图像
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Image() As System.Drawing.Image
        Get
            ' Each read converts the stored sample with DPFP's SampleConversion into a new Bitmap,
            ' so every call returns a separate image object.
            Dim picture As System.Drawing.Bitmap = Nothing
            Dim converter As New DPFP.Capture.SampleConversion()
            converter.ConvertToPicture(Me._Sample, picture)
            Return picture
        End Get
    End Property


End Class
