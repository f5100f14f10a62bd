' Wraps a System.IO FileSystemEventArgs and exposes only its Name and FullPath. Both read through
' to the wrapped argument on each access, so a Nothing argument fails only when a property is
' first read.
Option Compare Text

''' <summary>
''' 表示文件事件参数
''' </summary>
Public Class FileWatchEventArgs

    Private fileArgs As System.IO.FileSystemEventArgs

    Friend Sub New(ByVal args As System.IO.FileSystemEventArgs)
        Me.fileArgs = args
    End Sub

    ''' <summary>
    ''' 获取文件名字
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            ' Name is relative to the watched folder, while FullPath includes the folder.
            Return Me.fileArgs.Name
        End Get
    End Property

    ''' <summary>
    ''' 获取文件完整路径
    ''' </summary>
    Public ReadOnly Property FullPath() As String
        Get
            Return Me.fileArgs.FullPath
        End Get
    End Property

End Class
