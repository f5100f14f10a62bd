' A Windows Forms timer that also carries a name and a pause flag. Any code can read the name, but
' only this assembly can set it. TimerCollection.Pause stops or restarts only the timers whose
' CanPause is True.
Option Compare Text

''' <summary>
''' 以用户定义的间隔引发事件的计时器。
''' </summary>
''' <remarks></remarks>
Public Class Timer
    Inherits System.Windows.Forms.Timer

    Private _CanPause As Boolean
    Private _Name As String

    ''' <summary>
    ''' 获取或设置当Form的Pause方法调用时，是否允许暂停
    ''' </summary>
    ''' <value></value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Friend Property CanPause() As Boolean
        Get
            Return _CanPause
        End Get
        Set(ByVal value As Boolean)
            ' When False, TimerCollection.Pause leaves this timer running.
            _CanPause = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置Timer的名称
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Friend Set(ByVal value As String)
            _Name = value
        End Set
    End Property

End Class
