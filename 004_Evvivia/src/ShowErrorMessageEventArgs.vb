' Event data for an error raised while running an event: the exception, the event's name and two
' message texts, all fixed by the Friend constructor. It also holds a Cancel flag that a handler
' sets to True to suppress the error message.
Option Compare Text

''' <summary>
''' 表示事件出错时显示出错消息的事件数据
''' </summary>
''' <remarks></remarks>
Public Class ShowErrorMessageEventArgs

    ''' <summary>
    ''' Unlike the other event data classes here, Cancel can be read as well, so a handler sees what
    ''' an earlier handler chose.
    ''' </summary>
    Private _Cancel As Boolean

    Friend Sub New(ByVal ex As Exception, ByVal [event] As String, ByVal message1 As String, ByVal message2 As String)
        _ex = ex
        _Event = [event]
        _Message1 = message1
        _Message2 = message2
    End Sub
    ''' <summary>
    ''' 获取或设置显示出错消息，True取消显示，False显示错误消息
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Cancel() As Boolean
        Get
            Return Me._Cancel
        End Get
        Set(ByVal value As Boolean)
            Me._Cancel = value
        End Set
    End Property

    Private _ex As Exception
    ''' <summary>
    ''' 获取发生的错误
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ex() As Exception
        Get
            Return Me._ex
        End Get
    End Property

    Private _Event As String
    ''' <summary>
    ''' 获取发生错误的事件
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property [Event]() As String
        Get
            Return Me._Event
        End Get
    End Property

    ''' <summary>
    ''' Message1 and Message2 are kept exactly as passed to the constructor.
    ''' </summary>
    Private _Message1 As String

    Public ReadOnly Property Message1() As String
        Get
            Return Me._Message1
        End Get
    End Property

    Private _Message2 As String

    Public ReadOnly Property Message2() As String
        Get
            Return Me._Message2
        End Get
    End Property

End Class
