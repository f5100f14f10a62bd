Option Compare Text

Imports System.IO.Ports
''' <summary>
''' 短信控件
''' </summary>
''' <remarks></remarks>
Partial Public Class FoxSMSControl
    Inherits JinDI_SmsComLib.SmsControlClass

    ''' <summary>
    ''' What the control reaches the running application through (a FoxApplicationHolder).
    ''' </summary>
    Friend Property ApplicationHolder As Object = New FoxApplicationHolder

    ''' <summary>
    '''  读取短信盒检查是否有短信等待读取
    ''' </summary>
    ''' <value></value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Ready() As Boolean
        Get
            ' CType throws InvalidCastException when ApplicationHolder is not a
            ' FoxApplicationHolder.
            Dim Holder As FoxApplicationHolder = CType(Me.ApplicationHolder, FoxApplicationHolder)
            ' A stopped holder reports not ready without looking for the form.
            If Holder.IsStoped Then
                Return False
            End If
            Dim f As Form = CType(Holder.Forms("_ScriptControlForm"), Form)
            ' Ready reflects only whether the "_ScriptControlForm" form is present; the device
            ' itself is not queried.
            Return f IsNot Nothing
        End Get
    End Property
    ''' <summary>
    ''' 获取或设置当前端口的波特率。
    ''' </summary>
    ''' <value></value>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    Public Property BaudRate() As Integer
        Get
            ' Maps directly onto the base baud value with no range check.
            Return MyBase.baud
        End Get
        Set(ByVal value As Integer)
            MyBase.baud = value

        End Set
    End Property

    ''' <summary>
    ''' 获取短信盒中待读取的短信数量。
    ''' </summary>
    ''' <value></value>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SimMsgCount() As Integer
        Get
            Return MyBase.sim_getMsgsCount()
        End Get
    End Property
    ''' <summary>
    ''' 获取当前手机可存储的总短信数量。
    ''' </summary>
    ''' <value></value>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SimMsgcapacity() As Integer
        Get
            Return MyBase.sim_getPhoneMsgsCapacity
        End Get
    End Property


End Class
