' Carries one attach-file request to event handlers. The constructor splits the full source path
' into a folder and a file name and keeps the target subfolder. Handlers may change SubFolder and
' FileName, and may write Cancel but not read it; the Friend Cancelled property reads the flag
' back inside the assembly.
Option Compare Text

''' <summary>
''' BeforeAttachFils事件参数
''' </summary>
Public Class BeforeAttachFileEvents

    Friend Sub New(ByVal col As DataCol, ByVal row As DataRow, ByVal subFolder As String, ByVal file As String)
        ' The table comes from the column, so a Nothing column throws NullReferenceException here.
        Me.dataTableValue = col.DataTable
        Me.dataRowValue = row
        Me.dataColValue = col
        Me.subFolderValue = subFolder
        ' GetDirectoryName and GetFileName split the path. For example, C:\docs\a.txt gives
        ' SourceFolder C:\docs and FileName a.txt, while a bare a.txt gives an empty SourceFolder.
        Me.sourceFolderValue = IO.Path.GetDirectoryName(file)
        Me.fileNameValue = IO.Path.GetFileName(file)
    End Sub

    ''' <summary>
    ''' This is the read side of the write-only Cancel. It stays False unless a handler wrote True.
    ''' </summary>
    Friend ReadOnly Property Cancelled() As Boolean
        Get
            Return Me.cancelValue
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
    ''' 获取或者设置目标子文件夹
    ''' </summary>
    Public Property SubFolder() As String
        Get
            Return Me.subFolderValue
        End Get
        Set(ByVal value As String)
            Me.subFolderValue = value
        End Set
    End Property
    Private subFolderValue As String


    ''' <summary>
    ''' 获取源文件夹
    ''' </summary>
    Public ReadOnly Property SourceFolder() As String
        Get
            Return Me.sourceFolderValue
        End Get
    End Property
    Private sourceFolderValue As String


    ''' <summary>
    ''' 获取或者设置目标文件名
    ''' </summary>
    Public Property FileName() As String
        Get
            Return Me.fileNameValue
        End Get
        Set(ByVal value As String)
            ' Only the target name changes; SourceFolder keeps the folder the file came from.
            Me.fileNameValue = value
        End Set
    End Property
    Private fileNameValue As String


    ''' <summary>
    ''' 设置是否取消附件
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean

        Set(ByVal value As Boolean)
            Me.cancelValue = value
        End Set

    End Property
    Private cancelValue As Boolean


End Class
