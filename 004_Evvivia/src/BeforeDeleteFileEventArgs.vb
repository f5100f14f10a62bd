' Carries one file-delete request: the column, its table, the row and the file name, plus two
' choices a handler can make, Cancel and DeleteLocalFile. Setting DeleteLocalFile also raises an
' internal flag. Through HaveSetDeleteMode, the assembly can therefore tell whether a handler
' chose a mode at all, rather than leaving the default False.
Option Compare Text

''' <summary>
''' BeforeDeleteFile事件参数
''' </summary>
Public Class BeforeDeleteFileEventArgs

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
            ' A handler may substitute a different file name for the one given at construction.
            Me.fileNameValue = value
        End Set
    End Property
    Private fileNameValue As String

    ''' <summary>
    ''' 获取或者设置是否取消删除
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
    ''' 获取或者设置是否删除本地文件
    ''' </summary>
    Public Property DeleteLocalFile() As Boolean
        Get
            Return Me.deleteLocalFileValue
        End Get
        Set(ByVal value As Boolean)
            Me.deleteLocalFileValue = value
            ' Any assignment, including False, marks the mode as chosen. Without this flag, an
            ' explicit False could not be told apart from never setting the property.
            Me.deleteModeSet = True
        End Set
    End Property
    Private deleteLocalFileValue As Boolean

    ''' <summary>
    ''' Whether a handler set DeleteLocalFile (the DeleteLocalFile setter marks it).
    ''' </summary>
    Friend ReadOnly Property HaveSetDeleteMode() As Boolean
        Get
            ' Once True, it stays True for this instance; no member clears it.
            Return Me.deleteModeSet
        End Get
    End Property
    Private deleteModeSet As Boolean

End Class
