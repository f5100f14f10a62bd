Imports System.Reflection
Imports System.Net.NetworkInformation

''' <summary>
''' The events of the devices and system services, raised to the project's code while a project is
''' open: each runs the project's event code of its name and the handler of its name in the project's
''' parts (public in their UserCode, found by name as ProjectLoader finds the tables' handlers), with
''' the program's own event data: DataReceived (a watched serial port has data, DataReceivedEventArgs),
''' Tick_name (a timer of the project ticks, the Timer), SystemIdle (the program is idle),
''' NetworkAvailabilityChanged (NetworkAvailabilityEventArgs), NetworkAddressChanged and the folder
''' watcher's FileCreated, FileDeleted and FileChanged (FileWatchEventArgs).
''' </summary>
Friend Module DeviceEvents

    ''' <summary>
    ''' The modules whose handlers the events run: the project's parts, listed when it opens.
    ''' </summary>
    Friend ReadOnly Code As New List(Of Type)

    ''' <summary>
    ''' Looks at the watched ports for data that came in since the last look.
    ''' </summary>
    Private WithEvents _portWatch As New System.Windows.Forms.Timer With {.Interval = 100}
    Private ReadOnly _waiting As New Dictionary(Of Port, Integer)
    Private _form As Control

    ''' <summary>
    ''' Starts the project's devices: its parts' handlers, its watched serial ports (the SysProject
    ''' row "Ports": name:baud, ...), its timers (rows "Timer:name", TimerSettings), the idle and
    ''' network events; the folder watcher of its settings follows with Syscmd.Project.ApplySettings.
    ''' </summary>
    Friend Sub Start(ByVal form As Control, ByVal sys As DataSet)
        [Stop]()
        _form = form
        Dim settings As System.Data.DataTable = sys.Tables(ProjectConfigTableName)
        Dim setting = Function(key As String) settings.Select("Name = '" & key & "'").Select(Function(r) r("Config").ToString()).FirstOrDefault()
        Code.Clear()
        Dim parts = sys.Tables(DataConfigTableName).Rows.Cast(Of System.Data.DataRow)().Select(Function(r) r("Assembly").ToString()).Concat({setting("RibbonAssembly"), setting("FormsAssembly")})
        For Each part As String In parts.Where(Function(p) p <> "").Distinct()
            Code.Add(LoadPart(part))
        Next
        WatchPorts(setting("Ports"))
        For Each r As System.Data.DataRow In settings.Select("Name LIKE 'Timer:%'")
            Dim timer As Timer = New TimerSettings(r("Name").ToString().Substring(6), r("Config").ToString()).CreateTimer()
            GlobalProperties.MyTimers(timer.Name) = timer
        Next
        AddHandler Application.Idle, AddressOf Idle
        AddHandler NetworkChange.NetworkAvailabilityChanged, AddressOf AvailabilityChanged
        AddHandler NetworkChange.NetworkAddressChanged, AddressOf AddressChanged
    End Sub

    ''' <summary>
    ''' The folder watcher as the settings set it, at the open and when 项目属性 are applied: stopped,
    ''' then started when enabled with a path.
    ''' </summary>
    Friend Sub WatchFolder()
        Dim s As ProjectSettings = CurrentSettings
        GlobalProperties.FileWatcher.Enabled = False
        If Not s.FWEnabled OrElse s.FWPath = "" Then Return
        GlobalProperties.FileWatcher.Path = s.FWPath
        GlobalProperties.FileWatcher.Filter = s.FWFilter
        If s.FWDelay > 0 Then GlobalProperties.FileWatcher.Delay = s.FWDelay
        GlobalProperties.FileWatcher.Enabled = True
    End Sub

    ''' <summary>
    ''' Stops what Start started: the ports are closed, the timers stopped and let go.
    ''' </summary>
    Friend Sub [Stop]()
        RemoveHandler Application.Idle, AddressOf Idle
        RemoveHandler NetworkChange.NetworkAvailabilityChanged, AddressOf AvailabilityChanged
        RemoveHandler NetworkChange.NetworkAddressChanged, AddressOf AddressChanged
        WatchPorts("")
        GlobalProperties.FileWatcher.Enabled = False
        If GlobalProperties.MyTimers IsNot Nothing Then
            For Each t As Timer In GlobalProperties.MyTimers.Values
                t.Dispose()
            Next
            GlobalProperties.MyTimers.Clear()
        End If
        Code.Clear()
    End Sub

    ''' <summary>
    ''' Closes the watched ports and opens those of the setting (name:baud, comma separated) into
    ''' GlobalProperties.Ports; a port that does not open is reported to the user.
    ''' </summary>
    Friend Sub WatchPorts(ByVal setting As String)
        _portWatch.Stop()
        For Each p As Port In GlobalProperties.Ports.Values
            p.Close()
        Next
        GlobalProperties.Ports.Clear()
        _waiting.Clear()
        For Each entry As String In If(setting, "").Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim part() As String = entry.Trim().Split(":"c)
            Dim p As New Port With {.PortName = part(0)}
            If part.Length > 1 Then p.BaudRate = CInt(part(1))
            Try
                p.Open()
            Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
                MessageBox.Show("串口" & part(0) & "无法打开：" & ex.Message, "端口", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Continue For
            End Try
            GlobalProperties.Ports(part(0)) = p
            _waiting(p) = 0
        Next
        If _waiting.Count > 0 Then _portWatch.Start()
    End Sub

    ''' <summary>
    ''' DataReceived for each port that holds more data than at the last look (the handler reads it).
    ''' </summary>
    Private Sub PortWatch_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _portWatch.Tick
        For Each p As Port In _waiting.Keys.ToList()
            If Not p.IsOpen Then Continue For
            Dim count As Integer = p.BytesToRead
            If count > _waiting(p) Then Raise("DataReceived", New DataReceivedEventArgs(p))
            _waiting(p) = If(p.IsOpen, p.BytesToRead, 0)
        Next
    End Sub

    ''' <summary>
    ''' Runs the project's own code of that name (its event code, ProjectEvents, or a Sub of its
    ''' shared code such as Tick_name), then the handler of that name of each of the project's parts.
    ''' </summary>
    Friend Sub Raise(ByVal name As String, ByVal e As Object)
        Dim script As Type() = If(ScriptAssembly Is Nothing, {}, {ScriptAssembly.GetType("ProjectEvents"), ScriptAssembly.GetType("SharedCode")})
        For Each part As Type In script.Where(Function(t) t IsNot Nothing).Concat(Code.ToList())
            Dim m As MethodInfo = part.GetMethod(name, BindingFlags.Public Or BindingFlags.Static Or BindingFlags.IgnoreCase)
            If m IsNot Nothing Then RunUserCode(m, e)
        Next
    End Sub

    Private Sub Idle(ByVal sender As Object, ByVal e As EventArgs)
        Raise("SystemIdle", e)
    End Sub

    ''' <summary>
    ''' The network events come on a thread of their own; the handlers run on the window's.
    ''' </summary>
    Friend Sub AvailabilityChanged(ByVal sender As Object, ByVal e As System.Net.NetworkInformation.NetworkAvailabilityEventArgs)
        OnWindowThread(Sub() Raise("NetworkAvailabilityChanged", New NetworkAvailabilityEventArgs(e.IsAvailable)))
    End Sub

    Private Sub AddressChanged(ByVal sender As Object, ByVal e As EventArgs)
        OnWindowThread(Sub() Raise("NetworkAddressChanged", e))
    End Sub

    ''' <summary>
    ''' A window already closed takes no more events.
    ''' </summary>
    Private Sub OnWindowThread(ByVal run As Action)
        Dim form As Control = _form
        If form Is Nothing OrElse form.IsDisposed OrElse Not form.IsHandleCreated Then Return
        Try
            form.BeginInvoke(run)
        Catch ex As InvalidOperationException
        End Try
    End Sub

End Module
