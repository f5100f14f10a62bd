' Wraps a ComponentOne C1CommandLink so a context menu command can be read and changed through
' plain properties. Every member except Delimiter forwards straight to Link.Command. Delimiter
' maps to the link's own BeginGroup, so this class keeps no state of its own. Link is a Friend
' field that must be assigned before any property is touched; until then each accessor throws
' NullReferenceException.
Option Compare Text
Imports System.Drawing
Imports System.ComponentModel

Namespace RibbonMenu
Public Class ContextCommand

    ''' <summary>
    ''' The only source of state. Assigning a different link makes every property reflect that link
    ''' and its command.
    ''' </summary>
    Friend Link As C1.Win.C1Command.C1CommandLink

#Region "子成员"

    Private _menuItem As C1.Win.C1Command.C1Command

    ''' <summary>
    ''' 获取菜单项的名称。
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            ' Read through Link.Command on every call, so a name changed on the command shows up
            ' on the next read.
            Return Link.Command.Name
        End Get
    End Property
#End Region

#Region "查看属性"

    ''' <summary>
    ''' 取得或设置菜单中显示的文本。
    ''' </summary>
    Public Property Text() As String
        Get
            Return Link.Command.Text
        End Get
        Set(ByVal Value As String)
            Link.Command.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置提示。
    ''' </summary>
    Public Property ToolTip() As String
        Get
            Return Link.Command.TooltipText
        End Get
        Set(ByVal Value As String)
            Link.Command.TooltipText = Value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否可单击某个分区。
    ''' </summary>
    Public Property Enabled() As Boolean
        Get
            Return Link.Command.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Link.Command.Enabled = Value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置命令的图标。
    ''' </summary>
    Public Property Image() As Image
        Get
            Return Link.Command.Image
        End Get
        Set(ByVal Value As Image)
            Link.Command.Image = Value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否显示控件。
    ''' </summary>
    Public Property Visible() As Boolean
        Get
            Return Link.Command.Visible
        End Get
        Set(ByVal Value As Boolean)
            Link.Command.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示控件是否被选中。
    ''' </summary>
    Public Property [Checked]() As Boolean
        Get
            Return Link.Command.Checked
        End Get
        Set(ByVal Value As Boolean)
            Link.Command.Checked = Value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示单击控件时是否自动切换选中的值。 
    ''' </summary>
    Public Property CheckAutoToggle() As Boolean
        Get
            Return Link.Command.CheckAutoToggle
        End Get
        Set(ByVal Value As Boolean)
            Link.Command.CheckAutoToggle = Value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否显示命令之前的分隔线。
    ''' </summary>
    Public Property Delimiter() As Boolean
        Get
            ' Stored on the link rather than on Link.Command. True puts a separator line before
            ' this entry.
            Return Link.BeginGroup
        End Get
        Set(ByVal Value As Boolean)
            Link.BeginGroup = Value
        End Set
    End Property

#End Region
End Class
End Namespace
