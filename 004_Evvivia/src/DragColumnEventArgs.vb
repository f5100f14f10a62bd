' Describes a column drag within a table. The table and the from and to indexes are read-only,
' while a handler can change Position and write Cancel. With no constructor declared, a new
' instance has Nothing for Table and 0 for each index.
Option Compare Text

''' <summary>
''' BeginDragCol和EndDragCol事件参数
''' </summary>
Public Class DragColumnEventArgs

    ''' <summary>
    ''' 获取拖动列的所在表
    ''' </summary>
    Public ReadOnly Property Table() As Table
        Get
            Return Me.tableValue
        End Get
    End Property
    Private tableValue As Table

    ''' <summary>
    ''' 获取拖动前列的索引
    ''' </summary>
    Public ReadOnly Property FromColumn() As Integer
        Get
            Return Me.fromColumnIndex
        End Get
    End Property
    Private fromColumnIndex As Integer

    ''' <summary>
    ''' 获取拖动后列的索引
    ''' </summary>
    Public ReadOnly Property ToColumn() As Integer
        Get
            Return Me.toColumnIndex
        End Get
    End Property
    Private toColumnIndex As Integer

    ''' <summary>
    ''' 获取或者设置列所在的新位置
    ''' </summary>
    Public Property Position() As Integer
        Get
            Return Me.positionValue
        End Get
        Set(ByVal value As Integer)
            ' Unlike ToColumn, Position can be written, so a handler can choose a different final
            ' position for the column.
            Me.positionValue = value
        End Set
    End Property
    Private positionValue As Integer

    ''' <summary>
    ''' 设置是否取消拖动，默认false
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean

        Set(ByVal value As Boolean)
            Me.cancelValue = value
        End Set
    End Property
    ''' <summary>
    ''' Starts False, matching the documented default.
    ''' </summary>
    Private cancelValue As Boolean


End Class
