' Hands a handler the data source name and the current user, both fixed at construction, together
' with the connection string. Only the connection string has a setter, so it is the one value a
' handler can replace.
Option Compare Text

''' <summary>
''' BeforeConnectOuterDataSource事件参数
''' </summary>
Public Class BeforeConnectOuterDataSourceEventArgs

    ''' <summary>
    ''' 获取或者设置连接字符串
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            Return Me.connectionStringValue
        End Get
        Set(ByVal value As String)
            Me.connectionStringValue = value
        End Set
    End Property
    Private connectionStringValue As String

    Friend Sub New(ByVal name As String, ByVal connectionString As String, ByVal user As UserInfo)
        nameValue = name
        ' The string passed in is the starting value. A handler's replacement overwrites this same
        ' field, so the original is not kept anywhere else.
        connectionStringValue = connectionString
        userValue = user
    End Sub

    ''' <summary>
    ''' 获取数据源名称
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return Me.nameValue
        End Get
    End Property
    Private nameValue As String

    ''' <summary>
    ''' 获取当前的用户信息
    ''' </summary>
    Public ReadOnly Property User() As UserInfo
        Get
            Return Me.userValue
        End Get
    End Property
    Private userValue As UserInfo

    Private projectValue As String

End Class
