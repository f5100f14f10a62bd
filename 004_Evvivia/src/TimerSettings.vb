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
End Class
