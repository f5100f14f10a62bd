Option Compare Text

Imports System.IO.Ports
Imports System.Text
Imports System.Reflection

''' <summary>
''' Port包含了连到计算机上的串行端口的所有信息。
''' </summary>
''' <remarks></remarks>
Public Class Port
    Inherits SerialPort

    Private _encoding As Encoding


    ''' <summary>
    ''' 串口名称。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shadows Property PortName() As String
        Get
            Return MyBase.PortName
        End Get
        '重写PortName主要是为了让Name设为内部读写属性（即只有代码程序集能修改该属性），若用public隐藏，用户可以通过转换成SerialPort写入值，这样会有问题
        Friend Set(value As String)
            ' SerialPort throws InvalidOperationException if the name is set while the port is
            ' open, so set it before Open.
            MyBase.PortName = value
        End Set
    End Property


    ''' <summary>
    ''' 打开串口。A pseudo-terminal (a virtual null modem such as a socat pty pair) has no modem
    ''' lines: Mono's SerialPort.Open fails on it setting DTR ("Inappropriate ioctl for device"), so
    ''' there the port is opened through Mono's own serial calls (open_serial, set_attributes) and
    ''' handed to the SerialPort, leaving DTR and RTS alone.
    ''' </summary>
    Public Shadows Sub Open()
        Try
            MyBase.Open()
        Catch ex As IO.IOException When Environment.OSVersion.Platform = PlatformID.Unix
            Dim calls As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Static, fields As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
            Dim streamType As Type = GetType(SerialPort).Assembly.GetType("System.IO.Ports.SerialPortStream", True)
            Dim fd As Integer = CInt(streamType.GetMethod("open_serial", calls).Invoke(Nothing, {PortName}))
            If fd = -1 OrElse Not CBool(streamType.GetMethod("set_attributes", calls).Invoke(Nothing, {fd, BaudRate, Parity, DataBits, StopBits, Handshake})) Then Throw
            Dim stream As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(streamType)
            streamType.GetField("fd", fields).SetValue(stream, fd)
            streamType.GetField("read_timeout", fields).SetValue(stream, ReadTimeout)
            streamType.GetField("write_timeout", fields).SetValue(stream, WriteTimeout)
            GetType(SerialPort).GetField("stream", fields).SetValue(Me, stream)
            GetType(SerialPort).GetField("is_open", fields).SetValue(Me, True)
        End Try
    End Sub

End Class

Public Class DataReceivedEventArgs

    ''' <summary>
    ''' This is exposed read-only and assigned only within this class.
    ''' </summary>
    Private _port As Port

    Friend Sub New(ByVal port As Port)
        _port = port
    End Sub

    Public ReadOnly Property Port() As Port
        Get
            Return _port
        End Get
    End Property

End Class
