' Stand-in for ComponentOne C1.Win.C1Command (not served by any registry): commands and their links, a
' context menu whose links are found by command name, the dock panel, tool bar and main menu types, and the
' enums of the library.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Enum VisualStyle
        Office2007Blue
        Office2007Silver
        Office2007Black
        Office2010Blue
        Office2010Silver
        Office2010Black
    End Enum

    Public Enum TabTextDirectionEnum
        Horizontal
        VerticalLeft
        VerticalRight
    End Enum

    Public Enum ButtonLayoutEnum
        ImageBeforeText
    End Enum

    Public Class ClickEventArgs
        Inherits EventArgs
    End Class

    Public Class C1Command
        Inherits Component

        Public Property Name As String
        Public Property Text As String
        Public Property TooltipText As String
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property Checked As Boolean
        Public Property CheckAutoToggle As Boolean
        Public Property Image As Image

        Public Event Click As EventHandler

        ' Raises Click, as a click on a link to the command does.
        Public Sub PerformClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class C1CommandControl
        Inherits C1Command
    End Class

    Public Class C1CommandMenu
        Inherits C1Command

        Public ReadOnly Property CommandLinks As New C1CommandLinks
    End Class

    Public Class C1ContextMenu
        Inherits C1CommandMenu

        ' The link whose command has the given name, or Nothing.
        Default Public ReadOnly Property Item(key As String) As Object
            Get
                Return CommandLinks(key)
            End Get
        End Property
    End Class

    Public Class C1CommandLink
        Inherits Component

        Public Property Command As C1Command
        ' Puts a separator before this link.
        Public Property BeginGroup As Boolean
    End Class

    Public Class C1CommandLinks
        Inherits Collection(Of C1CommandLink)

        ' The link whose command has the given name, or Nothing.
        Default Public Overloads ReadOnly Property Item(name As String) As C1CommandLink
            Get
                Return Me.FirstOrDefault(Function(l) l.Command IsNot Nothing AndAlso l.Command.Name = name)
            End Get
        End Property
    End Class

    Public Class C1CommandHolder
        Inherits Component
    End Class

    Public Class C1CommandDock
        Inherits Panel
    End Class

    Public Class C1ToolBar
        Inherits Control
    End Class

    Public Class C1MainMenu
        Inherits Control
    End Class

End Namespace
