' Holds two flags that a BeforeCloseProject handler can set: Cancel, which can be read and
' written, and SkipSave, which can only be written. Both start False.
Option Compare Text

''' <summary>
''' 表示BeforeCloseProject事件参数
''' </summary>
Public Class BeforeCloseProjectEventArgs

    ''' <summary>
    ''' 获取或者设置是否取消关闭
    ''' </summary>
    Public Property Cancel() As Boolean
        Get
            Return Me.cancelValue
        End Get
        Set(ByVal value As Boolean)
            Me.cancelValue = value
        End Set
    End Property
    Private cancelValue As Boolean

    ''' <summary>
    ''' 设置是否跳过保存
    ''' </summary>
    Public WriteOnly Property SkipSave() As Boolean
        Set(ByVal value As Boolean)
            ' SkipSave has no getter, so its value is held only in this private field.
            Me.skipSaveValue = value
        End Set
    End Property
    Private skipSaveValue As Boolean

End Class
