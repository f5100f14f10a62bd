' Holds a named group with a caption and an expression, plus an internal Pattern string and a
' write-only Vertical flag. Each property stores and returns its value as given, without checks.
Option Compare Text

Public Class ExpressionGroup

    ''' <summary>
    ''' 获取或者设置分组名称
    ''' </summary>
    Public Property Name() As String
        Get
            Return Me.nameValue
        End Get
        Set(ByVal value As String)
            Me.nameValue = value
        End Set
    End Property
    Private nameValue As String

    ''' <summary>
    ''' 获取或者设置分组标题
    ''' </summary>
    Public Property Caption() As String
        Get
            Return Me.captionValue
        End Get
        Set(ByVal value As String)
            Me.captionValue = value
        End Set
    End Property
    Private captionValue As String

    ''' <summary>
    ''' 获取或者设置表达式
    ''' </summary>
    Public Property Expression() As String
        Get
            Return Me.expressionValue
        End Get
        Set(ByVal value As String)
            Me.expressionValue = value
        End Set
    End Property
    Private expressionValue As String

    Friend Property Pattern As String
        Get
            Return Me.patternValue
        End Get
        Set(ByVal value As String)
            Me.patternValue = value
        End Set
    End Property
    ''' <summary>
    ''' Pattern is Friend, so only code in this assembly can read or set it.
    ''' </summary>
    Private patternValue As String

    Friend WriteOnly Property Vertical As Boolean
        Set(ByVal value As Boolean)
            Me.verticalValue = value
        End Set
    End Property
    ''' <summary>
    ''' Vertical has no getter, so its value is held only in this private field.
    ''' </summary>
    Private verticalValue As Boolean

End Class
