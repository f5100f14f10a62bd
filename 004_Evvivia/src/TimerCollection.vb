Option Compare Text

''' <summary>
''' 关联键和值的集合
''' </summary>
''' <remarks></remarks>
Public Class TimerCollection
    Inherits Dictionary(Of String, Timer)

    ''' <summary>
    ''' Setting Pause stops the timers that may pause (CanPause); clearing it starts them again.
    ''' </summary>
    Private _Pause As Boolean

    ''' <summary>
    '''  获取或设置当前Form中所有Timer，是否都暂停执行。
    ''' </summary>
    ''' <value></value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Property Pause() As Boolean
        Get
            Return _Pause
        End Get
        Set(ByVal value As Boolean)
            _Pause = value
            For Each t As Timer In Values
                If t.CanPause Then t.Enabled = Not value
            Next
        End Set
    End Property

End Class
