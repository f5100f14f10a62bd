' Extends ContextCommand with child entries. Items exposes the ContextCommandCollection, and the
' default Item property looks an entry up in it by a String key, returning it typed as Object.
Option Compare Text
Imports System.Drawing
Imports System.ComponentModel

Namespace RibbonMenu

''' <summary>
''' 表示上下文菜单中的菜单项。
''' </summary>
Public Class ContextCommandMenu
    Inherits ContextCommand

    Private _commands As ContextCommandCollection
#Region "子成员"

    Private _menuItem As C1.Win.C1Command.C1CommandMenu

    ''' <summary>
    ''' 获得指定索引处的菜单项。
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As String) As Object
        Get
            Return _commands(index)
        End Get
    End Property

    ''' <summary>
    ''' 获取一个值，该值指示子菜单项的集合。
    ''' </summary>
    Public ReadOnly Property Items() As ContextCommandCollection
        Get
            Return _commands
        End Get
    End Property
#End Region

End Class
End Namespace
