Option Compare Text

''' <summary>
''' 文件系统监视器
''' </summary>
''' <remarks></remarks>
Public Class FileSystemWatcher


    ''' <summary>
    ''' fw and Timer1 exist only while Enabled is True; Path, Filter and Delay are kept and applied
    ''' when they open.
    ''' </summary>
    Private WithEvents fw As System.IO.FileSystemWatcher
    ''' <summary>
    ''' Keyed by full path so a burst of events for one file collapses into a single entry holding
    ''' the latest event (a file created in the burst stays Created).
    ''' </summary>
    Private UniqueChangeEvent As Dictionary(Of String, IO.FileSystemEventArgs)
    Private WithEvents Timer1 As Timers.Timer

    Sub New()
        MyBase.new()
        Me.UniqueChangeEvent = New Dictionary(Of String, System.IO.FileSystemEventArgs)
    End Sub

    ''' <summary>
    ''' 获取或设置监视器是否已打开
    ''' </summary>
    ''' <value></value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Property Enabled() As Boolean
        Get

            ' Enabled has no stored flag; it is derived from whether the watcher exists.
            Return Me.fw IsNot Nothing
        End Get
        Set(ByVal value As Boolean)
            ' Setting the current value again returns early, so no second watcher is made and
            ' handlers are not added twice.
            If value = Me.Enabled Then
                Return
            End If
            If value Then
                Me.fw = New System.IO.FileSystemWatcher
                Me.fw.InternalBufferSize = Me._bufferSize
                Me.Timer1 = New Timers.Timer With {.AutoReset = False, .Interval = _delay}
                Me.fw.Filter = _filter
                If _path <> "" Then Me.Path = _path
                If Application.OpenForms.Count > 0 Then Me.Timer1.SynchronizingObject = Application.OpenForms(0)

    
                AddHandler fw.Created, AddressOf Me.OnChanged
                AddHandler fw.Changed, AddressOf Me.OnChanged
                AddHandler fw.Deleted, AddressOf Me.OnChanged


            Else
                ' Handlers are detached before Dispose, and the field is cleared so Enabled then
                ' reads False; changes not reported yet are dropped with it.
                RemoveHandler fw.Created, AddressOf Me.OnChanged
                RemoveHandler fw.Changed, AddressOf Me.OnChanged
                RemoveHandler fw.Deleted, AddressOf Me.OnChanged

                Me.fw.Dispose()
                Me.fw = Nothing

    
                If Me.Timer1 IsNot Nothing Then
                    Me.Timer1.Dispose()
                    Me.Timer1 = Nothing
                End If
                SyncLock Me
                    Me.UniqueChangeEvent.Clear()
                End SyncLock


            End If

        End Set
    End Property

    Private _bufferSize As Integer = 8192
    Private _path As String = ""
    Private _filter As String = "*.*"
    Private _delay As Double = 100

    ''' <summary>
    ''' The watcher's buffer size in bytes; it may be set before Enabled and is applied when the
    ''' watcher opens.
    ''' </summary>
    Public Property InternalBufferSize() As Integer
        Get
            Return _bufferSize
        End Get
        Set(ByVal value As Integer)
            _bufferSize = value
            If Me.fw IsNot Nothing Then Me.fw.InternalBufferSize = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置要监视的目录
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Path() As String
        Get
            Return _path
        End Get
        Set(ByVal value As String)
            _path = value
            If Me.fw Is Nothing Then Return
            Me.fw.Path = value
            Me.fw.EnableRaisingEvents = True
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置要监视的文件类型(例如："*.txt"),默认是所有文件。
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Filter() As String
        Get

            Return _filter
        End Get
        Set(ByVal value As String)
            ' Nothing and the empty string both map to "*.*" so every file is watched.
            If value Is Nothing OrElse String.IsNullOrEmpty(value) OrElse value = "" Then
                _filter = "*.*"
            Else
                _filter = value
            End If
            If Me.fw Is Nothing Then Return
            Me.fw.Filter = _filter
            ' A running watcher takes a new filter only when it starts again.
            If Me.fw.EnableRaisingEvents Then
                Me.fw.EnableRaisingEvents = False
                Me.fw.EnableRaisingEvents = True
            End If
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置延迟时间。默认100毫秒
    ''' </summary>
    ''' <value></value>
    ''' <returns>Double</returns>
    ''' <remarks></remarks>
    Public Property Delay() As Double
        Get
            ' 100 ms unless set; values of zero or below throw ArgumentException once the timer has them.
            Return _delay
        End Get
        Set(ByVal value As Double)
            If Me.Timer1 IsNot Nothing Then Me.Timer1.Interval = value
            _delay = value
        End Set
    End Property


    Private Sub OnChanged(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        ' Watcher events arrive on thread-pool threads, so the dictionary and timer start are
        ' guarded by locking this instance.
        SyncLock Me
            ' Only the first event of a burst starts the timer; later events just update the
            ' dictionary.
            If Not Me.Timer1.Enabled Then
                Me.Timer1.Start()
            End If
            ' A later event for the same path replaces the earlier one, but Changed after Created
            ' leaves Created: the file is new.
            If Me.UniqueChangeEvent.ContainsKey(e.FullPath) Then
                If Me.UniqueChangeEvent(e.FullPath).ChangeType <> IO.WatcherChangeTypes.Created OrElse e.ChangeType <> IO.WatcherChangeTypes.Changed Then Me.UniqueChangeEvent(e.FullPath) = e
            Else
                Me.UniqueChangeEvent.Add(e.FullPath, e)
            End If
        End SyncLock


    End Sub

    ''' <summary>
    ''' 文件创建、修改、删除事件: raised once for each file of a burst of changes (its last change),
    ''' when the delay after the burst's first change has passed; on the main window's thread.
    ''' </summary>
    Public Event Created(ByVal sender As Object, ByVal e As FileWatchEventArgs)
    Public Event Changed(ByVal sender As Object, ByVal e As FileWatchEventArgs)
    Public Event Deleted(ByVal sender As Object, ByVal e As FileWatchEventArgs)

    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        Dim events As List(Of IO.FileSystemEventArgs)
        SyncLock Me
            events = Me.UniqueChangeEvent.Values.ToList()
            Me.UniqueChangeEvent.Clear()
        End SyncLock
        For Each args As IO.FileSystemEventArgs In events
            Select Case args.ChangeType
                Case IO.WatcherChangeTypes.Created : RaiseEvent Created(Me, New FileWatchEventArgs(args))
                Case IO.WatcherChangeTypes.Deleted : RaiseEvent Deleted(Me, New FileWatchEventArgs(args))
                Case Else : RaiseEvent Changed(Me, New FileWatchEventArgs(args))
            End Select
        Next
    End Sub

End Class
