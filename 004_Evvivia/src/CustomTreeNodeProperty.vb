' Holds the display settings of one tree node as plain stored values: name, label text, tooltip,
' image files for the normal and selected states, back and fore colours, a string tag and a
' checked flag. Every property only returns or replaces its backing field, so nothing here changes
' a control by itself. WinForm.TreeNode inherits these properties, and its wrapping constructor
' copies the wrapped node's Name and Text into them once.
Option Compare Text
Imports System.ComponentModel

Public Class CustomTreeNodeProperty

    ''' <summary>
    ''' Friend, so only code in this assembly can reach it; no member of this class reads or writes
    ''' it.
    ''' </summary>
    Friend Node As SimpleNode

    Private _Name As String = ""
    ''' <summary>
    ''' 获取或设置节点的名称。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(ByVal value As String)
            Me._Name = value
        End Set
    End Property


    Private _Text As String = ""
    ''' <summary>
    ''' 获取或设置树节点上的标签文本。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property Text() As String
        Get
            Return Me._Text
        End Get
        Set(ByVal value As String)
            Me._Text = value
        End Set
    End Property


    Private _toolTipText As String = ""
    ''' <summary>
    ''' 获取或设置当用户将光标停留在树节点上时所显示的工具提示文本。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property Tooltip() As String
        Get
            Return Me._toolTipText
        End Get
        Set(ByVal value As String)
            Me._toolTipText = value
        End Set
    End Property

    ''' <summary>
    ''' ImageFile and NodeSelectedImageFile have no initializer and no DefaultValue attribute, so
    ''' they read Nothing until set, unlike the string fields above that start as "".
    ''' </summary>
    Private _ImageFile As String
    ''' <summary>
    ''' 获取或设置树节点的图像文件
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ImageFile() As String
        Get
            Return Me._ImageFile
        End Get
        Set(ByVal value As String)
            Me._ImageFile = value
        End Set
    End Property

    Private _SelectedImageFile As String
    ''' <summary>
    ''' 获取或设置节点被选中时的图像文件
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property NodeSelectedImageFile() As String
        Get
            Return Me._SelectedImageFile
        End Get
        Set(ByVal value As String)
            Me._SelectedImageFile = value
        End Set
    End Property

    ''' <summary>
    ''' Backcolor and ForeColor start at Color.Empty, the default of a Color structure, and carry no
    ''' DefaultValue attribute.
    ''' </summary>
    Private _backColor As Color

    ''' <summary>
    ''' 获取或设置节点的背景色
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Backcolor() As Color
        Get
            Return Me._backColor
        End Get
        Set(ByVal value As Color)
            Me._backColor = value
        End Set
    End Property

    Private _foreColor As Color

    ''' <summary>
    ''' 获取或设置节点的前景色
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ForeColor() As Color
        Get
            Return Me._foreColor
        End Get
        Set(ByVal value As Color)
            Me._foreColor = value
        End Set
    End Property

    ''' <summary>
    ''' Tag is a String here, not an Object as on a WinForms TreeNode, so only text can be attached
    ''' to a node through it.
    ''' </summary>
    Private _tag As String = ""

    ''' <summary>
    ''' 获取或设置与节点相关的用户定义数据。
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue("")> _
    Public Property Tag() As String
        Get
            Return Me._tag
        End Get
        Set(ByVal value As String)
            Me._tag = value
        End Set
    End Property

    ''' <summary>
    ''' The field starts False, the same value its DefaultValue attribute names.
    ''' </summary>
    Private _Checked As Boolean = False

    ''' <summary>
    ''' 获取或设置一个值，该值指示节点是否选中
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    Public Property Checked() As Boolean
        Get
            Return Me._Checked
        End Get
        Set(ByVal value As Boolean)
            Me._Checked = value
        End Set
    End Property

End Class
