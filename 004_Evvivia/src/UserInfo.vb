' Describes a user built from one row of a user view. Each non-null column is copied into
' ExtendedValues under its column name, and the Group, Roles, Type, Default and Tag columns also
' fill the matching properties. Name, Group, Type, Roles and Default can be set only inside the
' assembly, while any caller can change Tag.
Option Compare Text

''' <summary>
''' 标示用户信息
''' </summary>
Public Class UserInfo

    ''' <summary>
    ''' 获取用户名称
    ''' </summary>
    Public Property Name As String
        Get
            Return Me.nameValue
        End Get
        Friend Set(ByVal value As String)
            Me.nameValue = value
        End Set
    End Property
    Private nameValue As String

    ''' <summary>
    ''' 获取用户组
    ''' </summary>
    Public Property Group As String
        Get
            Return Me.groupValue
        End Get
        Friend Set(ByVal value As String)
            Me.groupValue = value
        End Set
    End Property
    Private groupValue As String

    ''' <summary>
    ''' 获取用户类型
    ''' </summary>
    Public Property Type As UserTypeEnum
        Get
            Return Me.typeValue
        End Get
        Friend Set(ByVal value As UserTypeEnum)
            Me.typeValue = value
        End Set
    End Property
    Private typeValue As UserTypeEnum

    Private isDefault As Boolean

    ''' <summary>
    ''' 获取或者设置附加数据
    ''' </summary>
    Public Property Tag As String
        Get
            Return Me.tagValue
        End Get
        Set(ByVal value As String)
            Me.tagValue = value
        End Set
    End Property
    Private tagValue As String

    ''' <summary>
    ''' 获取用户所拥有的角色
    ''' </summary>
    Public Property Roles As String
        Get
            Return Me.rolesValue
        End Get
        Friend Set(ByVal value As String)
            Me.rolesValue = value
        End Set
    End Property
    Private rolesValue As String

    ''' <summary>
    ''' 获取是否是默认用户
    ''' </summary>
    Public Property [Default] As Boolean
        Get
            Return Me.isDefault
        End Get
        Friend Set(ByVal value As Boolean)
            Me.isDefault = value
        End Set
    End Property

    ''' <summary>
    ''' 获取用户扩展属性集合
    ''' </summary>
    Public ReadOnly Property ExtendedValues As Dictionary(Of String, Object)
        Get
            ' Returns the live dictionary rather than a copy, so changes made through it are seen
            ' by every holder of this UserInfo.
            Return Me.extendedValuesDict
        End Get
    End Property
    Private extendedValuesDict As Dictionary(Of String, Object)

    ' Takes a row of the user view: every non-null column goes to ExtendedValues, and the
    ' columns named like the properties fill them.
    Friend Sub New(ByVal row As DataRowView)
        ' The dictionary is created before the Nothing check, so ExtendedValues is empty rather
        ' than Nothing when no row is given. Its keys use the default comparer, so they are
        ' case-sensitive even under Option Compare Text.
        extendedValuesDict = New Dictionary(Of String, Object)
        If row Is Nothing Then Return
        For Each c As System.Data.DataColumn In row.Row.Table.Columns
            ' DBNull columns are skipped, so a missing key can mean either that the column is
            ' absent or that it held DBNull.
            If Not IsDBNull(row(c.ColumnName)) Then extendedValuesDict(c.ColumnName) = row(c.ColumnName)
        Next
        Dim v As Object = Nothing
        ' Username is read straight from the row, so the view must have that column or the indexer
        ' throws. A DBNull value becomes an empty string through ToString.
        nameValue = row("Username").ToString()
        ' TryGetValue leaves a field at its default when the column is missing or null. The
        ' assignment from Object converts late-bound: an Integer Type becomes UserTypeEnum, and a
        ' text Default of "True" becomes Boolean.
        If extendedValuesDict.TryGetValue("Group", v) Then groupValue = v
        If extendedValuesDict.TryGetValue("Roles", v) Then rolesValue = v
        ' A Type value that cannot convert to UserTypeEnum, such as non-numeric text, throws
        ' InvalidCastException here.
        If extendedValuesDict.TryGetValue("Type", v) Then typeValue = v
        If extendedValuesDict.TryGetValue("Default", v) Then isDefault = v
        If extendedValuesDict.TryGetValue("Tag", v) Then tagValue = v
    End Sub


End Class
