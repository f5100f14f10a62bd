' Carries one add-file request to event handlers. The constructor records the column, the column's
' table, the row, the path and whether that path is a folder. Path and Cancel are the only members
' with setters, so they are the two values a handler can hand back; Cancel starts False.
Option Compare Text

''' <summary>
''' BeforeAddFils事件参数
''' </summary>
Public Class BeforeAddFileEventArgs

    Friend Sub New(ByVal col As DataCol, ByVal row As DataRow, ByVal path As String, ByVal isDir As Boolean)
        ' The table is read from the column rather than passed in, so a Nothing column throws
        ' NullReferenceException here.
        Me.dataTableValue = col.DataTable
        Me.dataRowValue = row
        Me.dataColValue = col
        Me.pathStr = path
        Me.isDirValue = isDir
    End Sub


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
    ''' 获取或者设置路径
    ''' </summary>
    Public Property Path() As String
        Get
            Return Me.pathStr
        End Get
        Set(ByVal value As String)
            ' No check is made; any string, including Nothing, is stored as given.
            Me.pathStr = value
        End Set
    End Property
    Private pathStr As String

    ''' <summary>
    ''' 获取路径是否是文件夹
    ''' </summary>
    Public ReadOnly Property IsDir() As Boolean
        Get
            Return Me.isDirValue
        End Get
    End Property
    Private isDirValue As Boolean


    ''' <summary>
    ''' 获取或者设置是否取消添加
    ''' </summary>
    Public Property Cancel() As Boolean
        Get
            Return Me.cancelBool
        End Get
        Set(ByVal value As Boolean)
            Me.cancelBool = value
        End Set
    End Property
    ''' <summary>
    ''' Holds False, the Boolean default, until a handler sets it.
    ''' </summary>
    Private cancelBool As Boolean

End Class
