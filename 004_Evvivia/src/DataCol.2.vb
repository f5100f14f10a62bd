' Defines two things. The first is an internal holder of dock layout settings: an order string and
' a size for each of four dock edges. The second is the argument for a column value event, which
' carries the table, row, column, the old value and a replaceable new value. It also has a
' write-only cancel flag that the assembly reads back through Canceled.
Option Compare Text

Imports System.ComponentModel

''' <summary>
''' The DefaultValue attributes below only tell designers and serializers which value counts as the
''' default; they do not initialize the properties. So LeftDockSize starts at 0 like the other
''' sizes, not at 200.
''' </summary>
Friend Class DockLayoutSettings

    Private table As DataTable

    ''' <summary>
    ''' 获取右停靠顺序
    ''' </summary>
    Public Property RightDockOrder() As String

    ''' <summary>
    ''' 获取下停靠顺序
    ''' </summary>
    Public Property BottomDockOrder() As String

    ''' <summary>
    ''' 获取左停靠顺序
    ''' </summary>
    <DefaultValue("")> Public Property LeftDockOrder() As String

    ''' <summary>
    ''' 获取上停靠顺序
    ''' </summary>
    Public Property TopDockOrder() As String

    ''' <summary>
    ''' 获取或者设是右停靠栏宽度
    ''' </summary>
    <DefaultValue(0)> Public Property RightDockSize() As Integer

    ''' <summary>
    ''' 获取或者设置下停靠栏高度
    ''' </summary>
    <DefaultValue(0)> Public Property BottomDockSize() As Integer

    ''' <summary>
    ''' 获取或者设置上停靠栏高度
    ''' </summary>
    <DefaultValue(0)> Public Property TopDockSize() As Integer


    ''' <summary>
    ''' 获取或者设置左停靠栏的宽度
    ''' </summary>
    <DefaultValue(200)> Public Property LeftDockSize() As Integer

End Class


''' <summary>
''' 表示事件参数
''' </summary>
Public Class DataColEventArgs

    Friend Sub New(ByVal table As DataTable, ByVal row As DataRow, ByVal col As DataCol, ByVal newValue As Object, ByVal oldValue As Object)
        ' All five values are stored as passed. OldValue has no setter, so NewValue is the only
        ' value a handler can change.
        dataTableValue = table : dataRowValue = row : dataColValue = col : newValueObject = newValue : oldValueObject = oldValue
    End Sub

    ''' <summary>
    ''' Lets the assembly read back the write-only Cancel.
    ''' </summary>
    Friend ReadOnly Property Canceled As Boolean
        Get
            Return cancelValue
        End Get
    End Property

    ''' <summary>
    ''' 获取数据表
    ''' </summary>
    Public ReadOnly Property DataTable() As DataTable
        Get
            Return Me.dataTableValue
        End Get
    End Property
    Private dataTableValue As DataTable

    ''' <summary>
    ''' 获取数据行
    ''' </summary>
    Public ReadOnly Property DataRow() As DataRow
        Get
            Return Me.dataRowValue
        End Get
    End Property
    Private dataRowValue As DataRow

    ''' <summary>
    ''' 获取数据列
    ''' </summary>
    Public ReadOnly Property DataCol() As DataCol
        Get
            Return Me.dataColValue
        End Get
    End Property
    Private dataColValue As DataCol

    ''' <summary>
    ''' 获取或者设置值
    ''' </summary>
    Public Property NewValue() As Object
        Get
            Return Me.newValueObject
        End Get
        Set(ByVal value As Object)
            ' A handler replaces NewValue to substitute a different value, while OldValue keeps
            ' the value from construction for comparison.
            Me.newValueObject = value
        End Set
    End Property
    Private newValueObject As Object

    ''' <summary>
    ''' 获取旧值
    ''' </summary>
    Public ReadOnly Property OldValue() As Object
        Get
            Return Me.oldValueObject
        End Get
    End Property
    Private oldValueObject As Object


    ''' <summary>
    ''' 设置事件是否取消
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean

        Set(ByVal value As Boolean)
            Me.cancelValue = value
        End Set

    End Property
    Private cancelValue As Boolean
End Class
