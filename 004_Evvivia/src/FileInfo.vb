' Wraps a System.IO.FileInfo for one path. Instances come only from FromFile, and every property
' passes through to the wrapped object. Setters change the file on disk at once.
Option Compare Text

''' <summary>
'''文件信息
''' </summary>
''' <remarks></remarks>
Public Class FileInfo
    Private info As System.IO.FileInfo
    ''' <summary>
    ''' Private, so FromFile is the only way to get an instance.
    ''' </summary>
    Private Sub New(ByVal s As String)
        Me.info = New System.IO.FileInfo(s)
    End Sub

    ''' <summary>
    ''' 获取指定文件的信息
    ''' </summary>
    Public Shared Function FromFile(ByVal fileName As String) As FileInfo
        ' The file need not exist. System.IO.FileInfo throws for a null, empty or invalid path.
        Return New FileInfo(fileName)
    End Function
    ''' <summary>
    '''获取或设置文件的创建时间。
    ''' </summary>
    ''' <value></value>
    ''' <returns>DateTime</returns>
    ''' <remarks></remarks>
    Public Property CreationTime() As System.DateTime
        Get
            ' System.IO.FileInfo caches file data at first access, and this wrapper never calls
            ' Refresh, so later changes by others stay unseen.
            Return info.CreationTime
        End Get
        Set(ByVal value As System.DateTime)
            ' Writes the timestamp to the file immediately and throws if the file is missing.
            info.CreationTime = value
        End Set
    End Property
    ''' <summary>
    '''获取或设置最后一次访问当前文件的时间。
    ''' </summary>
    ''' <value></value>
    ''' <returns>DateTime</returns>
    ''' <remarks></remarks>
    Public Property LastAccessTime() As System.DateTime
        Get
            Return info.LastAccessTime
        End Get
        Set(ByVal value As System.DateTime)
            info.LastAccessTime = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置上次写入当前文件的时间。
    ''' </summary>
    ''' <value></value>
    ''' <returns>DateTime</returns>
    ''' <remarks></remarks>
    Public Property LastWriteTime() As System.DateTime
        Get
            Return info.LastWriteTime
        End Get
        Set(ByVal value As System.DateTime)
            info.LastWriteTime = value
        End Set
    End Property
    ''' <summary>
    '''获取文件的大小（以字节为单位）。
    ''' </summary>
    ''' <value></value>
    ''' <returns>Long</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Length() As Long
        Get
            ' Throws FileNotFoundException when the file does not exist.
            Return info.Length
        End Get
    End Property

    ''' <summary>
    '''获取文件的名称。
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Name() As String
        Get
            ' The name with its extension and without the directory.
            Return info.Name
        End Get
    End Property

    ''' <summary>
    ''' 获取表示文件扩展名部分的字符串。
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Extension() As String
        Get
            ' Includes the leading dot, for example ".txt", and is "" when the name has none.
            Return info.Extension
        End Get
    End Property
    ''' <summary>
    ''' 获取或设置文件是否为只读的值。
    ''' </summary>
    ''' <value></value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Property [ReadOnly]() As Boolean
        Get
            Return info.IsReadOnly
        End Get
        Set(ByVal value As Boolean)
            info.IsReadOnly = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置文件是否为隐藏的值。
    ''' </summary>
    ''' <value></value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Property Hidden() As Boolean
        Get
            ' Masks out the Hidden bit, so other attributes do not affect the result.
            Return (Me.info.Attributes And IO.FileAttributes.Hidden) = IO.FileAttributes.Hidden
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' OR adds Hidden and keeps the other bits.
                Me.info.Attributes = Me.info.Attributes Or IO.FileAttributes.Hidden
            Else
                ' AND NOT removes only Hidden; for example, Archive plus Hidden becomes Archive.
                Me.info.Attributes = Me.info.Attributes And (Not IO.FileAttributes.Hidden)
            End If
        End Set
    End Property
    ''' <summary>
    ''' 获取表示文件目录路径的字符串。
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Path() As String
        Get
            ' The full path of the containing directory, without a trailing file name.
            Return Me.info.DirectoryName
        End Get
    End Property
End Class
