Option Compare Text

''' <summary>
''' 表示短信发送完毕事件的事件数据
''' </summary>
''' <remarks></remarks>
Public Class SentMsgStatusEventArgs

    ''' <summary>
    ''' Unsigned, so the identifier is never negative and can reach UInteger.MaxValue.
    ''' </summary>
    Private _MsgID As UInteger
    ''' <summary>
    ''' 获取消息标识
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property MsgID() As UInteger
        Get
            Return Me._MsgID
        End Get
    End Property

    ''' <summary>
    ''' The recipient, the counterpart of FromNumber in NewMessageEventArgs.
    ''' </summary>
    Private _DestNumber As String
    ''' <summary>
    ''' 获取收件人号码
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property DestNumber() As String
        Get
            Return Me._DestNumber
        End Get
    End Property

    Private _Content As String
    ''' <summary>
    ''' 获取短消息内容
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Content() As String
        Get
            Return Me._Content
        End Get
    End Property

    ''' <summary>
    ''' Each event reports one segment of a possibly split message. SplitIndex says which segment,
    ''' and Succeed applies to that segment only.
    ''' </summary>
    Private _SplitIndex As Short
    ''' <summary>
    ''' 获取长信息分段后的段索引
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property SplitIndex() As Short
        Get
            Return Me._SplitIndex
        End Get
    End Property

    Private _Succeed As Boolean
    ''' <summary>
    ''' 获取一个值，指示短消息分段是否发送成功（True表示成功，False表示失败）
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Succeed() As Boolean
        Get
            Return Me._Succeed
        End Get
    End Property

End Class
