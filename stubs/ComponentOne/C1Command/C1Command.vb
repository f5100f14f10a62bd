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

    Public Delegate Sub ClickEventHandler(sender As Object, e As ClickEventArgs)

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

        Public Event Click As ClickEventHandler

        ' Runs the command as a click on one of its links does.
        Public Sub PerformClick()
            If Enabled Then RaiseEvent Click(Me, New ClickEventArgs())
        End Sub
    End Class

    ' A command that shows a control (a box, a list) in the tool bar in place of a button.
    Public Class C1CommandControl
        Inherits C1Command

        Public Property Control As Control
    End Class

    Public Class C1CommandMenu
        Inherits C1Command

        Public ReadOnly Property CommandLinks As New C1CommandLinks

        Public Event Popup As EventHandler
        Public Event Closed As EventHandler

        ' Raised by the menu that shows the links as it opens and closes.
        Public Sub PerformPopup()
            RaiseEvent Popup(Me, EventArgs.Empty)
        End Sub

        Public Sub PerformClosed()
            RaiseEvent Closed(Me, EventArgs.Empty)
        End Sub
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

    ' The tool bar: a button for each link (the hosted control of a C1CommandControl), shown as a ToolStrip.
    Public Class C1ToolBar
        Inherits ToolStrip

        Public Sub New()
            MyBase.New(New ToolStripItem() {})
        End Sub

        Public ReadOnly Property CommandLinks As New C1CommandLinks

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            Items.Clear()
            For Each l As C1CommandLink In CommandLinks
                If l.BeginGroup Then Items.Add(New ToolStripSeparator())
                Dim host As C1CommandControl = TryCast(l.Command, C1CommandControl)
                Items.Add(If(host Is Nothing, LinkItem(l.Command, False), New ToolStripControlHost(host.Control) With {.Name = host.Name}))
            Next
        End Sub

        ' A button (or a menu item) that runs the command; a C1CommandMenu drops down its own links
        ' (and raises Click too).
        Friend Shared Function LinkItem(command As C1Command, inMenu As Boolean) As ToolStripItem
            Dim item As ToolStripItem
            Dim menu As C1CommandMenu = TryCast(command, C1CommandMenu)
            If menu IsNot Nothing Then
                Dim drop As ToolStripDropDownItem = If(inMenu, CType(New ToolStripMenuItem(menu.Text), ToolStripDropDownItem), New ToolStripDropDownButton(menu.Text))
                For Each l As C1CommandLink In menu.CommandLinks
                    If l.BeginGroup Then drop.DropDownItems.Add(New ToolStripSeparator())
                    drop.DropDownItems.Add(LinkItem(l.Command, True))
                Next
                item = drop
            Else
                item = If(inMenu, CType(New ToolStripMenuItem(command.Text), ToolStripItem), New ToolStripButton(command.Text))
            End If
            AddHandler item.Click, Sub() command.PerformClick()
            item.Name = command.Name
            item.Enabled = command.Enabled
            item.ToolTipText = command.TooltipText
            Return item
        End Function
    End Class

    ' The main menu: a menu for each link, shown as a MenuStrip.
    Public Class C1MainMenu
        Inherits MenuStrip

        Public ReadOnly Property CommandLinks As New C1CommandLinks

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            Items.Clear()
            For Each l As C1CommandLink In CommandLinks
                Items.Add(C1ToolBar.LinkItem(l.Command, True))
            Next
        End Sub
    End Class

End Namespace
