' Defines the ribbon wrapper classes. RibbonItem forwards each property to the C1 ribbon item held
' in _nativeItem, so that field must be set before any property is used. ConfigBar and Qat derive
' from RibbonItem and add typed native toolbars and item collections. ConfigBar also overrides
' Visible and Enabled to ignore writes. Tab stands apart: it holds a native RibbonTab and a group
' collection.
Option Compare Text
Namespace RibbonMenu
    ''' <summary>
    ''' Ribbon菜单项基类
    ''' </summary>
    Public Class RibbonItem
        ''' <summary>
        ''' Friend, so wrapper code in the same assembly can assign the native item. Every property
        ''' below reads or writes through it without a null check.
        ''' </summary>
        Friend _nativeItem As C1.Win.C1Ribbon.RibbonItem
        ''' <summary>
        ''' 获取菜单项的名称
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                ' Read-only here; the name comes from the native item and cannot be changed
                ' through the wrapper.
                Return _nativeItem.Name
            End Get
        End Property
        '菜单项关联的用户数据
        Public Property UserData() As String
            Get
                ' Passed straight through, so the value is stored on the native item and not in
                ' the wrapper.
                Return _nativeItem.UserData
            End Get
            Set(ByVal value As String)
                _nativeItem.UserData = value
            End Set
        End Property
        ''' <summary>
        ''' 获取或设置菜单项是否可用
        ''' </summary>
        Public Overridable Property Enabled() As Boolean
            Get
                ' Overridable so a subclass can change it; ConfigBar overrides it and drops
                ' writes.
                Return _nativeItem.Enabled
            End Get
            Set(ByVal Value As Boolean)
                _nativeItem.Enabled = Value
            End Set
        End Property
        ''' <summary>
        ''' 获取或设置菜单项的大图标
        ''' </summary>
        Public Property LargeImage() As System.Drawing.Image
            Get
                Return Me._nativeItem.LargeImage
            End Get
            Set(ByVal Value As Image)
                Me._nativeItem.LargeImage = Value
            End Set
        End Property
        ''' <summary>
        ''' 获取或设置菜单项的小图标
        ''' </summary>
        Public Property SmallImage() As System.Drawing.Image
            Get
                Return Me._nativeItem.SmallImage
            End Get
            Set(ByVal Value As Image)
                Me._nativeItem.SmallImage = Value
            End Set
        End Property
        ''' <summary>
        ''' 获取或设置菜单项文字的颜色
        ''' </summary>
        Public Property ForeColor() As System.Drawing.Color
            Get
                Return _nativeItem.ForeColor
            End Get
            Set(ByVal value As Drawing.Color)
                _nativeItem.ForeColor = value
            End Set
        End Property
        ''' <summary>
        ''' 获取或设置图标与文字的位置关系
        ''' </summary>
        Public Property TextImageRelation() As TextImageRelationEnum
            Get
                ' The two enums are converted by numeric value, so a member of one maps to the
                ' member of the other with the same value, and both must keep matching values.
                Return CType(_nativeItem.TextImageRelation, TextImageRelationEnum)
            End Get
            Set(ByVal value As TextImageRelationEnum)
                _nativeItem.TextImageRelation = CType(value, C1.Win.C1Ribbon.TextImageRelationEnum)
            End Set
        End Property
        ''' <summary>
        ''' 获取或设置菜单项的提示文本
        ''' </summary>
        Public Property ToolTip() As String
            Get
                Return Me._nativeItem.ToolTip
            End Get
            Set(ByVal value As String)
                Me._nativeItem.ToolTip = value
            End Set
        End Property
        ''' <summary>
        ''' 获取或设置菜单项是否可见
        ''' </summary>
        Public Overridable Property Visible() As Boolean
            Get
                ' Overridable for the same reason as Enabled: ConfigBar replaces the setter with
                ' one that does nothing.
                Return _nativeItem.Visible
            End Get
            Set(ByVal value As Boolean)
                Me._nativeItem.Visible = value
            End Set
        End Property
        ''' <summary>
        ''' 获取或设置菜单项为小时，菜单项的文本是否隐藏
        ''' </summary>
        Public Property AutoHideText() As Boolean
            Get
                Return Me._nativeItem.AutoHideText
            End Get
            Set(ByVal value As Boolean)
                Me._nativeItem.AutoHideText = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' 配置工具条
    ''' </summary>
    Public Class ConfigBar
        Inherits RibbonItem
        Private bar As C1.Win.C1Ribbon.RibbonConfigToolBar
        Private ItemCollection As RibbonItemCollection
        ''' <summary>
        ''' 获取所有菜单项
        ''' </summary>
        Public ReadOnly Property Items() As RibbonItemCollection
            Get
                Return Me.ItemCollection
            End Get
        End Property
        ''' <summary>
        ''' 配置工具条不能设置可见性
        ''' </summary>
        Public Overrides Property Visible() As Boolean
            Get
                ' Reads go through to the native item, while the empty setter below discards every
                ' assignment, so setting Visible on a ConfigBar leaves it unchanged.
                Return MyBase.Visible
            End Get
            Set(ByVal value As Boolean)

            End Set
        End Property
        ''' <summary>
        ''' 配置工具条不能设置可用性
        ''' </summary>
        Public Overrides Property Enabled() As Boolean
            Get
                ' Same pattern as Visible: the state is read from the native item, and assignments
                ' are silently ignored.
                Return MyBase.Enabled
            End Get
            Set(ByVal value As Boolean)

            End Set
        End Property
    End Class

    ''' <summary>
    ''' 菜单选项卡
    ''' </summary>
    Public Class Tab
        ''' <summary>
        ''' Tab does not inherit RibbonItem; its native C1 tab is kept in this Friend field instead
        ''' of _nativeItem.
        ''' </summary>
        Friend RibbonTab As C1.Win.C1Ribbon.RibbonTab
        Private GroupCollection As RibbonGroupCollection
    End Class

    ''' <summary>
    ''' 快速访问工具条
    ''' </summary>
    Public Class Qat
        Inherits RibbonItem
        ''' <summary>
        ''' Typed reference to the native quick access toolbar, kept beside the RibbonItem's
        ''' _nativeItem.
        ''' </summary>
        Private qatBar As C1.Win.C1Ribbon.RibbonQat
        Private ItemCollection As RibbonItemCollection
    End Class

End Namespace
