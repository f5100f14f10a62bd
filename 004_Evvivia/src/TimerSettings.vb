Option Compare Text

''' <summary>
''' 计划任务设置
''' </summary>
''' <remarks></remarks>
<System.ComponentModel.TypeConverter(GetType(PropertySorter))> _
Friend Class TimerSettings
    ''' <summary>
    ''' Fields mirror the Timer settings: name, interval, enabled, pause and tick.
    ''' </summary>
    Private _Name As String
    Private _Interval As Integer
    Private _Enabled As Boolean
    Private _CanPause As Boolean
    Private _Tick As EventString

    ''' <summary>
    ''' The settings the project keeps for a timer: its SysProject row "Timer:name" holds
    ''' "interval|enabled|canpause" (milliseconds, True/False, True/False).
    ''' </summary>
    Friend Sub New(ByVal name As String, ByVal config As String)
        Dim v() As String = config.Split("|"c)
        _Name = name
        _Interval = CInt(v(0))
        _Enabled = v(1) = "True"
        _CanPause = v(2) = "True"
        _Tick = "Tick_" & name
    End Sub

    ''' <summary>
    ''' The timer of these settings; each Tick runs the project's handler Tick_name with the timer.
    ''' </summary>
    Friend Function CreateTimer() As Timer
        Dim t As New Timer With {.Name = _Name, .Interval = _Interval, .CanPause = _CanPause}
        Dim handler As String = _Tick
        AddHandler t.Tick, Sub() DeviceEvents.Raise(handler, t)
        t.Enabled = _Enabled
        Return t
    End Function
End Class
