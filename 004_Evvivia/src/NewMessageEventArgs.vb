Option Compare Text

''' <summary>
''' 表示短信到达事件的事件数据
''' </summary>
''' <remarks></remarks>
Public Class NewMessageEventArgs

    ''' <summary>
    ''' Stored as a Short. The summary names 0 and 4, and any other code passes through unchanged.
    ''' </summary>
    Private _Type As Short
    ''' <summary>
    ''' 获取短消息类型（0：普通类型；4：自动提取信息类型）
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Type() As Short
        Get
            Return Me._Type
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
    ''' The slot number in SIM storage, not a position within this application's lists.
    ''' </summary>
    Private _Index As Short
    ''' <summary>
    ''' 获取短消息在SIM存储器中的索引号
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Index() As Short
        Get
            Return Me._Index
        End Get
    End Property

    Private _FromNumber As String
    ''' <summary>
    ''' 获取发件人号码
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property FromNumber() As String
        Get
            Return Me._FromNumber
        End Get
    End Property

    ''' <summary>
    ''' The sending time, not the time of arrival or the time this event was raised.
    ''' </summary>
    Private _SentTime As DateTime
    ''' <summary>
    ''' 获取发件时间
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property SentTime() As DateTime
        Get
            Return Me._SentTime
        End Get
    End Property

End Class
