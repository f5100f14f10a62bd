' Wraps one ContextCommandMenu for event handlers. Only code in this assembly can build it,
' through the Friend constructor, and CommandMenu returns that same reference.
Option Compare Text

Public Class ContextCommandMenuEventArgs

    Private _contextCommandMenu As RibbonMenu.ContextCommandMenu

    Friend Sub New(ByVal commandMenu As RibbonMenu.ContextCommandMenu)
        _contextCommandMenu = commandMenu
    End Sub

    ''' <summary>
    ''' 取得菜单。
    ''' </summary>
    Public ReadOnly Property CommandMenu() As RibbonMenu.ContextCommandMenu
        Get
            Return _contextCommandMenu
        End Get
    End Property

End Class
