' Event data raised before the main table switches. It carries the old and new table names, a
' handler may set the write-only Cancel, and the raiser reads the result through the Friend
' Cancelled property.
Option Compare Text

''' <summary>
''' 表示主表改变事件的事件数据
''' </summary>
''' <remarks></remarks>
Public Class MaintableChangingEventArgs

    ''' <summary>
    ''' False by default, so the switch goes ahead unless a handler sets Cancel; a later handler can
    ''' set it back to False, and the last write is what Cancelled reports.
    ''' </summary>
    Private _Cancel As Boolean

    Friend Sub New(ByVal oldTable As String, ByVal newTable As String)
        _OldTable = oldTable
        _NewTableName = newTable
    End Sub

    Friend ReadOnly Property Cancelled() As Boolean
        Get
            Return _Cancel
        End Get
    End Property

    Private _OldTable As String
    ''' <summary>
    ''' 获取原主表名
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property OldTableName() As String
        Get
            Return Me._OldTable
        End Get
    End Property

    Private _NewTableName As String
    ''' <summary>
    ''' 获取新主表名
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property NewTableName() As String
        Get
            Return Me._NewTableName
        End Get
    End Property

    ''' <summary>
    ''' 获取或设置是否取消改变，如果设置为True，则取消切换
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            Me._Cancel = value
        End Set
    End Property

End Class
