Imports Evvivia

''' <summary>
''' Behind the key check: barcodes, serial ports, the SMS modem, fingerprint reader and camera, the
''' project's timers and network events, from the 项目 tab's 设备 entries, on a temp copy of
''' the shipped project.
''' </summary>
Public Class DeviceTests
    Inherits JobTests

    ''' <summary>
    ''' 条码: with 内部代码 as the barcode's column, 保存 writes the labels of 选择配件's rows (three part
    ''' codes of ours), which decode back to those codes.
    ''' </summary>
    <Fact>
    Public Sub BarCodeLabelsOfATableColumnDecodeToItsCodes()
        Dim t As Table = GlobalProperties.Tables("选择配件")
        For Each code As String In {"P-1001", "P-1002", "P-1003"}
            t.AddNew()("内部代码") = code
        Next
        _form.MainPages.SelectedTab = _form.MainPages.TabPages.Cast(Of C1.Win.C1Command.C1DockingTabPage)().First(Function(p) p.Name = "选择配件")
        t.Grid.Focus()
        Application.DoEvents()
        Dim file As String = IO.Path.Combine(IO.Path.GetDirectoryName(_file), "labels.png")
        JobTablesTests.Later(Function()
                                 Dim f = Application.OpenForms.OfType(Of BarCodeGeneratorForm)().FirstOrDefault()
                                 If f Is Nothing Then Return False
                                 f.Builder.BindingField = "内部代码"
                                 f.txtCount.Value = 1
                                 JobTablesTests.Later(Function()
                                                          If Not Application.OpenForms.Cast(Of Form)().Any(Function(d) d.GetType().Name = "DialogForm") Then Return False
                                                          JobFormTests.SaveAs(file)
                                                          f.Button4.PerformClick()
                                                          Return True
                                                      End Function)
                                 f.btnSave.PerformClick()
                                 Return True
                             End Function)
        CommandMenuTests.ClickEntry(_form, "项目", "条码")
        Using sheet As New Bitmap(file)
            Dim found = New ZXing.BarcodeReader().DecodeMultiple(sheet)
            Assert.Equal({"P-1001", "P-1002", "P-1003"}, found.Select(Function(r) r.Text).OrderBy(Function(s) s))
        End Using
        Assert.Equal("", Errors)
    End Sub

    Public Overrides Sub Dispose()
        ProjectLoader.CloseProject(_form)
        MyBase.Dispose()
    End Sub

    ''' <summary>Pumps the window's messages for the time given.</summary>
    Private Shared Sub Pump(ByVal milliseconds As Integer, Optional ByVal untilDone As Func(Of Boolean) = Nothing)
        Dim deadline As Date = Now.AddMilliseconds(milliseconds)
        While Now < deadline AndAlso (untilDone Is Nothing OrElse Not untilDone())
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>
    ''' 端口: the port typed is kept with the project and watched; a line written on the other end of a
    ''' socat pty pair (a virtual null modem) reaches the project's DataReceived with its port.
    ''' </summary>
    <Fact>
    Public Sub PortWatcherKeepsThePortAndALineSentReachesDataReceived()
        Dim a As String = IO.Path.Combine(IO.Path.GetTempPath(), "evv29a" & Diagnostics.Process.GetCurrentProcess().Id), b As String = a.Replace("evv29a", "evv29b")
        Dim socat As Diagnostics.Process = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("socat", "pty,raw,echo=0,link=" & a & " pty,raw,echo=0,link=" & b) With {.UseShellExecute = False})
        Try
            Pump(5000, Function() IO.File.Exists(a) AndAlso IO.File.Exists(b))
            DeviceEvents.Code.Add(GetType(DeviceHandlers))
            JobTablesTests.Later(Function()
                                     Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                     If box Is Nothing Then Return False
                                     ProjectTests.AllControls(box).OfType(Of TextBox)().First().Text = b & ":9600"
                                     box.AcceptButton.PerformClick()
                                     Return True
                                 End Function)
            CommandMenuTests.ClickEntry(_form, "项目", "端口")
            Assert.Equal(b & ":9600", Scalar("SELECT Config FROM SysProject WHERE Name = 'Ports'"))
            Using other As New Port With {.PortName = a}
                other.Open()
                other.Write("P-1001" & vbLf)
                Pump(5000, Function() DeviceHandlers.Received.Count > 0)
            End Using
            Assert.Equal({b & ": P-1001" & vbLf}, DeviceHandlers.Received)
        Finally
            socat.Kill()
            socat.WaitForExit()
            ' Killed, socat leaves its links behind: this test's two are removed.
            IO.File.Delete(a)
            IO.File.Delete(b)
        End Try
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' 短信, 指纹 and 摄像头 each open and tell the user that no modem, reader or camera is attached.
    ''' </summary>
    <Fact>
    Public Sub SmsFingerprintAndCameraReportNoDevice()
        Assert.Equal({"没有找到短信猫。"}, JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "项目", "短信")))
        Assert.Equal({"没有找到摄像头。"}, JobFormTests.Answering(DialogResult.OK, Sub() CommandMenuTests.ClickEntry(_form, "项目", "摄像头")))
        Dim prompt As String = Nothing
        JobTablesTests.Later(Function()
                                 Dim f = Application.OpenForms.OfType(Of frmEnroll)().FirstOrDefault(Function(x) x.Visible)
                                 If f Is Nothing Then Return False
                                 prompt = f.Prompt.Text
                                 f.Close()
                                 Return True
                             End Function)
        CommandMenuTests.ClickEntry(_form, "项目", "指纹")
        Assert.Equal("没有找到指纹采集器。", prompt)
        Assert.Equal("", Errors)
    End Sub

    ''' <summary>
    ''' A timer the project defines (SysProject row Timer:心跳, 50 ms, may pause) runs Tick_心跳 once the
    ''' project opens, stops while MyTimers is paused and goes on after; the idle program runs SystemIdle.
    ''' </summary>
    <Fact>
    Public Sub ProjectTimerTicksIntoItsHandlerAndPauses()
        Using cn As New Odbc.OdbcConnection(service.ConnectionString(_file)), cmd As New Odbc.OdbcCommand("INSERT INTO SysProject (Name, Config) VALUES ('Timer:心跳', '50|True|True')", cn)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        ProjectLoader.CloseProject(_form)
        ProjectLoader.OpenProject(_form, _file)
        DeviceEvents.Code.Add(GetType(DeviceHandlers))
        DeviceHandlers.Ticks = 0
        Pump(2000, Function() DeviceHandlers.Ticks >= 3)
        Assert.True(DeviceHandlers.Ticks >= 3)
        ' Idle comes from a message loop with nothing to do (a modal window's here), not DoEvents.
        Using waiting As New Form
            Dim deadline As Date = Now.AddSeconds(5)
            JobTablesTests.Later(Function()
                                     If DeviceHandlers.Idles = 0 AndAlso Now < deadline Then Return False
                                     waiting.Close()
                                     Return True
                                 End Function)
            waiting.ShowDialog()
        End Using
        Assert.True(DeviceHandlers.Idles > 0)
        GlobalProperties.MyTimers.Pause = True
        Dim paused As Integer = DeviceHandlers.Ticks
        Pump(300)
        Assert.Equal(paused, DeviceHandlers.Ticks)
        GlobalProperties.MyTimers.Pause = False
        Pump(2000, Function() DeviceHandlers.Ticks > paused)
        Assert.True(DeviceHandlers.Ticks > paused)
        Assert.Equal("心跳", GlobalProperties.MyTimers("心跳").Name)
    End Sub

    ''' <summary>
    ''' The network's availability changing (the event of System.Net's NetworkChange, raised on its own
    ''' thread) reaches the project's NetworkAvailabilityChanged on the window's thread.
    ''' </summary>
    <Fact>
    Public Sub NetworkAvailabilityChangeReachesTheProjectsHandler()
        DeviceEvents.Code.Add(GetType(DeviceHandlers))
        Dim args = DirectCast(Activator.CreateInstance(GetType(Net.NetworkInformation.NetworkAvailabilityEventArgs), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {False}, Nothing), Net.NetworkInformation.NetworkAvailabilityEventArgs)
        Threading.Tasks.Task.Run(Sub() DeviceEvents.AvailabilityChanged(Nothing, args)).Wait()
        Pump(2000, Function() DeviceHandlers.Network.Count > 0)
        Assert.Equal({False}, DeviceHandlers.Network)
    End Sub

End Class

''' <summary>
''' Handlers of the device events, bound by name as a part's are.
''' </summary>
Public Module DeviceHandlers
    Friend ReadOnly Received As New List(Of String)
    Friend ReadOnly Network As New List(Of Boolean)
    Friend Ticks, Idles As Integer

    Public Sub DataReceived(ByVal e As Evvivia.DataReceivedEventArgs)
        Received.Add(e.Port.PortName & ": " & e.Port.ReadExisting())
    End Sub

    Public Sub Tick_心跳(ByVal t As Evvivia.Timer)
        Ticks += 1
    End Sub

    Public Sub SystemIdle(ByVal e As EventArgs)
        Idles += 1
    End Sub

    Public Sub NetworkAvailabilityChanged(ByVal e As Evvivia.NetworkAvailabilityEventArgs)
        Network.Add(e.IsAvailable)
    End Sub
End Module
