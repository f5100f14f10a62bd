Option Compare Text

''' <summary>
''' 表示电话到达事件的事件数据
''' </summary>
''' <remarks></remarks>
Public Class ReceivedCallEventArgs

    ''' <summary>
    ''' Only the caller's number is carried. No time is part of this event data.
    ''' </summary>
    Private _FromNumber As String
    ''' <summary>
    ''' 获取来电号码
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property FromNumber() As String
        Get
            Return Me._FromNumber
        End Get
    End Property

End Class
