' Hands a ContextMenu to event handlers. The Friend constructor fixes the reference, and
' ContextMenu exposes it read-only, with no setter.
Option Compare Text

Public Class ContextMenuEventArgs

    Private _contextMenu As RibbonMenu.ContextMenu

    Friend Sub New(ByVal contextMenu As RibbonMenu.ContextMenu)
        _contextMenu = contextMenu
    End Sub

    ''' <summary>
    ''' 取得菜单。
    ''' </summary>
    Public ReadOnly Property ContextMenu() As RibbonMenu.ContextMenu
        Get
            Return _contextMenu
        End Get
    End Property

End Class
