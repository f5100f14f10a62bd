' Stand-in for ComponentOne C1.Win.C1Command (not served by any registry): commands and their links; a
' command menu shows its links' commands as ToolStripMenuItems (sub-menus, separators for BeginGroup) and a
' click runs the command (CheckAutoToggle, Click); C1ContextMenu shows them in a ContextMenuStrip. Also
' the dock panel, the tool bar and main menu types, and the enums of the library.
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

        Public Sub New(callerLink As C1CommandLink)
            Me.CallerLink = callerLink
        End Sub

        ' The link through which the command was clicked.
        Public ReadOnly Property CallerLink As C1CommandLink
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

        ' Runs the command: flips Checked when CheckAutoToggle is on, then raises Click.
        Public Sub Invoke(e As ClickEventArgs)
            If Not Enabled Then Return
            If CheckAutoToggle Then Checked = Not Checked
            RaiseEvent Click(Me, e)
        End Sub

        ' The menu item that shows this command for the given link.
        Friend Overridable Function CreateMenuItem(link As C1CommandLink) As ToolStripMenuItem
            Dim item As New ToolStripMenuItem(If(Text, Name), Image) With {
                .Enabled = Enabled, .Checked = Checked, .ToolTipText = TooltipText, .Tag = link}
            AddHandler item.Click, Sub() Invoke(New ClickEventArgs(link))
            Return item
        End Function
    End Class

    Public Class C1CommandControl
        Inherits C1Command
    End Class

    Public Class C1CommandMenu
        Inherits C1Command

        Public ReadOnly Property CommandLinks As New C1CommandLinks

        ' Replaces items with one menu item per visible linked command, in link order.
        Friend Sub FillItems(items As ToolStripItemCollection)
            For Each old In items.Cast(Of ToolStripItem).ToList()
                old.Dispose()
            Next
            items.Clear()
            For Each link In CommandLinks
                If link.Command Is Nothing OrElse Not link.Command.Visible Then Continue For
                If link.BeginGroup AndAlso items.Count > 0 Then items.Add(New ToolStripSeparator())
                items.Add(link.Command.CreateMenuItem(link))
            Next
        End Sub

        Friend Overrides Function CreateMenuItem(link As C1CommandLink) As ToolStripMenuItem
            Dim item = MyBase.CreateMenuItem(link)
            FillItems(item.DropDownItems)
            Return item
        End Function
    End Class

    Public Class C1ContextMenu
        Inherits C1CommandMenu

        Private ReadOnly _strip As New ContextMenuStrip()

        Public Sub New()
            ' The items are built each time the menu opens, so they show the commands' current state.
            AddHandler _strip.Opening, Sub(s, e)
                                           FillItems(_strip.Items)
                                           e.Cancel = _strip.Items.Count = 0
                                       End Sub
        End Sub

        ' The link whose command has the given name, or Nothing.
        Default Public ReadOnly Property Item(key As String) As Object
            Get
                Return CommandLinks(key)
            End Get
        End Property

        Public Sub ShowContextMenu(control As Control, pos As Point)
            _strip.Show(control, pos)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _strip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class C1CommandLink
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(command As C1Command)
            Me.Command = command
        End Sub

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
