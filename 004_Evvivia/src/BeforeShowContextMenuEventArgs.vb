''' <summary>
''' Carries a table and the kind of spot that was hit to a handler before a context menu appears.
''' The handler may set Cancel, or hand over a menu through the write-only ContextMenu, which code
''' in the same assembly reads back through Menu. Cancel starts False and the menu starts as
''' Nothing.
''' </summary>
Public Class BeforeShowContextMenuEventArgs
    Private m_Table As Table
    Private m_HitType As HitTypeEnum
    Private m_Cancel As Boolean
    Private m_ContextMenu As RibbonMenu.ContextMenu

    Friend Sub New(ByVal table As Table, ByVal hitType As HitTypeEnum)
        m_Table = table
        m_HitType = hitType
    End Sub

    ''' <summary>
    ''' The menu a handler set, for the grid to show.
    ''' </summary>
    Friend ReadOnly Property Menu As RibbonMenu.ContextMenu
        Get
            Return m_ContextMenu
        End Get
    End Property
#Region "对象公开属性"
    Public ReadOnly Property Table() As Table
        Get
            Return Me.m_Table
        End Get
    End Property

    Public ReadOnly Property HitType() As HitTypeEnum
        Get
            Return Me.m_HitType
        End Get
    End Property

    Public Property Cancel() As Boolean
        Get
            Return Me.m_Cancel
        End Get
        Set(ByVal value As Boolean)
            Me.m_Cancel = value
        End Set
    End Property

    ''' <summary>
    ''' Handlers can only write this. The value comes back out only through the Friend Menu
    ''' property, so it stays Nothing unless a handler sets it.
    ''' </summary>
    Public WriteOnly Property ContextMenu() As RibbonMenu.ContextMenu
        Set(ByVal value As RibbonMenu.ContextMenu)
            Me.m_ContextMenu = value
        End Set
    End Property

#End Region
End Class
