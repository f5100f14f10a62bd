' Holds one cancel flag that starts False. Handlers can only write it, and the assembly reads it
' back through Cancelled.
Option Compare Text

''' <summary>
''' 表示取消事件参数
''' </summary>
Public Class CancelEventArgs

    Public WriteOnly Property Cancel() As Boolean

        Set(ByVal value As Boolean)
            Me.cancelValue = value
        End Set

    End Property
    Private cancelValue As Boolean

    Friend ReadOnly Property Cancelled() As Boolean
        Get
            Return cancelValue
        End Get
    End Property


End Class
