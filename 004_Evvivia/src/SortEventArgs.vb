' Event data raised before a sort is set on a table. A handler may rewrite Sort or set Cancel to
' True, and both can be read back once the handlers have run.
Option Compare Text

''' <summary>
''' 表示排序事件的事件数据
''' </summary>
''' <remarks></remarks>
Public Class SortEventArgs

    Friend Sub New(ByVal table As Table, ByVal sort As String)
        _Table = table
        _Sort = sort
    End Sub

    Private _Table As Table
    ''' <summary>
    ''' 获取触发事件的表
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property Table() As Table
        Get
            Return Me._Table
        End Get
    End Property


    ''' <summary>
    ''' Starts as the sort text passed to the event and can be replaced by any handler; the last
    ''' write is what remains.
    ''' </summary>
    Private _Sort As String
    ''' <summary>
    ''' 获取或设置排序内容
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Sort() As String
        Get
            Return Me._Sort
        End Get
        Set(ByVal value As String)
            Me._Sort = value
        End Set
    End Property

    ''' <summary>
    ''' Readable and writable, so a later handler can see, and undo, an earlier handler's cancel.
    ''' </summary>
    Private _Cancel As Boolean
    ''' <summary>
    ''' 获取或设置取消设置，如果设置为True，则不会执行设置
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Cancel() As Boolean
        Get
            Return Me._Cancel
        End Get
        Set(ByVal value As Boolean)
            Me._Cancel = value

        End Set
    End Property

End Class
