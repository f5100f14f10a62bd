' Adds the project file name, fixed at construction, to the cancel flag inherited from
' CancelEventArgs.
Option Compare Text

''' <summary>
''' 表示BeforeOpenProject事件参数
''' </summary>
Public Class BeforeOpenProjectEventArgs
    Inherits CancelEventArgs

    ''' <summary>
    ''' 获取打开的工程文件名称
    ''' </summary>
    Public ReadOnly Property [File]() As String
        Get
            Return Me.fileValue
        End Get
    End Property
    Private fileValue As String

    Friend Sub New(ByVal file As String)
        fileValue = file
    End Sub


End Class
