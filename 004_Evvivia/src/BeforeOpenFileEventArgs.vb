' Carries one open-file request: the column, its table, the row and the file name. It also holds
' Cancel and a write-only AutoUpdate flag that a handler may set. The assembly reads AutoUpdate
' back through the Friend UpdateFile property, which returns the same field.
Option Compare Text

''' <summary>
''' BeforeOpenFile事件参数
''' </summary>
Public Class BeforeOpenFileEventArgs

    Friend Sub New(ByVal col As DataCol, ByVal row As DataRow, ByVal fileName As String)
        ' The table is read from the column, so a Nothing column throws NullReferenceException
        ' here.
        Me.dataTableValue = col.DataTable
        Me.dataRowValue = row
        Me.dataColValue = col
        Me.fileNameValue = fileName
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
    ''' 获取或者设置文件名
    ''' </summary>
    Public Property FileName() As String
        Get
            Return Me.fileNameValue
        End Get
        Set(ByVal value As String)
            ' A handler may redirect the open to another file by replacing the name.
            Me.fileNameValue = value
        End Set
    End Property
    Private fileNameValue As String

    ''' <summary>
    ''' 获取或者设置是否取消打开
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
    ''' 设置是否自动更新打开的文件，默认为false
    ''' </summary>
    Public WriteOnly Property AutoUpdate() As Boolean
        Set(ByVal value As Boolean)
            ' Starts False, matching the documented default.
            Me.autoUpdateValue = value
        End Set
    End Property
    Private autoUpdateValue As Boolean

    Friend ReadOnly Property UpdateFile() As Boolean
        Get
            ' Reads the same field that AutoUpdate writes; the two names are the write side and
            ' the read side of one flag.
            Return Me.autoUpdateValue
        End Get
    End Property

End Class
