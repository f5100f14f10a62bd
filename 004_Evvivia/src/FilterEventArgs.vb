Option Compare Text

''' <summary>
''' 表示筛选方法的事件数据
''' </summary>
''' <remarks></remarks>
Public Class FilterEventArgs

    Friend Sub New(ByVal table As Table, ByVal filter As String)
        _Table = table
        _Filter = filter
    End Sub

    ''' <summary>Whether a handler set Cancel (the filter is then not set).</summary>
    Friend ReadOnly Property Canceled As Boolean
        Get
            Return _Cancel
        End Get
    End Property

    ''' <summary>
    ''' Only a getter exists, so a handler can read the table but cannot replace it.
    ''' </summary>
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
    ''' Unlike Table, a handler can rewrite the filter text here.
    ''' </summary>
    Private _Filter As String
    ''' <summary>
    ''' 获取或设置筛选内容
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Filter() As String
        Get
            Return Me._Filter
        End Get
        Set(ByVal value As String)
            Me._Filter = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only, so a handler can set the flag but cannot see what an earlier handler set.
    ''' </summary>
    Private _Cancel As Boolean
    ''' <summary>
    ''' 获取或设置取消设置，如果设置为True，则不会执行设置
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            Me._Cancel = value
        End Set
    End Property

End Class
