' Exposes a single read-only success flag, which is False until the class itself sets it.
Option Compare Text

''' <summary>
''' 表示连接猫池时间返回参数
''' </summary>
Public Class ConnectModemResultEventArgs


    ''' <summary>
    ''' 获取是否连接成功
    ''' </summary>
    Public ReadOnly Property Succeed() As Boolean
        Get
            Return Me.succeedValue
        End Get
    End Property
    Private succeedValue As Boolean


End Class
