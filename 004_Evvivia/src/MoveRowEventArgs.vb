' Event data for moving a row within a table: the table, the row's old and new index, and a cancel
' flag. Handlers can only write the flag; the raiser reads it through the Friend Canceled
' property. The indexes are stored exactly as passed, and nothing here checks them against the
' table's rows.
Option Compare Text

''' <summary>
''' 表示行移动事件的事件数据
''' </summary>
''' <remarks></remarks>
Public Class MoveRowEventArgs

    ''' <summary>
    ''' Table and both indexes are fixed here, and no public member can change them afterwards.
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal oldIndex As Integer, ByVal newIndex As Integer)
        _Table = table : _OldIndex = oldIndex : _NewIndex = newIndex
    End Sub

    Friend ReadOnly Property Canceled As Boolean
        Get
            Return _Cancel
        End Get
    End Property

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

    Private _OldIndex As Integer
    ''' <summary>
    ''' 获取行原来的序号
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property OldIndex() As Integer
        Get
            Return Me._OldIndex
        End Get
    End Property

    Private _NewIndex As Integer
    ''' <summary>
    ''' 获取行新的序号
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property NewIndex() As Integer
        Get
            Return Me._NewIndex
        End Get
    End Property

    ''' <summary>
    ''' Defaults to False, so the move proceeds unless a handler sets Cancel; because Cancel is
    ''' write-only, a handler cannot see what an earlier handler chose.
    ''' </summary>
    Private _Cancel As Boolean
    ''' <summary>
    ''' 获取或设置是否取消移动
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            Me._Cancel = value
        End Set
    End Property

End Class
