''' <summary>
''' Unlike most event args here, Cancel can be both read and set.
''' </summary>
Public Class BeforeShowContextMenuEventArgs
    Private m_Table As Table
    Private m_HitType As HitTypeEnum
    Private m_Cancel As Boolean
    Private m_ContextMenu As RibbonMenu.ContextMenu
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
    ''' Write-only: a handler can supply a menu but cannot read the one currently set.
    ''' </summary>
    Public WriteOnly Property ContextMenu() As RibbonMenu.ContextMenu
        Set(ByVal value As RibbonMenu.ContextMenu)
            Me.m_ContextMenu = value
        End Set
    End Property

#End Region
End Class
