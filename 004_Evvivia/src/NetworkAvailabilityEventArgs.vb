' Event data with one flag, set by the Friend constructor and read-only afterwards, telling
' whether the network is now available.
Option Compare Text

''' <summary>
''' 表示网络可用性更改事件的事件数据
''' </summary>
''' <remarks></remarks>
Public Class NetworkAvailabilityEventArgs

    Private _IsAvailable As Boolean

    Friend Sub New(ByVal isAvailable As Boolean)
        _IsAvailable = isAvailable
    End Sub

    ''' <summary>
    ''' 获取一个值，该值指示网络是否可用
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property IsAvailable() As Boolean
        Get
            Return Me._IsAvailable
        End Get
    End Property

End Class
