''' <summary>
''' Message is an auto-implemented property and stays Nothing until set.
''' </summary>
Friend Class MessageForm

    ''' <summary>
    ''' 设置或返回显示的消息
    ''' </summary>
    Friend Property Message() As String

End Class
