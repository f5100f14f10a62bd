Option Compare Text

Imports System.IO.Ports
Imports System.Text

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


End Class

Public Class DataReceivedEventArgs

    ''' <summary>
    ''' This is exposed read-only and assigned only within this class.
    ''' </summary>
    Private _port As Port

    Public ReadOnly Property Port() As Port
        Get
            Return _port
        End Get
    End Property

End Class
