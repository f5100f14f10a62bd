' Wraps a C1 context menu, exposing its name and its items looked up by key.
Namespace RibbonMenu
Public Class ContextMenu
    Private m_Menu As C1.Win.C1Command.C1ContextMenu
    Private m_Items As ContextCommandCollection

    Friend Sub New(ByVal menu As C1.Win.C1Command.C1ContextMenu)
        m_Menu = menu
    End Sub
#Region "创建菜单属性"
    Public ReadOnly Property Name() As String
        Get
            Return Me.m_Menu.Name
        End Get
    End Property
    ''' <summary>
    ''' Passes the key straight to the wrapped menu's Item lookup and returns whatever it gives,
    ''' typed as Object.
    ''' </summary>
    Public ReadOnly Default Property Item(ByVal key As String) As Object
        Get
            Return m_Menu.Item(key)
        End Get
    End Property
    ''' <summary>
    ''' The constructor never assigns m_Items, so this returns Nothing.
    ''' </summary>
    Public ReadOnly Property Items() As ContextCommandCollection
        Get
            Return Me.m_Items
        End Get
    End Property
#End Region

End Class
End Namespace
