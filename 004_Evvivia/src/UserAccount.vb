' Holds an internal user account record. Each property reads and writes one field, and the Friend
' underscore fields let the assembly reach those values directly. That includes Tag, whose
' property has no getter.
Option Compare Text

Friend Class UserAccount

    Friend _Group As String
    Friend _PassWord As String
    Friend _Role As String
    Friend _Tag As String
    ''' <summary>
    ''' Type has no Friend field, so code outside this class reaches it only through the property.
    ''' </summary>
    Private typeValue As UserTypeEnum

    ''' <summary>
    ''' 获取或者设置组
    ''' </summary>
    Public Property Group() As String
        Get
            Return Me._Group
        End Get
        Set(ByVal value As String)
            Me._Group = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置密码
    ''' </summary>
    Public Property PassWord() As String
        Get
            Return Me._PassWord
        End Get
        Set(ByVal value As String)
            Me._PassWord = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置用户类型
    ''' </summary>
    Public Property Type() As UserTypeEnum
        Get
            Return Me.typeValue
        End Get
        Set(ByVal value As UserTypeEnum)
            Me.typeValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置关联的角色
    ''' </summary>
    Public Property Role() As String
        Get
            Return Me._Role
        End Get
        Set(ByVal value As String)
            Me._Role = value
        End Set
    End Property


    Public WriteOnly Property Tag() As String
        Set(ByVal value As String)
            ' The value can be read back only through the Friend _Tag field.
            Me._Tag = value
        End Set
    End Property

End Class
